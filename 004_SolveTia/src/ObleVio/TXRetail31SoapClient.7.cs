/*
 * Sends six payment operations of the TXRetail31Soap contract through the WCF channel that the
 * ClientBase base class holds: swiped EBT refund, swiped EBT sale, swiped Level2 sale, swiped
 * pre-auth, swiped sale and void. Each operation offers three ways to call it. The synchronous
 * method and the Begin/End pair call base.Channel directly and return whatever it returns. The
 * event-based Async overloads go through ClientBase.InvokeAsync instead: they pack their arguments
 * into an object array, a private OnBegin adapter unpacks that array by position and calls Begin,
 * an OnEnd adapter wraps the End result in a one-element array, and an On...Completed method turns
 * the posted state into typed event args and raises the operation's Completed event. The three
 * adapter delegates for each operation are created on the first Async call and kept in instance
 * fields for reuse.
 */
using System;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using System.ComponentModel;

namespace SolveTia.ObleVio {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>, SolveTia.ObleVio.TXRetail31Soap {

        /// <summary>
        /// Blocks until the service replies. All ten arguments, including the amount, are strings
        /// that go to the channel unchanged, so no format or range rule is enforced on this side.
        /// Faults and communication errors from the channel reach the caller as exceptions.
        /// </summary>
        public RetailEBTStatusInfo1 IssueSwipedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail) {
            return base.Channel.IssueSwipedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail);
        }

        /// <summary>
        /// Starts the refund without blocking. The callback runs when the channel completes, and
        /// asyncState comes back as IAsyncResult.AsyncState. Each Begin call needs a matching
        /// EndIssueSwipedEBTFoodStampRefund call with the returned IAsyncResult to get the result
        /// or the error. The attribute hides this pair from default IntelliSense listings.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, callback, asyncState);
        }

        /// <summary>
        /// Collects the outcome of a Begin call. If the request failed, the exception is thrown
        /// here rather than from Begin.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailEBTStatusInfo1 EndIssueSwipedEBTFoodStampRefund(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedEBTFoodStampRefund(result);
        }

        /// <summary>
        /// InvokeAsync calls this adapter with the array built in
        /// IssueSwipedEBTFoodStampRefundAsync, and positions 0 through 9 must match that array's
        /// order exactly. A swap would send, for example, the PIN block as the track data without
        /// any error. A shorter array throws IndexOutOfRangeException and a non-string element
        /// throws InvalidCastException; null elements pass through as null.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedEBTFoodStampRefund(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strPINBlock = ((string)(inValues[6]));
            string strKeySerialNumber = ((string)(inValues[7]));
            string strOverrideCardHolder = ((string)(inValues[8]));
            // Index 9 is the last of the ten entries, because the refund has no strAllowDuplicates
            // argument, unlike the EBT sale.
            string strSurchargeDetail = ((string)(inValues[9]));
            return this.BeginIssueSwipedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, callback, asyncState);
        }

        /// <summary>
        /// InvokeAsync expects results as an object array, so the single RetailEBTStatusInfo1 sits
        /// at index 0 and reaches the completed handler as e.Results. If End throws, InvokeAsync
        /// reports the exception through e.Error instead of raising it.
        /// </summary>
        private object[] OnEndIssueSwipedEBTFoodStampRefund(System.IAsyncResult result) {
            RetailEBTStatusInfo1 retVal = this.EndIssueSwipedEBTFoodStampRefund(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Runs on the SynchronizationContext that InvokeAsync captured when the call started, so
        /// when started from a UI thread the handlers run on that thread. With no subscriber
        /// nothing is raised and the result is discarded.
        /// </summary>
        private void OnIssueSwipedEBTFoodStampRefundCompleted(object state) {
            if ((this.IssueSwipedEBTFoodStampRefundCompleted != null)) {
                // The posted state is the InvokeAsyncCompletedEventArgs that ClientBase builds,
                // carrying the results array, error, cancel flag and the caller's userState.
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedEBTFoodStampRefundCompleted(this, new IssueSwipedEBTFoodStampRefundCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Short form that passes a null userState. Without a token the Completed handler cannot
        /// tell overlapping refund calls apart by UserState.
        /// </summary>
        public void IssueSwipedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail) {
            this.IssueSwipedEBTFoodStampRefundAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, null);
        }

        /// <summary>
        /// Returns as soon as the request starts; the result arrives only through
        /// IssueSwipedEBTFoodStampRefundCompleted, so subscribe before calling.
        /// </summary>
        public void IssueSwipedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, object userState) {
            // The begin, end and completed delegates are built on the first call and cached in
            // fields, so later calls reuse the same instances.
            if ((this.onBeginIssueSwipedEBTFoodStampRefundDelegate == null)) {
                this.onBeginIssueSwipedEBTFoodStampRefundDelegate = new BeginOperationDelegate(this.OnBeginIssueSwipedEBTFoodStampRefund);
            }
            if ((this.onEndIssueSwipedEBTFoodStampRefundDelegate == null)) {
                this.onEndIssueSwipedEBTFoodStampRefundDelegate = new EndOperationDelegate(this.OnEndIssueSwipedEBTFoodStampRefund);
            }
            if ((this.onIssueSwipedEBTFoodStampRefundCompletedDelegate == null)) {
                this.onIssueSwipedEBTFoodStampRefundCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedEBTFoodStampRefundCompleted);
            }
            // The order of this array defines the positions that
            // OnBeginIssueSwipedEBTFoodStampRefund reads. Adding or reordering a parameter means
            // changing both places together.
            base.InvokeAsync(this.onBeginIssueSwipedEBTFoodStampRefundDelegate, new object[] {
                    strName,
                    strSiteId,
                    strKey,
                    strOrderNumber,
                    strAmount,
                    strTrackData,
                    strPINBlock,
                    strKeySerialNumber,
                    strOverrideCardHolder,
                    strSurchargeDetail}, this.onEndIssueSwipedEBTFoodStampRefundDelegate, this.onIssueSwipedEBTFoodStampRefundCompletedDelegate, userState);
        }

        /// <summary>
        /// Same shape as the refund plus an eleventh argument, strAllowDuplicates, which is passed
        /// through as a string with its accepted values unchecked here. Like the refund, it returns
        /// RetailEBTStatusInfo1.
        /// </summary>
        public RetailEBTStatusInfo1 IssueSwipedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            return base.Channel.IssueSwipedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strAllowDuplicates);
        }

        /// <summary>
        /// Asynchronous start of the EBT sale. The returned IAsyncResult must go to
        /// EndIssueSwipedEBTFoodStampSale to get the result or the call's error.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strAllowDuplicates, callback, asyncState);
        }

        /// <summary>
        /// Ends the EBT sale started by BeginIssueSwipedEBTFoodStampSale, rethrowing any failure of
        /// the request here.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailEBTStatusInfo1 EndIssueSwipedEBTFoodStampSale(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedEBTFoodStampSale(result);
        }

        /// <summary>
        /// Reads eleven positions, 0 to 10, from the array built in
        /// IssueSwipedEBTFoodStampSaleAsync. strAllowDuplicates is at index 10, right after
        /// strSurchargeDetail at 9.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedEBTFoodStampSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strPINBlock = ((string)(inValues[6]));
            string strKeySerialNumber = ((string)(inValues[7]));
            string strOverrideCardHolder = ((string)(inValues[8]));
            string strSurchargeDetail = ((string)(inValues[9]));
            string strAllowDuplicates = ((string)(inValues[10]));
            return this.BeginIssueSwipedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strAllowDuplicates, callback, asyncState);
        }

        /// <summary>
        /// Wraps the single result so InvokeAsync can hand it to the completed handler as
        /// e.Results[0]. A failure in End becomes e.Error rather than an exception here.
        /// </summary>
        private object[] OnEndIssueSwipedEBTFoodStampSale(System.IAsyncResult result) {
            RetailEBTStatusInfo1 retVal = this.EndIssueSwipedEBTFoodStampSale(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Builds the sale's typed event args from the posted state and raises
        /// IssueSwipedEBTFoodStampSaleCompleted. It does nothing when no handler is attached.
        /// </summary>
        private void OnIssueSwipedEBTFoodStampSaleCompleted(object state) {
            if ((this.IssueSwipedEBTFoodStampSaleCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedEBTFoodStampSaleCompleted(this, new IssueSwipedEBTFoodStampSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Overload with a null userState.
        /// </summary>
        public void IssueSwipedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            this.IssueSwipedEBTFoodStampSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strAllowDuplicates, null);
        }

        /// <summary>
        /// Queues the sale and returns at once; the outcome comes only through
        /// IssueSwipedEBTFoodStampSaleCompleted.
        /// </summary>
        public void IssueSwipedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates, object userState) {
            // Delegates are created once per client instance and reused on later calls.
            if ((this.onBeginIssueSwipedEBTFoodStampSaleDelegate == null)) {
                this.onBeginIssueSwipedEBTFoodStampSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueSwipedEBTFoodStampSale);
            }
            if ((this.onEndIssueSwipedEBTFoodStampSaleDelegate == null)) {
                this.onEndIssueSwipedEBTFoodStampSaleDelegate = new EndOperationDelegate(this.OnEndIssueSwipedEBTFoodStampSale);
            }
            if ((this.onIssueSwipedEBTFoodStampSaleCompletedDelegate == null)) {
                this.onIssueSwipedEBTFoodStampSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedEBTFoodStampSaleCompleted);
            }
            // Eleven elements, in the order OnBeginIssueSwipedEBTFoodStampSale unpacks them.
            base.InvokeAsync(this.onBeginIssueSwipedEBTFoodStampSaleDelegate, new object[] {
                    strName,
                    strSiteId,
                    strKey,
                    strOrderNumber,
                    strAmount,
                    strTrackData,
                    strPINBlock,
                    strKeySerialNumber,
                    strOverrideCardHolder,
                    strSurchargeDetail,
                    strAllowDuplicates}, this.onEndIssueSwipedEBTFoodStampSaleDelegate, this.onIssueSwipedEBTFoodStampSaleCompletedDelegate, userState);
        }

        /// <summary>
        /// Returns RetailLevel2TransactionStatusInfo2 rather than an EBT status type. Besides the
        /// swipe data it sends the customer code, purchase order number and tax amount, all as
        /// plain strings, along with register, transaction id and entry mode.
        /// </summary>
        public RetailLevel2TransactionStatusInfo2 IssueSwipedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueSwipedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// Asynchronous start of the Level2 sale, paired with EndIssueSwipedLevel2Sale.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Returns the Level2 status for a completed Begin call, or rethrows the error of the
        /// request.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailLevel2TransactionStatusInfo2 EndIssueSwipedLevel2Sale(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedLevel2Sale(result);
        }

        /// <summary>
        /// Reads thirteen positions. The customer code, purchase order number and tax amount fill
        /// indexes 6 to 8, where the EBT unpackers read the PIN block, key serial number and
        /// override cardholder, and strEntryMode ends the array at 12. For example, inValues[9] is
        /// strAllowDuplicates here but strSurchargeDetail in the EBT adapters, so index code cannot
        /// be copied between operations.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedLevel2Sale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strCustomerCode = ((string)(inValues[6]));
            string strPurchaseOrderNumber = ((string)(inValues[7]));
            string strTaxAmount = ((string)(inValues[8]));
            string strAllowDuplicates = ((string)(inValues[9]));
            string strRegisterNum = ((string)(inValues[10]));
            string strTransactionId = ((string)(inValues[11]));
            string strEntryMode = ((string)(inValues[12]));
            return this.BeginIssueSwipedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Puts the Level2 result at index 0 of the array that InvokeAsync passes on as e.Results.
        /// </summary>
        private object[] OnEndIssueSwipedLevel2Sale(System.IAsyncResult result) {
            RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueSwipedLevel2Sale(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Raises IssueSwipedLevel2SaleCompleted with the results, error, cancel flag and userState
        /// taken from the posted args; it does nothing without a subscriber.
        /// </summary>
        private void OnIssueSwipedLevel2SaleCompleted(object state) {
            if ((this.IssueSwipedLevel2SaleCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedLevel2SaleCompleted(this, new IssueSwipedLevel2SaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Overload with a null userState.
        /// </summary>
        public void IssueSwipedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueSwipedLevel2SaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Starts the Level2 sale through InvokeAsync and returns without waiting.
        /// </summary>
        public void IssueSwipedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Lazily creates and caches the three Level2 delegates on the first call.
            if ((this.onBeginIssueSwipedLevel2SaleDelegate == null)) {
                this.onBeginIssueSwipedLevel2SaleDelegate = new BeginOperationDelegate(this.OnBeginIssueSwipedLevel2Sale);
            }
            if ((this.onEndIssueSwipedLevel2SaleDelegate == null)) {
                this.onEndIssueSwipedLevel2SaleDelegate = new EndOperationDelegate(this.OnEndIssueSwipedLevel2Sale);
            }
            if ((this.onIssueSwipedLevel2SaleCompletedDelegate == null)) {
                this.onIssueSwipedLevel2SaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedLevel2SaleCompleted);
            }
            // Thirteen elements, whose order must match OnBeginIssueSwipedLevel2Sale index for
            // index.
            base.InvokeAsync(this.onBeginIssueSwipedLevel2SaleDelegate, new object[] {
                    strName,
                    strSiteId,
                    strKey,
                    strOrderNumber,
                    strAmount,
                    strTrackData,
                    strCustomerCode,
                    strPurchaseOrderNumber,
                    strTaxAmount,
                    strAllowDuplicates,
                    strRegisterNum,
                    strTransactionId,
                    strEntryMode}, this.onEndIssueSwipedLevel2SaleDelegate, this.onIssueSwipedLevel2SaleCompletedDelegate, userState);
        }

        /// <summary>
        /// Takes the same ten parameters, in the same order, as IssueSwipedSale and returns the
        /// same RetailTransactionStatusInfo2 type; only the service operation called differs.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueSwipedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueSwipedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// Asynchronous start of the pre-auth, which must be completed with EndIssueSwipedPreAuth.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Produces the pre-auth status for a finished Begin call, rethrowing any failure of the
        /// request.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueSwipedPreAuth(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedPreAuth(result);
        }

        /// <summary>
        /// strAllowDuplicates sits at index 6 here, directly after the track data, whereas the
        /// Level2 sale reads it from index 9. Register number, transaction id and entry mode follow
        /// at 7 to 9.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedPreAuth(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strAllowDuplicates = ((string)(inValues[6]));
            string strRegisterNum = ((string)(inValues[7]));
            string strTransactionId = ((string)(inValues[8]));
            string strEntryMode = ((string)(inValues[9]));
            return this.BeginIssueSwipedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Wraps the pre-auth status in a one-element array for InvokeAsync.
        /// </summary>
        private object[] OnEndIssueSwipedPreAuth(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueSwipedPreAuth(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Raises IssueSwipedPreAuthCompleted with the posted results and error, or does nothing
        /// when no handler is attached.
        /// </summary>
        private void OnIssueSwipedPreAuthCompleted(object state) {
            if ((this.IssueSwipedPreAuthCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedPreAuthCompleted(this, new IssueSwipedPreAuthCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Overload with a null userState.
        /// </summary>
        public void IssueSwipedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueSwipedPreAuthAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Queues the pre-auth; the result is delivered only through IssueSwipedPreAuthCompleted.
        /// </summary>
        public void IssueSwipedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // The delegates are built once and reused for every later pre-auth call on this
            // client.
            if ((this.onBeginIssueSwipedPreAuthDelegate == null)) {
                this.onBeginIssueSwipedPreAuthDelegate = new BeginOperationDelegate(this.OnBeginIssueSwipedPreAuth);
            }
            if ((this.onEndIssueSwipedPreAuthDelegate == null)) {
                this.onEndIssueSwipedPreAuthDelegate = new EndOperationDelegate(this.OnEndIssueSwipedPreAuth);
            }
            if ((this.onIssueSwipedPreAuthCompletedDelegate == null)) {
                this.onIssueSwipedPreAuthCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedPreAuthCompleted);
            }
            // Ten elements, read back by OnBeginIssueSwipedPreAuth at indexes 0 to 9.
            base.InvokeAsync(this.onBeginIssueSwipedPreAuthDelegate, new object[] {
                    strName,
                    strSiteId,
                    strKey,
                    strOrderNumber,
                    strAmount,
                    strTrackData,
                    strAllowDuplicates,
                    strRegisterNum,
                    strTransactionId,
                    strEntryMode}, this.onEndIssueSwipedPreAuthDelegate, this.onIssueSwipedPreAuthCompletedDelegate, userState);
        }

        /// <summary>
        /// Synchronous swiped sale. Its argument list matches the pre-auth, so a wrong method
        /// choice compiles and sends the same data to a different service operation.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueSwipedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueSwipedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// Asynchronous start of the sale, paired with EndIssueSwipedSale.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Returns the sale status for a finished Begin call, or rethrows the request's error.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueSwipedSale(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedSale(result);
        }

        /// <summary>
        /// Same ten positions as the pre-auth adapter, with strAllowDuplicates at 6 and
        /// strEntryMode at 9.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strAllowDuplicates = ((string)(inValues[6]));
            string strRegisterNum = ((string)(inValues[7]));
            string strTransactionId = ((string)(inValues[8]));
            string strEntryMode = ((string)(inValues[9]));
            return this.BeginIssueSwipedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Puts the sale status at index 0 of the results array.
        /// </summary>
        private object[] OnEndIssueSwipedSale(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueSwipedSale(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Converts the posted args into IssueSwipedSaleCompletedEventArgs and raises
        /// IssueSwipedSaleCompleted when it has subscribers.
        /// </summary>
        private void OnIssueSwipedSaleCompleted(object state) {
            if ((this.IssueSwipedSaleCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedSaleCompleted(this, new IssueSwipedSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Overload with a null userState.
        /// </summary>
        public void IssueSwipedSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueSwipedSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Starts the sale through InvokeAsync and returns at once.
        /// </summary>
        public void IssueSwipedSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each delegate is created only while its field is still null.
            if ((this.onBeginIssueSwipedSaleDelegate == null)) {
                this.onBeginIssueSwipedSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueSwipedSale);
            }
            if ((this.onEndIssueSwipedSaleDelegate == null)) {
                this.onEndIssueSwipedSaleDelegate = new EndOperationDelegate(this.OnEndIssueSwipedSale);
            }
            if ((this.onIssueSwipedSaleCompletedDelegate == null)) {
                this.onIssueSwipedSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedSaleCompleted);
            }
            // Ten elements, in the order OnBeginIssueSwipedSale reads them.
            base.InvokeAsync(this.onBeginIssueSwipedSaleDelegate, new object[] {
                    strName,
                    strSiteId,
                    strKey,
                    strOrderNumber,
                    strAmount,
                    strTrackData,
                    strAllowDuplicates,
                    strRegisterNum,
                    strTransactionId,
                    strEntryMode}, this.onEndIssueSwipedSaleDelegate, this.onIssueSwipedSaleCompletedDelegate, userState);
        }

        /// <summary>
        /// Takes no card data or amount. The transaction to reverse is identified by
        /// strOriginalReferenceID, the fourth argument, alongside the register number and
        /// transaction id.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssueVoid(strName, strSiteId, strKey, strOriginalReferenceID, strRegisterNum, strTransactionId);
        }

        /// <summary>
        /// Asynchronous start of the void, paired with EndIssueVoid.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueVoid(strName, strSiteId, strKey, strOriginalReferenceID, strRegisterNum, strTransactionId, callback, asyncState);
        }

        /// <summary>
        /// Returns the void status for a finished Begin call, or rethrows the request's error.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueVoid(System.IAsyncResult result) {
            return base.Channel.EndIssueVoid(result);
        }

        /// <summary>
        /// Reads six positions. strOriginalReferenceID is at index 3, the slot that holds
        /// strOrderNumber in every other adapter in this class, and register number and transaction
        /// id follow at 4 and 5.
        /// </summary>
        private System.IAsyncResult OnBeginIssueVoid(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOriginalReferenceID = ((string)(inValues[3]));
            string strRegisterNum = ((string)(inValues[4]));
            string strTransactionId = ((string)(inValues[5]));
            return this.BeginIssueVoid(strName, strSiteId, strKey, strOriginalReferenceID, strRegisterNum, strTransactionId, callback, asyncState);
        }

        /// <summary>
        /// Wraps the void status in a one-element array for InvokeAsync.
        /// </summary>
        private object[] OnEndIssueVoid(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueVoid(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Raises IssueVoidCompleted from the posted state, or does nothing if no handler is
        /// attached.
        /// </summary>
        private void OnIssueVoidCompleted(object state) {
            if ((this.IssueVoidCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueVoidCompleted(this, new IssueVoidCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Overload with a null userState.
        /// </summary>
        public void IssueVoidAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId) {
            this.IssueVoidAsync(strName, strSiteId, strKey, strOriginalReferenceID, strRegisterNum, strTransactionId, null);
        }

        /// <summary>
        /// Queues the void; the outcome arrives only through IssueVoidCompleted.
        /// </summary>
        public void IssueVoidAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId, object userState) {
            // The three void delegates are cached after the first call.
            if ((this.onBeginIssueVoidDelegate == null)) {
                this.onBeginIssueVoidDelegate = new BeginOperationDelegate(this.OnBeginIssueVoid);
            }
            if ((this.onEndIssueVoidDelegate == null)) {
                this.onEndIssueVoidDelegate = new EndOperationDelegate(this.OnEndIssueVoid);
            }
            if ((this.onIssueVoidCompletedDelegate == null)) {
                this.onIssueVoidCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueVoidCompleted);
            }
            // Six elements, whose order must stay aligned with OnBeginIssueVoid.
            base.InvokeAsync(this.onBeginIssueVoidDelegate, new object[] {
                    strName,
                    strSiteId,
                    strKey,
                    strOriginalReferenceID,
                    strRegisterNum,
                    strTransactionId}, this.onEndIssueVoidDelegate, this.onIssueVoidCompletedDelegate, userState);
        }
    }
}
