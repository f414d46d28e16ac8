/*
 * Wraps the retail sale and EBT operations of the SOAP contract in three calling styles, and each
 * style ends at base.Channel: a blocking call, a Begin/End pair that uses IAsyncResult, and an
 * event-based Async method. On the event path, the Async overload packs its strings into an object
 * array and hands it to ClientBase.InvokeAsync. InvokeAsync gives the array to a private OnBegin
 * method, which unpacks it by position and calls Begin. It then calls the private OnEnd method,
 * which wraps End's result in a one-element array, and posts the Completed callback. Each
 * operation keeps its three delegates in instance fields that are built once and reused.
 */
namespace CaldeLix.ObleVio {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        public void IssueEncryptedSaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each delegate is created only while its field is still null. Every later call on the
            // same client instance reuses the three stored delegates instead of allocating new
            // ones.
            if ((this.onBeginIssueEncryptedSaleIdTechDelegate == null)) {
                // The begin delegate receives the packed object array, not typed arguments, so the
                // method it wraps must read the entries back in exactly the order they are packed
                // below.
                this.onBeginIssueEncryptedSaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleIdTech);
            }
            if ((this.onEndIssueEncryptedSaleIdTechDelegate == null)) {
                this.onEndIssueEncryptedSaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleIdTech);
            }
            if ((this.onIssueEncryptedSaleIdTechCompletedDelegate == null)) {
                // InvokeAsync posts this SendOrPostCallback through the synchronization context
                // that was current when the call started. The Completed handler therefore runs on
                // that context, for example a UI thread when one is current.
                this.onIssueEncryptedSaleIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleIdTechCompleted);
            }
            // The array order is the contract with the unpacking method: strName at index 0
            // through strEntryMode at index 11, twelve entries. InvokeAsync returns at once. The
            // result, or an exception from the end step, arrives later through the completed
            // callback, with userState handed back unchanged.
            this.InvokeAsync(this.onBeginIssueEncryptedSaleIdTechDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strEncTrack,
                        strDeviceSN,
                        strKSN,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedSaleIdTechDelegate, this.onIssueEncryptedSaleIdTechCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking call that sends all sixteen strings through the channel and waits for the
        /// reply. Nothing is checked or converted on the client; strAmount and strAllowDuplicates
        /// go out exactly as passed, and a service fault or communication failure surfaces as an
        /// exception from this call.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// EditorBrowsable Advanced only hides this method from ordinary member lists in editors
        /// that honour the attribute; run-time behaviour is unchanged. Begin returns an
        /// IAsyncResult at once, runs callback when the reply is ready, and carries asyncState on
        /// the result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Takes the IAsyncResult returned by the matching Begin call on this client. It waits if
        /// the reply has not arrived yet, then returns the status object or rethrows the failure of
        /// the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagensa10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagensa10(result);
        }
        
        /// <summary>
        /// Unpacks the array built by the sixteen-argument Async overload by fixed position. A null
        /// entry passes through as null. An entry of any other type than string throws
        /// InvalidCastException before the request is sent.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // Indexes 5 to 7 hold the encrypted track strings. Index 8 here is strKSN, whereas in
            // the thirteen-argument card sales index 8 is strDeviceSN, so the two layouts cannot
            // share one unpacking method.
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            string strKSN = ((string)(inValues[8]));
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strCardHolder = ((string)(inValues[11]));
            // strAllowDuplicates sits at index 12 in this layout, after strCardHolder at 11, and
            // is forwarded as a plain string without any parsing.
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            string strEntryMode = ((string)(inValues[15]));
            // Routes through the public Begin method rather than the channel, so event-based
            // callers and direct Begin callers share one path. callback and asyncState here come
            // from InvokeAsync, not from the caller's userState.
            return this.BeginIssueEncryptedSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// InvokeAsync calls this once the reply is ready. End returns the typed result, which is
        /// stored as element 0 of a one-element array because InvokeAsync carries results only as
        /// object arrays. An exception from End is reported as the event's Error instead of
        /// reaching the original caller.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagensa10(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagensa10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs from the posted callback, with state holding the InvokeAsyncCompletedEventArgs that
        /// InvokeAsync built. When no handler is attached, the reply and any error are dropped
        /// without notice.
        /// </summary>
        private void OnIssueEncryptedSaleMagensa10Completed(object state) {
            if ((this.IssueEncryptedSaleMagensa10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Copies Results, Error, Cancelled and UserState into the operation's own
                // event-args type. Results is the one-element array produced by the matching OnEnd
                // method, so the status object sits at index 0.
                this.IssueEncryptedSaleMagensa10Completed(this, new IssueEncryptedSaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without caller state: it forwards userState as null. Handlers then see a null
        /// UserState and cannot use it to tell overlapping calls apart.
        /// </summary>
        public void IssueEncryptedSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        public void IssueEncryptedSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Same lazy setup as the other operations. The three fields for this operation are
            // filled on the first event-based call and reused afterwards.
            if ((this.onBeginIssueEncryptedSaleMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedSaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleMagensa10);
            }
            if ((this.onEndIssueEncryptedSaleMagensa10Delegate == null)) {
                this.onEndIssueEncryptedSaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleMagensa10);
            }
            if ((this.onIssueEncryptedSaleMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedSaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleMagensa10Completed);
            }
            // Sixteen entries in the order OnBegin reads them; for example strEncTrack1 lands at
            // index 5 and strEntryMode at index 15. Every entry is a string, so swapping two lines
            // here would still pass the casts while silently sending the values in the wrong
            // fields.
            this.InvokeAsync(this.onBeginIssueEncryptedSaleMagensa10Delegate, new object[] {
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
                        strCardHolder,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedSaleMagensa10Delegate, this.onIssueEncryptedSaleMagensa10CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking thirteen-argument sale that returns the same RetailTransactionStatusInfo2 as
        /// the sixteen-argument variants. Instead of the encrypted tracks, strKSN, the MP fields
        /// and strCardHolder, it sends three masked track strings and strDeviceSN.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Starts the thirteen-argument sale and returns without waiting. The returned IAsyncResult
        /// must later go to the matching End method to obtain the status or the failure.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks until the reply arrives if it is still pending, then returns the status object or
        /// rethrows the failure of the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagensa20(result);
        }
        
        /// <summary>
        /// Reads the thirteen-entry layout. Indexes 0 to 4 match the sixteen-entry sales, 5 to 7
        /// are the masked tracks, 8 is strDeviceSN, and 9 to 12 hold strAllowDuplicates,
        /// strRegisterNum, strTransactionId and strEntryMode.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            string strDeviceSN = ((string)(inValues[8]));
            string strAllowDuplicates = ((string)(inValues[9]));
            string strRegisterNum = ((string)(inValues[10]));
            string strTransactionId = ((string)(inValues[11]));
            string strEntryMode = ((string)(inValues[12]));
            // The casts above must all succeed before the request starts, so a bad array entry
            // fails here and no network call is made.
            return this.BeginIssueEncryptedSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Places the typed result at index 0 for InvokeAsync, which passes the array unchanged to
        /// the completed callback.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagensa20(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Does nothing when no handler is attached. Otherwise it turns the generic completion data
        /// into this operation's typed event arguments.
        /// </summary>
        private void OnIssueEncryptedSaleMagensa20Completed(object state) {
            if ((this.IssueEncryptedSaleMagensa20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // The sender is this client, and UserState is whatever was passed to the userState
                // overload, or null from the shorter overload.
                this.IssueEncryptedSaleMagensa20Completed(this, new IssueEncryptedSaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null-userState form of the thirteen-argument event-based call.
        /// </summary>
        public void IssueEncryptedSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Builds the three delegates for this operation once per client instance and then starts
        /// the call through InvokeAsync.
        /// </summary>
        public void IssueEncryptedSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedSaleMagensa20Delegate == null)) {
                this.onBeginIssueEncryptedSaleMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleMagensa20);
            }
            if ((this.onEndIssueEncryptedSaleMagensa20Delegate == null)) {
                this.onEndIssueEncryptedSaleMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleMagensa20);
            }
            if ((this.onIssueEncryptedSaleMagensa20CompletedDelegate == null)) {
                this.onIssueEncryptedSaleMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleMagensa20Completed);
            }
            // Thirteen entries. strDeviceSN goes at index 8, the slot that holds strKSN in the
            // sixteen-entry layouts, and strEntryMode ends the array at index 12.
            this.InvokeAsync(this.onBeginIssueEncryptedSaleMagensa20Delegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strMaskTrack1,
                        strMaskTrack2,
                        strMaskTrack3,
                        strDeviceSN,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedSaleMagensa20Delegate, this.onIssueEncryptedSaleMagensa20CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Same sixteen-string shape and return type as the first sixteen-argument sale, but it
        /// calls a different contract operation. The service tells the two apart by which operation
        /// is invoked, not by the arguments.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Non-blocking start of this sixteen-argument sale. The callback runs when the reply is
        /// ready, and asyncState travels on the returned IAsyncResult.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the call begun by the matching Begin method. It blocks if needed and rethrows
        /// any failure.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagTek10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagTek10(result);
        }
        
        /// <summary>
        /// Same positions as the other sixteen-entry layout: 0 to 4 common fields, 5 to 7 encrypted
        /// tracks, 8 strKSN, 9 and 10 strMPData and strMPStatus, 11 strCardHolder, and 12 to 15 the
        /// duplicate flag, register number, transaction id and entry mode.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            string strKSN = ((string)(inValues[8]));
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strCardHolder = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            string strEntryMode = ((string)(inValues[15]));
            // Forwards the unpacked values with InvokeAsync's callback and state, so completion is
            // reported back into InvokeAsync rather than to the caller.
            return this.BeginIssueEncryptedSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the single result for InvokeAsync. Any exception thrown by End is caught there and
        /// reported as the completion error.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagTek10(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagTek10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises the typed Completed event only when a handler is attached; the cast of state
        /// matches what InvokeAsync posts.
        /// </summary>
        private void OnIssueEncryptedSaleMagTek10Completed(object state) {
            if ((this.IssueEncryptedSaleMagTek10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagTek10Completed(this, new IssueEncryptedSaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Forwards to the full overload with a null userState.
        /// </summary>
        public void IssueEncryptedSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Lazily builds and then reuses this operation's begin, end and completion delegates
        /// before starting the call.
        /// </summary>
        public void IssueEncryptedSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedSaleMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedSaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleMagTek10);
            }
            if ((this.onEndIssueEncryptedSaleMagTek10Delegate == null)) {
                this.onEndIssueEncryptedSaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleMagTek10);
            }
            if ((this.onIssueEncryptedSaleMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedSaleMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleMagTek10Completed);
            }
            // Sixteen entries ordered to match the unpacking method. For example, strCardHolder is
            // at index 11 and strAllowDuplicates at index 12.
            this.InvokeAsync(this.onBeginIssueEncryptedSaleMagTek10Delegate, new object[] {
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
                        strCardHolder,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedSaleMagTek10Delegate, this.onIssueEncryptedSaleMagTek10CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking thirteen-argument sale with the same masked-track shape as the earlier
        /// thirteen-argument variant, but it calls its own contract operation.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Starts the request and returns at once. The reply is collected with the matching End
        /// method.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Waits for the reply if necessary, then returns the status object or rethrows the failure
        /// of the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagTek20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagTek20(result);
        }
        
        /// <summary>
        /// Same thirteen-entry positions as the other masked-track sale, with strDeviceSN at index
        /// 8 and strEntryMode at index 12.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleMagTek20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            string strDeviceSN = ((string)(inValues[8]));
            string strAllowDuplicates = ((string)(inValues[9]));
            string strRegisterNum = ((string)(inValues[10]));
            string strTransactionId = ((string)(inValues[11]));
            string strEntryMode = ((string)(inValues[12]));
            return this.BeginIssueEncryptedSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the result as element 0 so the completed callback can pass it on as Results.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagTek20(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagTek20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Drops the reply if no handler is attached. Otherwise it builds the typed event arguments
        /// from the generic completion data.
        /// </summary>
        private void OnIssueEncryptedSaleMagTek20Completed(object state) {
            if ((this.IssueEncryptedSaleMagTek20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagTek20Completed(this, new IssueEncryptedSaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null-userState form of this event-based call.
        /// </summary>
        public void IssueEncryptedSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Fills the three delegate fields on first use and reuses them on every later call on this
        /// instance.
        /// </summary>
        public void IssueEncryptedSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedSaleMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedSaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleMagTek20);
            }
            if ((this.onEndIssueEncryptedSaleMagTek20Delegate == null)) {
                this.onEndIssueEncryptedSaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleMagTek20);
            }
            if ((this.onIssueEncryptedSaleMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedSaleMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleMagTek20Completed);
            }
            // Thirteen entries, read back by position. Because each one is a string, an ordering
            // mistake here would not be caught by the casts.
            this.InvokeAsync(this.onBeginIssueEncryptedSaleMagTek20Delegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strMaskTrack1,
                        strMaskTrack2,
                        strMaskTrack3,
                        strDeviceSN,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedSaleMagTek20Delegate, this.onIssueEncryptedSaleMagTek20CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking balance check that returns RetailEBTStatusInfo1 rather than the sale status
        /// type. It has no amount, duplicate flag, register number, transaction id or entry mode,
        /// and it sends strPAN, strExpDate, strPINBlock and strKeySerialNumber as given.
        /// </summary>
        public RetailEBTStatusInfo1 IssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            return base.Channel.IssueKeyedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType);
        }
        
        /// <summary>
        /// Starts the balance check without waiting. The returned IAsyncResult must be passed to
        /// the matching End method.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the RetailEBTStatusInfo1 once the reply is ready, blocking if needed, or
        /// rethrows the failure of the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailEBTStatusInfo1 EndIssueKeyedEBTBalanceCheck(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTBalanceCheck(result);
        }
        
        /// <summary>
        /// Nine-entry layout. strPAN sits at index 4, where the sale layouts keep strAmount, so an
        /// array packed for one operation must never be fed to another operation's begin delegate.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedEBTBalanceCheck(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strPAN = ((string)(inValues[4]));
            string strExpDate = ((string)(inValues[5]));
            string strPINBlock = ((string)(inValues[6]));
            string strKeySerialNumber = ((string)(inValues[7]));
            string strBasisType = ((string)(inValues[8]));
            return this.BeginIssueKeyedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the EBT status object at index 0 for InvokeAsync.
        /// </summary>
        private object[] OnEndIssueKeyedEBTBalanceCheck(System.IAsyncResult result) {
            RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTBalanceCheck(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises the balance-check Completed event with typed arguments, or does nothing when no
        /// handler is attached.
        /// </summary>
        private void OnIssueKeyedEBTBalanceCheckCompleted(object state) {
            if ((this.IssueKeyedEBTBalanceCheckCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTBalanceCheckCompleted(this, new IssueKeyedEBTBalanceCheckCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void IssueKeyedEBTBalanceCheckAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            this.IssueKeyedEBTBalanceCheckAsync(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType, null);
        }
        
        /// <summary>
        /// Creates this operation's three delegates on the first event-based call and reuses them
        /// afterwards.
        /// </summary>
        public void IssueKeyedEBTBalanceCheckAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType, object userState) {
            if ((this.onBeginIssueKeyedEBTBalanceCheckDelegate == null)) {
                this.onBeginIssueKeyedEBTBalanceCheckDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueKeyedEBTBalanceCheck);
            }
            if ((this.onEndIssueKeyedEBTBalanceCheckDelegate == null)) {
                this.onEndIssueKeyedEBTBalanceCheckDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueKeyedEBTBalanceCheck);
            }
            if ((this.onIssueKeyedEBTBalanceCheckCompletedDelegate == null)) {
                this.onIssueKeyedEBTBalanceCheckCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTBalanceCheckCompleted);
            }
            // Nine entries ending with strBasisType at index 8, which is the last index the
            // unpacking method reads.
            this.InvokeAsync(this.onBeginIssueKeyedEBTBalanceCheckDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strPAN,
                        strExpDate,
                        strPINBlock,
                        strKeySerialNumber,
                        strBasisType}, this.onEndIssueKeyedEBTBalanceCheckDelegate, this.onIssueKeyedEBTBalanceCheckCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking thirteen-argument EBT sale that returns RetailEBTStatusInfo1. Its layout
        /// differs from the thirteen-argument card sales: strAmount stays at index 4, but index 5
        /// is strPAN and strAllowDuplicates comes last.
        /// </summary>
        public RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            return base.Channel.IssueKeyedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates);
        }
        
        /// <summary>
        /// Starts the EBT sale and returns at once. The callback and asyncState follow the usual
        /// IAsyncResult rules.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the EBT sale started by the matching Begin method, blocking if needed and
        /// rethrowing any failure.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailEBTStatusInfo1 EndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTCashBenefitSale(result);
        }
        
        /// <summary>
        /// Thirteen-entry layout: 0 to 4 common fields including strAmount, 5 strPAN, 6 strExpDate,
        /// 7 strPINBlock, 8 strKeySerialNumber, 9 strCardHolder, 10 strSurchargeDetail, 11
        /// strCashbackInfo, 12 strAllowDuplicates.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedEBTCashBenefitSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            string strCashbackInfo = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            return this.BeginIssueKeyedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Calls End for the EBT sale and wraps the RetailEBTStatusInfo1 at index 0, the form
        /// InvokeAsync expects from an end delegate.
        /// </summary>
        private object[] OnEndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result) {
            RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTCashBenefitSale(result);
            return new object[] {
                    retVal};
        }
    }
}
