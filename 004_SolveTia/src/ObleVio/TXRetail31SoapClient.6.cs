/*
 * Exposes keyed card and EBT payment operations of the TXRetail31Soap contract on a WCF ClientBase
 * client, in up to three styles: a blocking call, a Begin/End pair, and an event-based ...Async
 * method. The blocking and Begin/End members pass their string arguments unchanged to
 * base.Channel. Each ...Async method packs its arguments into an object array and hands it to
 * ClientBase.InvokeAsync with three cached delegates. InvokeAsync calls the OnBegin helper, which
 * unpacks the array by position into the public Begin method. When the reply arrives, InvokeAsync
 * calls the OnEnd helper, which calls End and wraps the result in a one-element array, and then
 * posts the Completed helper, which raises the matching Completed event. The array order built in
 * each ...Async method must match the indices its OnBegin helper reads, and the delegate fields
 * are created on first use and reused afterwards.
 */
namespace SolveTia.ObleVio {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        /// <summary>
        /// This is the end step InvokeAsync uses for the cash benefit sale. Calling
        /// EndIssueKeyedEBTCashBenefitSale completes the channel operation and returns its
        /// RetailEBTStatusInfo1, which becomes the only element of the results array. If End
        /// throws, for example on a service fault, ClientBase catches the exception and reports it
        /// as the Error of the completed event, so it does not escape from here.
        /// </summary>
        private object[] OnEndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTCashBenefitSale(result);
            // The one-element array becomes e.Results in OnIssueKeyedEBTCashBenefitSaleCompleted,
            // so the reply is always at index 0.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// InvokeAsync posts this callback after the operation finishes. Under a UI synchronization
        /// context it runs on the thread that called IssueKeyedEBTCashBenefitSaleAsync. The state
        /// argument is the InvokeAsyncCompletedEventArgs that ClientBase builds, and its Results,
        /// Error, Cancelled and UserState are copied into the operation-specific event args.
        /// </summary>
        private void OnIssueKeyedEBTCashBenefitSaleCompleted(object state) {
            // With no subscriber, the outcome is dropped, including any error captured from End.
            // The channel call itself has already completed in the OnEnd step, so nothing is left
            // pending.
            if ((this.IssueKeyedEBTCashBenefitSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTCashBenefitSaleCompleted(this, new IssueKeyedEBTCashBenefitSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueKeyedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            // This overload passes a null userState. Handlers of overlapping calls therefore
            // cannot tell them apart by UserState.
            this.IssueKeyedEBTCashBenefitSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, null);
        }
        
        /// <remarks/>
        public void IssueKeyedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, object userState) {
            // The three delegates are built on the first call and cached in fields for every later
            // cash benefit sale started through this client instance. Each delegate wraps an
            // instance method, so it refers back to this client.
            if ((this.onBeginIssueKeyedEBTCashBenefitSaleDelegate == null)) {
                this.onBeginIssueKeyedEBTCashBenefitSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedEBTCashBenefitSale);
            }
            if ((this.onEndIssueKeyedEBTCashBenefitSaleDelegate == null)) {
                this.onEndIssueKeyedEBTCashBenefitSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedEBTCashBenefitSale);
            }
            if ((this.onIssueKeyedEBTCashBenefitSaleCompletedDelegate == null)) {
                this.onIssueKeyedEBTCashBenefitSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTCashBenefitSaleCompleted);
            }
            // The order of the thirteen values here is the contract with the OnBegin helper, which
            // reads them back by index, so strAllowDuplicates must stay last at index 12. The call
            // returns once the request has started, and the result arrives only through
            // IssueKeyedEBTCashBenefitSaleCompleted.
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail) {
            // The calling thread waits for the service reply. Any fault or communication error is
            // thrown here rather than reported through an event. The refund takes eleven arguments
            // and, unlike IssueKeyedEBTFoodStampSale, has no strAllowDuplicates argument.
            return base.Channel.IssueKeyedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail);
        }
        
        /// <summary>
        /// EditorBrowsableState.Advanced hides the Begin/End pair from default IntelliSense
        /// listings, so callers normally see the blocking and ...Async forms; the pair is still
        /// fully usable. The IAsyncResult returned here must be passed to
        /// EndIssueKeyedEBTFoodStampRefund to get the result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, callback, asyncState);
        }
        
        /// <summary>
        /// Must receive the IAsyncResult from the matching Begin call on this client. It blocks if
        /// the operation has not finished yet and rethrows any error the operation produced.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTFoodStampRefund(result);
        }
        
        /// <summary>
        /// Adapts InvokeAsync's untyped array to the typed Begin method. Each cast accepts a string
        /// or null, so an array built in a different order would swap fields of the same type
        /// without an error. Here index 4 is strAmount and 7 is strPINBlock, matching the order in
        /// IssueKeyedEBTFoodStampRefundAsync.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedEBTFoodStampRefund(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            // The callback and asyncState come from InvokeAsync, not from the caller, so
            // completion returns to ClientBase, which then calls
            // OnEndIssueKeyedEBTFoodStampRefund.
            return this.BeginIssueKeyedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, callback, asyncState);
        }
        
        /// <summary>
        /// Same result shape as the cash benefit sale: a single RetailEBTStatusInfo1 at index 0,
        /// which becomes e.Results in OnIssueKeyedEBTFoodStampRefundCompleted.
        /// </summary>
        private object[] OnEndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTFoodStampRefund(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Builds IssueKeyedEBTFoodStampRefundCompletedEventArgs from ClientBase's generic args.
        /// When End threw, e.Error holds the exception and e.Results carries no reply, so handlers
        /// should check Error before reading the result.
        /// </summary>
        private void OnIssueKeyedEBTFoodStampRefundCompleted(object state) {
            if ((this.IssueKeyedEBTFoodStampRefundCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTFoodStampRefundCompleted(this, new IssueKeyedEBTFoodStampRefundCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueKeyedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail) {
            // Forwards with a null userState. Two refunds started before either completes both
            // raise the same event with the same null UserState.
            this.IssueKeyedEBTFoodStampRefundAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, null);
        }
        
        /// <remarks/>
        public void IssueKeyedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, object userState) {
            // Creating the delegates lazily means a ...Async call does not allocate three new
            // delegates each time. The fields are shared by every refund started through this
            // client.
            if ((this.onBeginIssueKeyedEBTFoodStampRefundDelegate == null)) {
                this.onBeginIssueKeyedEBTFoodStampRefundDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedEBTFoodStampRefund);
            }
            if ((this.onEndIssueKeyedEBTFoodStampRefundDelegate == null)) {
                this.onEndIssueKeyedEBTFoodStampRefundDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedEBTFoodStampRefund);
            }
            if ((this.onIssueKeyedEBTFoodStampRefundCompletedDelegate == null)) {
                this.onIssueKeyedEBTFoodStampRefundCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTFoodStampRefundCompleted);
            }
            // Eleven values, from strName at index 0 to strSurchargeDetail at index 10.
            // InvokeAsync starts the request through OnBeginIssueKeyedEBTFoodStampRefund and calls
            // OnEndIssueKeyedEBTFoodStampRefund when the channel signals completion. It then posts
            // OnIssueKeyedEBTFoodStampRefundCompleted to the synchronization context captured at
            // this call.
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            // Takes the refund's eleven arguments plus strAllowDuplicates, all passed on as raw
            // strings. This class does no formatting or checking of strAmount, strPAN or
            // strPINBlock.
            return base.Channel.IssueKeyedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates);
        }
        
        /// <summary>
        /// Starts the sale without blocking. The channel invokes callback with asyncState when the
        /// reply or an error arrives.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the sale's RetailEBTStatusInfo1 or throws the error the operation ended with.
        /// Calling it from inside the callback does not wait, because the operation has already
        /// completed by then.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueKeyedEBTFoodStampSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTFoodStampSale(result);
        }
        
        /// <summary>
        /// Index 11 holds strAllowDuplicates, the one slot not in the refund's layout. Indices 0 to
        /// 10 mean the same as in OnBeginIssueKeyedEBTFoodStampRefund.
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
            string strAllowDuplicates = ((string)(inValues[11]));
            return this.BeginIssueKeyedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the sale result in a one-element array like the other EBT operations, so index 0
        /// is the only result slot.
        /// </summary>
        private object[] OnEndIssueKeyedEBTFoodStampSale(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTFoodStampSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// The event is raised with this client as sender, so a handler shared across several
        /// clients can tell which one completed.
        /// </summary>
        private void OnIssueKeyedEBTFoodStampSaleCompleted(object state) {
            if ((this.IssueKeyedEBTFoodStampSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTFoodStampSaleCompleted(this, new IssueKeyedEBTFoodStampSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueKeyedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            // Convenience form with a null userState, delegating to the full overload below.
            this.IssueKeyedEBTFoodStampSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates, null);
        }
        
        /// <remarks/>
        public void IssueKeyedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates, object userState) {
            // The same lazy, per-instance caching as the other operations. Each operation has its
            // own three fields, so a food stamp sale never reuses a refund's delegates.
            if ((this.onBeginIssueKeyedEBTFoodStampSaleDelegate == null)) {
                this.onBeginIssueKeyedEBTFoodStampSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedEBTFoodStampSale);
            }
            if ((this.onEndIssueKeyedEBTFoodStampSaleDelegate == null)) {
                this.onEndIssueKeyedEBTFoodStampSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedEBTFoodStampSale);
            }
            if ((this.onIssueKeyedEBTFoodStampSaleCompletedDelegate == null)) {
                this.onIssueKeyedEBTFoodStampSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTFoodStampSaleCompleted);
            }
            // Twelve values in the order the OnBegin helper reads them. A new argument added
            // anywhere except the end would require shifting the matching indices there.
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId) {
            // Returns RetailTransactionStatusInfo2 instead of the EBT status type. It takes
            // strAuthCode plus register and transaction identifiers, but no PIN block, key serial
            // number or duplicate flag.
            return base.Channel.IssueKeyedForce(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Begin half of the force call. The returned IAsyncResult must reach EndIssueKeyedForce,
        /// which yields the RetailTransactionStatusInfo2.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedForce(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks until the force operation finishes if it has not yet, then returns its status or
        /// rethrows its error.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueKeyedForce(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedForce(result);
        }
        
        /// <summary>
        /// strAuthCode sits at index 4, which pushes strAmount to index 5 and strPAN to 6. The EBT
        /// layouts differ: there, slot 5 is strPAN. An array built for one operation must never be
        /// read with another's indices.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedForce(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAuthCode = ((string)(inValues[4]));
            string strAmount = ((string)(inValues[5]));
            string strPAN = ((string)(inValues[6]));
            string strExpDate = ((string)(inValues[7]));
            string strCardHolder = ((string)(inValues[8]));
            string strRegisterNum = ((string)(inValues[9]));
            string strTransactionId = ((string)(inValues[10]));
            return this.BeginIssueKeyedForce(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// The result is typed as RetailTransactionStatusInfo2 here, so the
        /// IssueKeyedForceCompletedEventArgs receive that type at index 0 of Results.
        /// </summary>
        private object[] OnEndIssueKeyedForce(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueKeyedForce(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raised on the synchronization context captured when IssueKeyedForceAsync was called.
        /// With no subscriber, the status, and any error, is discarded.
        /// </summary>
        private void OnIssueKeyedForceCompleted(object state) {
            if ((this.IssueKeyedForceCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedForceCompleted(this, new IssueKeyedForceCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueKeyedForceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId) {
            // Passes a null userState to the full overload.
            this.IssueKeyedForceAsync(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId, null);
        }
        
        /// <remarks/>
        public void IssueKeyedForceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId, object userState) {
            // The force operation's three cached delegates, created on the first
            // IssueKeyedForceAsync call.
            if ((this.onBeginIssueKeyedForceDelegate == null)) {
                this.onBeginIssueKeyedForceDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedForce);
            }
            if ((this.onEndIssueKeyedForceDelegate == null)) {
                this.onEndIssueKeyedForceDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedForce);
            }
            if ((this.onIssueKeyedForceCompletedDelegate == null)) {
                this.onIssueKeyedForceCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedForceCompleted);
            }
            // Eleven values with strAuthCode fifth and strTransactionId last at index 10, exactly
            // as OnBeginIssueKeyedForce unpacks them.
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            // Seventeen arguments, the widest operation here. It adds strAVSStreetAddress,
            // strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber and strTaxAmount
            // to the keyed sale fields, and returns RetailLevel2TransactionStatusInfo2.
            return base.Channel.IssueKeyedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Non-blocking start of the Level2 sale, with the same argument order as the blocking call
        /// followed by callback and asyncState.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the Level2 sale and returns its RetailLevel2TransactionStatusInfo2. It
        /// rethrows any error the operation ended with.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueKeyedLevel2Sale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedLevel2Sale(result);
        }
        
        /// <summary>
        /// Indices run from 0 to 16. strCardHolder is at 7, and strAVSStreetAddress at 8 through
        /// strTaxAmount at 13 come before strAllowDuplicates at 14, strRegisterNum at 15 and
        /// strTransactionId at 16. For example, a tax amount placed at slot 14 by the ...Async
        /// method would arrive here as strAllowDuplicates.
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
            return this.BeginIssueKeyedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the Level2 status as the single element of Results for
        /// OnIssueKeyedLevel2SaleCompleted.
        /// </summary>
        private object[] OnEndIssueKeyedLevel2Sale(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueKeyedLevel2Sale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Copies ClientBase's completion data into IssueKeyedLevel2SaleCompletedEventArgs.
        /// Cancelled and UserState pass through unchanged.
        /// </summary>
        private void OnIssueKeyedLevel2SaleCompleted(object state) {
            if ((this.IssueKeyedLevel2SaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedLevel2SaleCompleted(this, new IssueKeyedLevel2SaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueKeyedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            // Uses a null userState and forwards all seventeen arguments in order.
            this.IssueKeyedLevel2SaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <remarks/>
        public void IssueKeyedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            // Created once per client on the first Level2 ...Async call and reused afterwards.
            if ((this.onBeginIssueKeyedLevel2SaleDelegate == null)) {
                this.onBeginIssueKeyedLevel2SaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedLevel2Sale);
            }
            if ((this.onEndIssueKeyedLevel2SaleDelegate == null)) {
                this.onEndIssueKeyedLevel2SaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedLevel2Sale);
            }
            if ((this.onIssueKeyedLevel2SaleCompletedDelegate == null)) {
                this.onIssueKeyedLevel2SaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedLevel2SaleCompleted);
            }
            // Seventeen values whose positions must stay aligned with OnBeginIssueKeyedLevel2Sale,
            // from strName at 0 to strTransactionId at 16.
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            // Takes the same fourteen arguments and returns the same type as IssueKeyedSale; only
            // the service operation called differs.
            return base.Channel.IssueKeyedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Starts the pre-authorization asynchronously. Completion is signalled through callback,
        /// and the result must be collected with EndIssueKeyedPreAuth.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the pre-authorization status, blocking until it is available, or rethrows the
        /// operation's error.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueKeyedPreAuth(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedPreAuth(result);
        }
        
        /// <summary>
        /// Indices 0 to 10 match the Level2 sale. After strCVCode the Level2-only fields are
        /// absent, so strAllowDuplicates moves from 14 to 11, strRegisterNum from 15 to 12 and
        /// strTransactionId from 16 to 13.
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
        /// One-element results array holding the RetailTransactionStatusInfo2 of the
        /// pre-authorization.
        /// </summary>
        private object[] OnEndIssueKeyedPreAuth(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueKeyedPreAuth(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueKeyedPreAuthCompleted with this client as sender. It does nothing when no
        /// handler is attached.
        /// </summary>
        private void OnIssueKeyedPreAuthCompleted(object state) {
            if ((this.IssueKeyedPreAuthCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedPreAuthCompleted(this, new IssueKeyedPreAuthCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueKeyedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            // Forwards the fourteen arguments with a null userState.
            this.IssueKeyedPreAuthAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <remarks/>
        public void IssueKeyedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            // The pre-authorization's delegate fields, filled on first use and kept for the life
            // of this client.
            if ((this.onBeginIssueKeyedPreAuthDelegate == null)) {
                this.onBeginIssueKeyedPreAuthDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedPreAuth);
            }
            if ((this.onEndIssueKeyedPreAuthDelegate == null)) {
                this.onEndIssueKeyedPreAuthDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedPreAuth);
            }
            if ((this.onIssueKeyedPreAuthCompletedDelegate == null)) {
                this.onIssueKeyedPreAuthCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedPreAuthCompleted);
            }
            // Fourteen values, ending with strAllowDuplicates, strRegisterNum and strTransactionId
            // at indices 11 to 13 as OnBeginIssueKeyedPreAuth expects.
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            // Blocking keyed sale. Arguments go to the channel as given, and the thread waits for
            // the RetailTransactionStatusInfo2 or an exception.
            return base.Channel.IssueKeyedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Starts the keyed sale without blocking. The same fourteen strings are followed by
        /// callback and asyncState.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the keyed sale begun with BeginIssueKeyedSale and returns its status. It must
        /// be given that call's IAsyncResult.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueKeyedSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedSale(result);
        }
    }
}
