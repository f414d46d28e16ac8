/*
 * Wraps the TXRetail31Soap service contract in a client that offers each sale operation in up to
 * three forms: a blocking call, a Begin/End pair and an event-based ...Async call. The blocking
 * and Begin/End members forward straight to the ClientBase channel. Each ...Async member packs its
 * string arguments into an object array and hands it to ClientBase.InvokeAsync with three cached
 * delegates. InvokeAsync calls the OnBegin method, which unpacks the array by position and calls
 * Begin; then the OnEnd method, which calls End and wraps the one result in an array; then the
 * OnCompleted method, which raises the operation's Completed event. Packing and unpacking must use
 * the same index order for each operation, and each operation's cached delegate fields are shared
 * by all of its calls on one client instance.
 */
namespace CaldeLix.ObleVio {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        /// <summary>
        /// This is the end step InvokeAsync runs for IssueDebitSaleAsync once the channel reports
        /// completion. Calling EndIssueDebitSale here is what raises any fault or transport error
        /// from the call. ClientBase catches that exception and passes it on as the Error of the
        /// completion args, so it does not escape to the caller.
        /// </summary>
        private object[] OnEndIssueDebitSale(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueDebitSale(result);
            // InvokeAsync carries results as an object array, so the single status object goes in
            // slot 0. It is the only element.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// InvokeAsync posts this through the SendOrPostCallback on the synchronization context
        /// captured when the call started, or on a thread-pool thread if there was none. Handlers
        /// attached from a UI thread therefore run back on that thread.
        /// </summary>
        private void OnIssueDebitSaleCompleted(object state) {
            // With no subscriber, the completion is dropped without notice, including any error.
            // The result is not stored anywhere for later retrieval.
            if ((this.IssueDebitSaleCompleted != null)) {
                // InvokeAsync passes its own InvokeAsyncCompletedEventArgs as the posted state,
                // which is why this direct cast matches what arrives here.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // When the end step threw, Results is null and Error holds the exception. Handlers
                // must check Error and Cancelled before reading the result carried by these args.
                this.IssueDebitSaleCompleted(this, new IssueDebitSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// This overload passes a null userState, so the completion's UserState is null. Concurrent
        /// calls made through it cannot be told apart by that value.
        /// </summary>
        public void IssueDebitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.IssueDebitSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Starts the call and returns without waiting; the outcome arrives only through
        /// IssueDebitSaleCompleted. userState travels unchanged to the completion args, so callers
        /// can match each completion to its request.
        /// </summary>
        public void IssueDebitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            // The three delegates are created on the first IssueDebitSaleAsync call and reused by
            // every later call on this client instance, instead of being allocated per call.
            if ((this.onBeginIssueDebitSaleDelegate == null)) {
                this.onBeginIssueDebitSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueDebitSale);
            }
            if ((this.onEndIssueDebitSaleDelegate == null)) {
                this.onEndIssueDebitSaleDelegate = new EndOperationDelegate(this.OnEndIssueDebitSale);
            }
            if ((this.onIssueDebitSaleCompletedDelegate == null)) {
                this.onIssueDebitSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueDebitSaleCompleted);
            }
            // The begin delegate reads the values back from this array by position, so this order
            // must match the order it reads. Every element is a string, so a misordered entry
            // raises no cast error; it silently sends a value to the wrong service parameter.
            base.InvokeAsync(this.onBeginIssueDebitSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strTrackData,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates,
                        strRegisterNum}, this.onEndIssueDebitSaleDelegate, this.onIssueDebitSaleCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocks the calling thread until the service replies, then returns its
        /// RetailTransactionStatusInfo2. Service faults and transport errors are thrown from here
        /// as exceptions.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            return base.Channel.IssueEncryptedDebitSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <summary>
        /// EditorBrowsableState.Advanced hides this from default IntelliSense listings. The
        /// returned IAsyncResult must later be given to EndIssueEncryptedDebitSaleMagensa10 to
        /// obtain the result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedDebitSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }

        /// <summary>
        /// Waits for the call started by BeginIssueEncryptedDebitSaleMagensa10 if it has not
        /// finished yet, and returns its result; errors from that call are thrown here. Pass only
        /// an IAsyncResult from that Begin method on this same client.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedDebitSaleMagensa10(result);
        }
        
        /// <summary>
        /// This is the begin step InvokeAsync runs for IssueEncryptedDebitSaleMagensa10Async. It
        /// reads the 18 strings back by fixed position and forwards InvokeAsync's own callback and
        /// asyncState unchanged. ClientBase relies on those two values to route completion to the
        /// end step.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Indices 0 to 4 (name, site id, key, order number, amount) lead every operation in
            // this client.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            // Index 8 is the ninth entry packed by IssueEncryptedDebitSaleMagensa10Async, where
            // strKSN follows the three encrypted tracks at 5 to 7. strKeySerialNumber sits
            // separately at 12, and swapping the two would go unnoticed at compile time and at run
            // time.
            string strKSN = ((string)(inValues[8]));
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            // strPINBlock is at index 11 here but at index 9 in the Magensa20 and MagTek20
            // mappings, so these blocks cannot be copied between operations.
            string strPINBlock = ((string)(inValues[11]));
            string strKeySerialNumber = ((string)(inValues[12]));
            string strCardHolder = ((string)(inValues[13]));
            string strSurchargeDetail = ((string)(inValues[14]));
            string strCashbackInfo = ((string)(inValues[15]));
            string strAllowDuplicates = ((string)(inValues[16]));
            // The last index is 17, so inValues must hold exactly these 18 entries in this order.
            // A shorter array throws IndexOutOfRangeException in this method.
            string strRegisterNum = ((string)(inValues[17]));
            return this.BeginIssueEncryptedDebitSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// This is the end step for the Magensa10 async path. It calls End, which raises any call
        /// error, and wraps the status object as Results[0] for the completion callback.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagensa10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs on the captured synchronization context once InvokeAsync finishes the Magensa10
        /// call. It does nothing if no handler is attached to
        /// IssueEncryptedDebitSaleMagensa10Completed.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagensa10Completed(object state) {
            if ((this.IssueEncryptedDebitSaleMagensa10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // The base args' Results, Error, Cancelled and UserState are copied unchanged into
                // the operation-specific args. Results is null whenever Error is set.
                this.IssueEncryptedDebitSaleMagensa10Completed(this, new IssueEncryptedDebitSaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// This overload supplies a null userState to the full overload below.
        /// </summary>
        public void IssueEncryptedDebitSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.IssueEncryptedDebitSaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Returns as soon as the request is queued; the result arrives only through
        /// IssueEncryptedDebitSaleMagensa10Completed.
        /// </summary>
        public void IssueEncryptedDebitSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            // The begin, end and completion delegates for this operation are built lazily on first
            // use and then kept on the instance for all later calls.
            if ((this.onBeginIssueEncryptedDebitSaleMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedDebitSaleMagensa10Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagensa10);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagensa10Delegate == null)) {
                this.onEndIssueEncryptedDebitSaleMagensa10Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagensa10);
            }
            if ((this.onIssueEncryptedDebitSaleMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedDebitSaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagensa10Completed);
            }
            // This positional list must stay in step with the index reads in
            // OnBeginIssueEncryptedDebitSaleMagensa10, from strName at 0 to strRegisterNum at 17.
            // Adding a parameter means updating both places together.
            base.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagensa10Delegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strEncTrack1,
                        strEncTrack2,
                        strEncTrack3,
                        strKSN,
                        strMPData,
                        strMPStatus,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates,
                        strRegisterNum}, this.onEndIssueEncryptedDebitSaleMagensa10Delegate, this.onIssueEncryptedDebitSaleMagensa10CompletedDelegate, userState);
        }
        
        /// <summary>
        /// The Magensa20 form takes 15 strings. Masked tracks and a device serial number replace
        /// the encrypted tracks, KSN and MP fields of the Magensa10 form, and there is no card
        /// holder argument.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            return base.Channel.IssueEncryptedDebitSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <summary>
        /// This is the Begin half of the Magensa20 call and is hidden from default IntelliSense.
        /// Its IAsyncResult belongs with EndIssueEncryptedDebitSaleMagensa20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedDebitSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }

        /// <summary>
        /// Waits for the matching Begin call if needed, then returns its status or throws its
        /// error.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedDebitSaleMagensa20(result);
        }
        
        /// <summary>
        /// Unpacks the 15-entry array built by IssueEncryptedDebitSaleMagensa20Async, indices 0 to
        /// 14. Both places must keep the same order.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            // strDeviceSN takes index 8, the slot strKSN holds in the 10-series mappings. From
            // here on, the indices differ from those operations; strPINBlock, for example, is 9
            // rather than 11.
            string strDeviceSN = ((string)(inValues[8]));
            string strPINBlock = ((string)(inValues[9]));
            string strKeySerialNumber = ((string)(inValues[10]));
            string strSurchargeDetail = ((string)(inValues[11]));
            string strCashbackInfo = ((string)(inValues[12]));
            string strAllowDuplicates = ((string)(inValues[13]));
            // strRegisterNum is last at index 14, so the array needs exactly 15 entries.
            string strRegisterNum = ((string)(inValues[14]));
            return this.BeginIssueEncryptedDebitSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the Magensa20 status object as the single result slot InvokeAsync expects.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// With no subscriber to IssueEncryptedDebitSaleMagensa20Completed, the result and any
        /// error are discarded.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagensa20Completed(object state) {
            if ((this.IssueEncryptedDebitSaleMagensa20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Handlers should check Error before using the result, because Results is null
                // when the end step threw.
                this.IssueEncryptedDebitSaleMagensa20Completed(this, new IssueEncryptedDebitSaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// This overload passes a null userState.
        /// </summary>
        public void IssueEncryptedDebitSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.IssueEncryptedDebitSaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Queues the Magensa20 call without blocking and reports only through
        /// IssueEncryptedDebitSaleMagensa20Completed.
        /// </summary>
        public void IssueEncryptedDebitSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            // These delegates are created once per client instance for this operation and reused
            // afterwards.
            if ((this.onBeginIssueEncryptedDebitSaleMagensa20Delegate == null)) {
                this.onBeginIssueEncryptedDebitSaleMagensa20Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagensa20);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagensa20Delegate == null)) {
                this.onEndIssueEncryptedDebitSaleMagensa20Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagensa20);
            }
            if ((this.onIssueEncryptedDebitSaleMagensa20CompletedDelegate == null)) {
                this.onIssueEncryptedDebitSaleMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagensa20Completed);
            }
            // The order must match the index reads in OnBeginIssueEncryptedDebitSaleMagensa20,
            // with strMaskTrack1 to 3 at 5 to 7 and strDeviceSN at 8.
            base.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagensa20Delegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strMaskTrack1,
                        strMaskTrack2,
                        strMaskTrack3,
                        strDeviceSN,
                        strPINBlock,
                        strKeySerialNumber,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates,
                        strRegisterNum}, this.onEndIssueEncryptedDebitSaleMagensa20Delegate, this.onIssueEncryptedDebitSaleMagensa20CompletedDelegate, userState);
        }
        
        /// <summary>
        /// This takes the same 18 strings in the same order as IssueEncryptedDebitSaleMagensa10,
        /// but calls a separate service operation on the channel.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            return base.Channel.IssueEncryptedDebitSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <summary>
        /// This is the Begin half of the MagTek10 call. Its IAsyncResult must go to
        /// EndIssueEncryptedDebitSaleMagTek10 and not to the Magensa10 End method, because each End
        /// reads only its own operation's result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedDebitSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }

        /// <summary>
        /// Waits for the matching Begin call if needed, then returns its status or throws its
        /// error.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedDebitSaleMagTek10(result);
        }
        
        /// <summary>
        /// This is the begin step for IssueEncryptedDebitSaleMagTek10Async. Its index layout is
        /// identical to the Magensa10 mapping, indices 0 to 17.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            // strKSN at 8 and strKeySerialNumber at 12 are separate arguments, as in the Magensa10
            // layout.
            string strKSN = ((string)(inValues[8]));
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strPINBlock = ((string)(inValues[11]));
            string strKeySerialNumber = ((string)(inValues[12]));
            string strCardHolder = ((string)(inValues[13]));
            string strSurchargeDetail = ((string)(inValues[14]));
            string strCashbackInfo = ((string)(inValues[15]));
            string strAllowDuplicates = ((string)(inValues[16]));
            // The last index is 17, so inValues must have exactly 18 entries.
            string strRegisterNum = ((string)(inValues[17]));
            return this.BeginIssueEncryptedDebitSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// Calling End here raises any error from the MagTek10 call, which InvokeAsync then reports
        /// in the completion args.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagTek10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedDebitSaleMagTek10Completed on the captured context. Without a
        /// subscriber, nothing happens.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagTek10Completed(object state) {
            if ((this.IssueEncryptedDebitSaleMagTek10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedDebitSaleMagTek10Completed(this, new IssueEncryptedDebitSaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Forwards to the full overload with a null userState.
        /// </summary>
        public void IssueEncryptedDebitSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.IssueEncryptedDebitSaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Starts the MagTek10 call without blocking; the result comes only through the Completed
        /// event.
        /// </summary>
        public void IssueEncryptedDebitSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            // The delegates are created once and cached for later MagTek10 calls on this instance.
            if ((this.onBeginIssueEncryptedDebitSaleMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedDebitSaleMagTek10Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagTek10);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagTek10Delegate == null)) {
                this.onEndIssueEncryptedDebitSaleMagTek10Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagTek10);
            }
            if ((this.onIssueEncryptedDebitSaleMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedDebitSaleMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagTek10Completed);
            }
            // The positions here must match those read in OnBeginIssueEncryptedDebitSaleMagTek10.
            // The layout is the same as the Magensa10 array, so a change to one list does not
            // update the other.
            base.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagTek10Delegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strEncTrack1,
                        strEncTrack2,
                        strEncTrack3,
                        strKSN,
                        strMPData,
                        strMPStatus,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates,
                        strRegisterNum}, this.onEndIssueEncryptedDebitSaleMagTek10Delegate, this.onIssueEncryptedDebitSaleMagTek10CompletedDelegate, userState);
        }
        
        /// <summary>
        /// This takes the same 15 strings in the same order as IssueEncryptedDebitSaleMagensa20,
        /// sent to a separate service operation.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            return base.Channel.IssueEncryptedDebitSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <summary>
        /// This is the Begin half of the MagTek20 call. Pair it only with
        /// EndIssueEncryptedDebitSaleMagTek20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedDebitSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }

        /// <summary>
        /// Waits for the MagTek20 call if needed, then returns its status or throws its error.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedDebitSaleMagTek20(result);
        }
        
        /// <summary>
        /// Unpacks the 15 strings by position, using the same layout as the Magensa20 mapping.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagTek20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            // strDeviceSN is at index 8 and strPINBlock at 9, matching the array in
            // IssueEncryptedDebitSaleMagTek20Async.
            string strDeviceSN = ((string)(inValues[8]));
            string strPINBlock = ((string)(inValues[9]));
            string strKeySerialNumber = ((string)(inValues[10]));
            string strSurchargeDetail = ((string)(inValues[11]));
            string strCashbackInfo = ((string)(inValues[12]));
            string strAllowDuplicates = ((string)(inValues[13]));
            // strRegisterNum closes the array at index 14.
            string strRegisterNum = ((string)(inValues[14]));
            return this.BeginIssueEncryptedDebitSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the MagTek20 status object as Results[0].
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagTek20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedDebitSaleMagTek20Completed only when a handler is attached.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagTek20Completed(object state) {
            if ((this.IssueEncryptedDebitSaleMagTek20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedDebitSaleMagTek20Completed(this, new IssueEncryptedDebitSaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Forwards to the full overload with a null userState.
        /// </summary>
        public void IssueEncryptedDebitSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.IssueEncryptedDebitSaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Starts the MagTek20 call without blocking; its outcome arrives only through
        /// IssueEncryptedDebitSaleMagTek20Completed.
        /// </summary>
        public void IssueEncryptedDebitSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            // The three delegates are lazily created and then shared by all MagTek20 async calls
            // on this client.
            if ((this.onBeginIssueEncryptedDebitSaleMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedDebitSaleMagTek20Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagTek20);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagTek20Delegate == null)) {
                this.onEndIssueEncryptedDebitSaleMagTek20Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagTek20);
            }
            if ((this.onIssueEncryptedDebitSaleMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedDebitSaleMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagTek20Completed);
            }
            // Keep this order in step with OnBeginIssueEncryptedDebitSaleMagTek20, from index 0 to
            // 14.
            base.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagTek20Delegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strMaskTrack1,
                        strMaskTrack2,
                        strMaskTrack3,
                        strDeviceSN,
                        strPINBlock,
                        strKeySerialNumber,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates,
                        strRegisterNum}, this.onEndIssueEncryptedDebitSaleMagTek20Delegate, this.onIssueEncryptedDebitSaleMagTek20CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Unlike the debit-sale calls, this returns a RetailLevel2TransactionStatusInfo2. It takes
        /// a single strEncTrack plus customer code, purchase order number, tax amount, transaction
        /// id and entry mode, 15 strings in all.
        /// </summary>
        public RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedLevel2SaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// This is the Begin half of the Level2 call. Its IAsyncResult must go to
        /// EndIssueEncryptedLevel2SaleIdTech.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedLevel2SaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Waits for the matching Begin call if needed, then returns the Level2 status or throws
        /// its error.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedLevel2SaleIdTech(result);
        }
        
        /// <summary>
        /// Unpacks 15 strings by position for the Level2 call. The layout differs from every
        /// debit-sale mapping after index 4.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleIdTech(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack = ((string)(inValues[5]));
            // Here strDeviceSN (6) comes before strKSN (7), the reverse of the order implied by
            // the 10-series layouts.
            string strDeviceSN = ((string)(inValues[6]));
            string strKSN = ((string)(inValues[7]));
            string strCustomerCode = ((string)(inValues[8]));
            string strPurchaseOrderNumber = ((string)(inValues[9]));
            string strTaxAmount = ((string)(inValues[10]));
            // strAllowDuplicates and strRegisterNum are not last here (11 and 12).
            // strTransactionId and strEntryMode follow at 13 and 14, so the packing array must
            // place them after the register number.
            string strAllowDuplicates = ((string)(inValues[11]));
            string strRegisterNum = ((string)(inValues[12]));
            string strTransactionId = ((string)(inValues[13]));
            string strEntryMode = ((string)(inValues[14]));
            return this.BeginIssueEncryptedLevel2SaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Index 0 holds a RetailLevel2TransactionStatusInfo2, not the RetailTransactionStatusInfo2
        /// the debit-sale operations return, so code reading Results[0] must cast to the Level2
        /// type.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result) {
            RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleIdTech(result);
            return new object[] {
                    retVal};
        }
    }
}
