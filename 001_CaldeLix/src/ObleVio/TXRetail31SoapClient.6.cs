/*
 * Wraps keyed retail card operations on the TXRetail31Soap contract, offering each one in up to
 * three forms that all reach the same channel. The plain method calls base.Channel and blocks
 * until the reply comes back. The Begin/End pair passes the IAsyncResult pattern straight through
 * to the channel. The XxxAsync form packs its arguments into an object array and gives
 * ClientBase.InvokeAsync three delegates: OnBegin unpacks the array by position and calls Begin,
 * OnEnd calls End and wraps the reply in a one-element array, and OnCompleted is posted last and
 * raises the operation's Completed event. The delegates are created on first use and kept in
 * instance fields, and each Async array must be in the same order as its OnBegin method reads it.
 */
namespace CaldeLix.ObleVio {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        /// <summary>
        /// InvokeAsync posts this SendOrPostCallback after the call finishes. The state it receives
        /// is the ClientBase InvokeAsyncCompletedEventArgs, which holds the array from the end
        /// delegate, any exception caught from it, the cancelled flag and the caller's userState.
        /// </summary>
        private void OnIssueKeyedEBTCashBenefitSaleCompleted(object state) {
            // If no handler is attached, the outcome is dropped without a trace, and that includes
            // any error. Callers of IssueKeyedEBTCashBenefitSaleAsync must subscribe before
            // starting the call if they want to see the result or a failure.
            if ((this.IssueKeyedEBTCashBenefitSaleCompleted != null)) {
                // The cast succeeds because ClientBase builds this object for every completion it
                // posts through this callback. Any other state object would throw
                // InvalidCastException.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e =
                    ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Copies the four parts into IssueKeyedEBTCashBenefitSaleCompletedEventArgs, which
                // is what the event's handlers receive. When the end step threw, Results is null
                // and Error carries that exception, so handlers should check Error before reading
                // the reply.
                this.IssueKeyedEBTCashBenefitSaleCompleted(this, new IssueKeyedEBTCashBenefitSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without a userState; it passes null. Handlers then see a null UserState and
        /// cannot use it to tell overlapping calls apart.
        /// </summary>
        public void IssueKeyedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            this.IssueKeyedEBTCashBenefitSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, null);
        }
        
        /// <summary>
        /// Starts the operation without blocking. The method returns once InvokeAsync has begun the
        /// call, and the outcome arrives later through IssueKeyedEBTCashBenefitSaleCompleted,
        /// posted to the synchronization context that was current when this method was called.
        /// </summary>
        public void IssueKeyedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, object userState) {
            // Each of the three delegates is built on the first call and reused from its field
            // afterwards, so repeat calls create no new delegates. The three checks are
            // independent, so each field is filled on its own.
            if ((this.onBeginIssueKeyedEBTCashBenefitSaleDelegate == null)) {
                this.onBeginIssueKeyedEBTCashBenefitSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedEBTCashBenefitSale);
            }
            if ((this.onEndIssueKeyedEBTCashBenefitSaleDelegate == null)) {
                this.onEndIssueKeyedEBTCashBenefitSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedEBTCashBenefitSale);
            }
            if ((this.onIssueKeyedEBTCashBenefitSaleCompletedDelegate == null)) {
                this.onIssueKeyedEBTCashBenefitSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTCashBenefitSaleCompleted);
            }
            // InvokeAsync gives this array unchanged to the begin delegate, so its order is
            // exactly what OnBeginIssueKeyedEBTCashBenefitSale receives. It carries thirteen
            // entries, from strName at index 0 to strAllowDuplicates at index 12.
            base.InvokeAsync(this.onBeginIssueKeyedEBTCashBenefitSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates}, this.onEndIssueKeyedEBTCashBenefitSaleDelegate, this.onIssueKeyedEBTCashBenefitSaleCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking call that sends all eleven strings and waits for the RetailEBTStatusInfo1
        /// reply. Unlike the EBT sale operations in this class, it takes no strAllowDuplicates
        /// argument.
        /// </summary>
        public RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail) {
            // There is no catch here, so any exception the channel raises reaches the caller
            // directly.
            return base.Channel.IssueKeyedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail);
        }
        
        /// <summary>
        /// The Advanced browsable state hides this method from default IntelliSense listings but
        /// changes nothing at run time. Begin returns at once, and the callback runs when the reply
        /// or a failure is ready.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, callback, asyncState);
        }
        
        /// <summary>
        /// Takes the IAsyncResult returned by BeginIssueKeyedEBTFoodStampRefund. It blocks if the
        /// reply has not arrived yet, and any failure from the call surfaces here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailEBTStatusInfo1 EndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTFoodStampRefund(result);
        }
        
        /// <summary>
        /// Begin delegate handed to InvokeAsync. It unpacks the array built in
        /// IssueKeyedEBTFoodStampRefundAsync, where index 0 is strName and index 10 is
        /// strSurchargeDetail, and then starts the channel call. These indexes and that array's
        /// order must change together.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedEBTFoodStampRefund(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // A cast from object to string accepts null, so a null argument is passed on as null.
            // An entry that is not a string would throw InvalidCastException.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strPINBlock = ((string)(inValues[7]));
            string strKeySerialNumber = ((string)(inValues[8]));
            string strCardHolder = ((string)(inValues[9]));
            string strSurchargeDetail = ((string)(inValues[10]));
            // Passes the callback and asyncState from InvokeAsync through unchanged, because
            // ClientBase relies on them to run the end delegate and find its own operation
            // context.
            return this.BeginIssueKeyedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, callback, asyncState);
        }
        
        /// <summary>
        /// End delegate. It finishes the call and wraps the single RetailEBTStatusInfo1 reply in a
        /// one-element array, which ClientBase stores as Results for the completion. An exception
        /// from EndIssueKeyedEBTFoodStampRefund leaves this method and is caught by ClientBase,
        /// which reports it as the completion's Error.
        /// </summary>
        private object[] OnEndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result) {
            RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTFoodStampRefund(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueKeyedEBTFoodStampRefundCompleted on the context captured when the call
        /// started. With no subscribers, both the reply and any error are discarded.
        /// </summary>
        private void OnIssueKeyedEBTFoodStampRefundCompleted(object state) {
            if ((this.IssueKeyedEBTFoodStampRefundCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e =
                    ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTFoodStampRefundCompleted(this, new IssueKeyedEBTFoodStampRefundCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without a userState; it forwards null, so the completed event's UserState is
        /// null for calls made through it.
        /// </summary>
        public void IssueKeyedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail) {
            this.IssueKeyedEBTFoodStampRefundAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, null);
        }
        
        /// <summary>
        /// Non-blocking form of IssueKeyedEBTFoodStampRefund. For example, a call with strAmount
        /// set to "10.00" places that value at index 4 of the array below, and
        /// OnBeginIssueKeyedEBTFoodStampRefund reads it back as inValues[4] before calling Begin.
        /// </summary>
        public void IssueKeyedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, object userState) {
            // Delegates are created once per client instance and reused from their fields on later
            // calls.
            if ((this.onBeginIssueKeyedEBTFoodStampRefundDelegate == null)) {
                this.onBeginIssueKeyedEBTFoodStampRefundDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedEBTFoodStampRefund);
            }
            if ((this.onEndIssueKeyedEBTFoodStampRefundDelegate == null)) {
                this.onEndIssueKeyedEBTFoodStampRefundDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedEBTFoodStampRefund);
            }
            if ((this.onIssueKeyedEBTFoodStampRefundCompletedDelegate == null)) {
                this.onIssueKeyedEBTFoodStampRefundCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTFoodStampRefundCompleted);
            }
            // Eleven entries, strName through strSurchargeDetail, in the same order as
            // OnBeginIssueKeyedEBTFoodStampRefund's indexes 0 to 10.
            base.InvokeAsync(this.onBeginIssueKeyedEBTFoodStampRefundDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail}, this.onEndIssueKeyedEBTFoodStampRefundDelegate, this.onIssueKeyedEBTFoodStampRefundCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking call with the same arguments as IssueKeyedEBTFoodStampRefund plus
        /// strAllowDuplicates as the twelfth. It returns the same RetailEBTStatusInfo1 type.
        /// </summary>
        public RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            return base.Channel.IssueKeyedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates);
        }
        
        /// <summary>
        /// Hidden from default IntelliSense by the Advanced state. It passes every argument, the
        /// callback and asyncState straight to the channel and returns without waiting.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Must receive the IAsyncResult from BeginIssueKeyedEBTFoodStampSale. It blocks until the
        /// reply is available and surfaces any failure from the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailEBTStatusInfo1 EndIssueKeyedEBTFoodStampSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTFoodStampSale(result);
        }
        
        /// <summary>
        /// Unpacks twelve entries. strAllowDuplicates is read at index 11, after strSurchargeDetail
        /// at index 10, so the array in IssueKeyedEBTFoodStampSaleAsync must put it last.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedEBTFoodStampSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strPINBlock = ((string)(inValues[7]));
            string strKeySerialNumber = ((string)(inValues[8]));
            string strCardHolder = ((string)(inValues[9]));
            string strSurchargeDetail = ((string)(inValues[10]));
            // Index 11 exists only because the Async method below builds a twelve-entry array; a
            // shorter array would throw IndexOutOfRangeException here.
            string strAllowDuplicates = ((string)(inValues[11]));
            return this.BeginIssueKeyedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the single reply in a one-element array, which becomes Results in the completion
        /// that ClientBase posts. An exception thrown here becomes that completion's Error instead.
        /// </summary>
        private object[] OnEndIssueKeyedEBTFoodStampSale(System.IAsyncResult result) {
            RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTFoodStampSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Posted by InvokeAsync once the end step has run. The event fires only when at least one
        /// handler is attached.
        /// </summary>
        private void OnIssueKeyedEBTFoodStampSaleCompleted(object state) {
            if ((this.IssueKeyedEBTFoodStampSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e =
                    ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // The handlers receive Results, Error, Cancelled and UserState exactly as
                // ClientBase recorded them for this call.
                this.IssueKeyedEBTFoodStampSaleCompleted(this, new IssueKeyedEBTFoodStampSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without a userState; it passes null through to the full form.
        /// </summary>
        public void IssueKeyedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            this.IssueKeyedEBTFoodStampSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates, null);
        }
        
        /// <summary>
        /// Returns once InvokeAsync has started the call. The reply arrives later through
        /// IssueKeyedEBTFoodStampSaleCompleted on the context captured here.
        /// </summary>
        public void IssueKeyedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates, object userState) {
            // The three delegate fields are filled lazily, each on its first use, and reused after
            // that.
            if ((this.onBeginIssueKeyedEBTFoodStampSaleDelegate == null)) {
                this.onBeginIssueKeyedEBTFoodStampSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedEBTFoodStampSale);
            }
            if ((this.onEndIssueKeyedEBTFoodStampSaleDelegate == null)) {
                this.onEndIssueKeyedEBTFoodStampSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedEBTFoodStampSale);
            }
            if ((this.onIssueKeyedEBTFoodStampSaleCompletedDelegate == null)) {
                this.onIssueKeyedEBTFoodStampSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTFoodStampSaleCompleted);
            }
            // Twelve entries in the order OnBeginIssueKeyedEBTFoodStampSale reads them: strName at
            // index 0, strSurchargeDetail at 10, strAllowDuplicates at 11.
            base.InvokeAsync(this.onBeginIssueKeyedEBTFoodStampSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strAllowDuplicates}, this.onEndIssueKeyedEBTFoodStampSaleDelegate, this.onIssueKeyedEBTFoodStampSaleCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking call that returns RetailTransactionStatusInfo2. Its arguments differ from the
        /// EBT operations: strAuthCode comes before strAmount, there are no PIN block or key serial
        /// number fields, and strRegisterNum and strTransactionId come last.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssueKeyedForce(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Advanced-state Begin form. It forwards the eleven strings, the callback and asyncState
        /// to the channel without waiting.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedForce(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Completes a call started by BeginIssueKeyedForce, blocking until the reply arrives and
        /// surfacing any failure from it.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueKeyedForce(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedForce(result);
        }
        
        /// <summary>
        /// strAuthCode sits at index 4 here, which moves strAmount to 5 and strPAN to 6, one place
        /// later than in the EBT operations. Copying an EBT unpacking block here would send the
        /// authorization code as the amount.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedForce(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            // For example, IssueKeyedForceAsync with strAuthCode "A1" and strAmount "5.00" puts
            // "A1" at index 4 and "5.00" at index 5, and these two reads pick them up in that
            // order.
            string strAuthCode = ((string)(inValues[4]));
            string strAmount = ((string)(inValues[5]));
            string strPAN = ((string)(inValues[6]));
            string strExpDate = ((string)(inValues[7]));
            string strCardHolder = ((string)(inValues[8]));
            string strRegisterNum = ((string)(inValues[9]));
            string strTransactionId = ((string)(inValues[10]));
            // Forwards the unpacked values in Begin's parameter order, which here matches the
            // array order one to one.
            return this.BeginIssueKeyedForce(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the RetailTransactionStatusInfo2 reply in a one-element array for the completion.
        /// An exception from EndIssueKeyedForce is reported through the completion's Error.
        /// </summary>
        private object[] OnEndIssueKeyedForce(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueKeyedForce(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion callback for IssueKeyedForceAsync. Without a subscriber to
        /// IssueKeyedForceCompleted, the outcome is dropped.
        /// </summary>
        private void OnIssueKeyedForceCompleted(object state) {
            if ((this.IssueKeyedForceCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e =
                    ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedForceCompleted(this, new IssueKeyedForceCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without a userState; it forwards null, so the completed event's UserState is
        /// null.
        /// </summary>
        public void IssueKeyedForceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId) {
            this.IssueKeyedForceAsync(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Non-blocking form. The three delegates are created on the first call and reused
        /// afterwards, and the call's outcome arrives only through IssueKeyedForceCompleted.
        /// </summary>
        public void IssueKeyedForceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssueKeyedForceDelegate == null)) {
                this.onBeginIssueKeyedForceDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedForce);
            }
            if ((this.onEndIssueKeyedForceDelegate == null)) {
                this.onEndIssueKeyedForceDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedForce);
            }
            if ((this.onIssueKeyedForceCompletedDelegate == null)) {
                this.onIssueKeyedForceCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedForceCompleted);
            }
            // Eleven entries, in the order OnBeginIssueKeyedForce reads them: strAuthCode at index
            // 4, strTransactionId at index 10.
            base.InvokeAsync(this.onBeginIssueKeyedForceDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAuthCode,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strCardHolder,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssueKeyedForceDelegate, this.onIssueKeyedForceCompletedDelegate, userState);
        }
        
        /// <summary>
        /// The widest operation in this file, with seventeen string arguments, and the only one
        /// that returns RetailLevel2TransactionStatusInfo2. The extra fields, strCustomerCode,
        /// strPurchaseOrderNumber and strTaxAmount, sit between strCVCode and strAllowDuplicates.
        /// </summary>
        public RetailLevel2TransactionStatusInfo2 IssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssueKeyedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Advanced-state Begin form that passes all seventeen strings, the callback and asyncState
        /// to the channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Takes the IAsyncResult from BeginIssueKeyedLevel2Sale and blocks until the reply is
        /// ready. A failed call surfaces here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailLevel2TransactionStatusInfo2 EndIssueKeyedLevel2Sale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedLevel2Sale(result);
        }
        
        /// <summary>
        /// Unpacks seventeen entries at indexes 0 to 16, the largest array in this file. For
        /// example, strTaxAmount is read at 13, strAllowDuplicates at 14 and strTransactionId at
        /// 16. Every index must match the array in IssueKeyedLevel2SaleAsync.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedLevel2Sale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strCardHolder = ((string)(inValues[7]));
            string strAVSStreetAddress = ((string)(inValues[8]));
            string strAVSZipCode = ((string)(inValues[9]));
            string strCVCode = ((string)(inValues[10]));
            string strCustomerCode = ((string)(inValues[11]));
            string strPurchaseOrderNumber = ((string)(inValues[12]));
            string strTaxAmount = ((string)(inValues[13]));
            string strAllowDuplicates = ((string)(inValues[14]));
            string strRegisterNum = ((string)(inValues[15]));
            string strTransactionId = ((string)(inValues[16]));
            // The Begin parameter list follows the same order as the indexes above, so each value
            // goes to the parameter whose name it carries.
            return this.BeginIssueKeyedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the single reply in a one-element array. An exception thrown here becomes the
        /// completion's Error and leaves Results null.
        /// </summary>
        private object[] OnEndIssueKeyedLevel2Sale(System.IAsyncResult result) {
            RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueKeyedLevel2Sale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueKeyedLevel2SaleCompleted on the captured context, but only when a handler is
        /// attached.
        /// </summary>
        private void OnIssueKeyedLevel2SaleCompleted(object state) {
            if ((this.IssueKeyedLevel2SaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e =
                    ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedLevel2SaleCompleted(this, new IssueKeyedLevel2SaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without a userState; it passes null to the full form.
        /// </summary>
        public void IssueKeyedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssueKeyedLevel2SaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Returns as soon as InvokeAsync has started the call. The reply arrives later through
        /// IssueKeyedLevel2SaleCompleted.
        /// </summary>
        public void IssueKeyedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            // Each delegate field is filled on first use and then reused for this client instance.
            if ((this.onBeginIssueKeyedLevel2SaleDelegate == null)) {
                this.onBeginIssueKeyedLevel2SaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedLevel2Sale);
            }
            if ((this.onEndIssueKeyedLevel2SaleDelegate == null)) {
                this.onEndIssueKeyedLevel2SaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedLevel2Sale);
            }
            if ((this.onIssueKeyedLevel2SaleCompletedDelegate == null)) {
                this.onIssueKeyedLevel2SaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedLevel2SaleCompleted);
            }
            // Seventeen entries; adding a parameter means adding it here and an index read in
            // OnBeginIssueKeyedLevel2Sale at the same position.
            base.InvokeAsync(this.onBeginIssueKeyedLevel2SaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strCardHolder,
                        strAVSStreetAddress,
                        strAVSZipCode,
                        strCVCode,
                        strCustomerCode,
                        strPurchaseOrderNumber,
                        strTaxAmount,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssueKeyedLevel2SaleDelegate, this.onIssueKeyedLevel2SaleCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking call returning RetailTransactionStatusInfo2. Its fourteen arguments are the
        /// Level2 set without strCustomerCode, strPurchaseOrderNumber and strTaxAmount.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssueKeyedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Advanced-state Begin form; it forwards the fourteen strings, the callback and asyncState
        /// without waiting.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks until the call started by BeginIssueKeyedPreAuth finishes, returning its reply or
        /// surfacing its failure.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueKeyedPreAuth(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedPreAuth(result);
        }
        
        /// <summary>
        /// Unpacks fourteen entries: strCVCode at index 10, strAllowDuplicates at 11,
        /// strRegisterNum at 12 and strTransactionId at 13, matching the array in
        /// IssueKeyedPreAuthAsync.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedPreAuth(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strCardHolder = ((string)(inValues[7]));
            string strAVSStreetAddress = ((string)(inValues[8]));
            string strAVSZipCode = ((string)(inValues[9]));
            string strCVCode = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            string strRegisterNum = ((string)(inValues[12]));
            string strTransactionId = ((string)(inValues[13]));
            return this.BeginIssueKeyedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// One-element result array for the completion; an exception from EndIssueKeyedPreAuth is
        /// reported as the completion's Error.
        /// </summary>
        private object[] OnEndIssueKeyedPreAuth(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueKeyedPreAuth(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion callback for IssueKeyedPreAuthAsync. Without a subscriber, the outcome is
        /// discarded.
        /// </summary>
        private void OnIssueKeyedPreAuthCompleted(object state) {
            if ((this.IssueKeyedPreAuthCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e =
                    ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedPreAuthCompleted(this, new IssueKeyedPreAuthCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without a userState; UserState is null for calls made through it.
        /// </summary>
        public void IssueKeyedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssueKeyedPreAuthAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Non-blocking PreAuth. The delegates are created once and reused, and the result arrives
        /// through IssueKeyedPreAuthCompleted.
        /// </summary>
        public void IssueKeyedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssueKeyedPreAuthDelegate == null)) {
                this.onBeginIssueKeyedPreAuthDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedPreAuth);
            }
            if ((this.onEndIssueKeyedPreAuthDelegate == null)) {
                this.onEndIssueKeyedPreAuthDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedPreAuth);
            }
            if ((this.onIssueKeyedPreAuthCompletedDelegate == null)) {
                this.onIssueKeyedPreAuthCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedPreAuthCompleted);
            }
            // Fourteen entries, in the same order as OnBeginIssueKeyedPreAuth's indexes 0 to 13.
            base.InvokeAsync(this.onBeginIssueKeyedPreAuthDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strCardHolder,
                        strAVSStreetAddress,
                        strAVSZipCode,
                        strCVCode,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssueKeyedPreAuthDelegate, this.onIssueKeyedPreAuthCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Has exactly the same parameter list and return type as IssueKeyedPreAuth, so a call that
        /// goes to the wrong one of the two still compiles; only the method name selects the
        /// operation.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssueKeyedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Advanced-state Begin form for IssueKeyedSale; it passes every argument, the callback and
        /// asyncState to the channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Takes the IAsyncResult from BeginIssueKeyedSale, blocks until the reply arrives and
        /// surfaces any failure from the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueKeyedSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedSale(result);
        }
    }
}
