/*
 * Exposes pre-authorization and sale operations of a SOAP service through a WCF ClientBase proxy,
 * and offers each operation in three call styles. The blocking method and the Begin/End pair pass
 * their arguments straight to base.Channel. The event-based Async method packs its arguments into
 * an object array and hands ClientBase.InvokeAsync three delegates that it caches in fields.
 * InvokeAsync runs the OnBegin method, which unpacks the array by position and calls Begin; when
 * the reply arrives, OnEnd calls End and wraps the status object in a one-element array, and
 * OnCompleted raises the operation's Completed event. Each Async method must write its array in
 * the same positions that its own OnBegin method reads.
 */
namespace CaldeLix.ObleVio {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {

        /// <summary>
        /// ClientBase.InvokeAsync calls this as the begin step. It rebuilds the twelve typed
        /// arguments from the array built in IssueEncryptedPreAuthIdTechAsync and starts the
        /// channel call through BeginIssueEncryptedPreAuthIdTech. The callback and asyncState come
        /// from InvokeAsync and must be passed on unchanged, because InvokeAsync learns through
        /// that callback that the call has finished.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthIdTech(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // The order of the array literal in the Async method fixes these positions: index 0 is
            // strName, 4 is strAmount and 11 is strEntryMode. Every slot holds a string, so a
            // swapped order would still cast without error and would send a value in the wrong
            // field. A null slot casts to a null string.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack = ((string)(inValues[5]));
            string strDeviceSN = ((string)(inValues[6]));
            string strKSN = ((string)(inValues[7]));
            string strAllowDuplicates = ((string)(inValues[8]));
            string strRegisterNum = ((string)(inValues[9]));
            string strTransactionId = ((string)(inValues[10]));
            string strEntryMode = ((string)(inValues[11]));
            return this.BeginIssueEncryptedPreAuthIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// This is the end step for InvokeAsync. It finishes the channel call and returns the
        /// status object as a one-element array, which reaches the completion step as e.Results.
        /// ClientBase catches any exception thrown by End here and passes it to the completion step
        /// as e.Error, so it is never thrown to whoever called the Async method.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthIdTech(System.IAsyncResult result) {
            CaldeLix.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthIdTech(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// This is the completion step. InvokeAsync posts it through the SendOrPostCallback to the
        /// synchronization context captured when the Async method was called, so a caller on a UI
        /// thread gets the event on that thread.
        /// </summary>
        private void OnIssueEncryptedPreAuthIdTechCompleted(object state) {
            // With no subscriber at completion time, the result and any error are dropped without
            // notice.
            if ((this.IssueEncryptedPreAuthIdTechCompleted != null)) {
                // ClientBase always passes its own InvokeAsyncCompletedEventArgs as the state. The
                // cast lets its results, error, cancel flag and user state be copied into the
                // event args for this operation.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // The sender is this client instance, and UserState is the object given to the
                // Async overload, returned untouched so a handler can match the reply to its
                // request.
                this.IssueEncryptedPreAuthIdTechCompleted(this, new IssueEncryptedPreAuthIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// This overload starts the call with a null userState. Handlers then cannot tell
        /// overlapping calls of this operation apart by UserState and must rely on the returned
        /// status object instead.
        /// </summary>
        public void IssueEncryptedPreAuthIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// This is the event-based entry point. It returns at once, and the outcome arrives only
        /// through IssueEncryptedPreAuthIdTechCompleted. The event is read when the call completes,
        /// not when it starts, so a handler must be attached before the reply can arrive; attaching
        /// it before this call is the dependable order.
        /// </summary>
        public void IssueEncryptedPreAuthIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // The first call creates the three delegates and keeps them in fields, and later calls
            // on the same client instance reuse them. Each delegate only wraps a private method of
            // this instance, so reusing it carries no state from one call to the next.
            if ((this.onBeginIssueEncryptedPreAuthIdTechDelegate == null)) {
                this.onBeginIssueEncryptedPreAuthIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthIdTech);
            }
            if ((this.onEndIssueEncryptedPreAuthIdTechDelegate == null)) {
                this.onEndIssueEncryptedPreAuthIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedPreAuthIdTech);
            }
            if ((this.onIssueEncryptedPreAuthIdTechCompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthIdTechCompleted);
            }
            // This array order sets the index that each read in OnBeginIssueEncryptedPreAuthIdTech
            // uses: twelve slots, strName at 0 through strEntryMode at 11. userState travels apart
            // from the array and comes back in the event args.
            base.InvokeAsync(this.onBeginIssueEncryptedPreAuthIdTechDelegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedPreAuthIdTechDelegate, this.onIssueEncryptedPreAuthIdTechCompletedDelegate, userState);
        }

        /// <summary>
        /// This is the blocking form of a sixteen-argument operation. It forwards every argument
        /// unchanged to the channel and returns the service's status object. Communication failures
        /// and SOAP faults surface as exceptions from the channel, not as a status value.
        /// </summary>
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// EditorBrowsable Advanced hides the Begin/End pair from IntelliSense under default
        /// settings. Begin sends the request and returns an IAsyncResult at once, and the callback
        /// runs when the reply is ready.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Call this once with the IAsyncResult from the matching Begin call. If the reply has not
        /// arrived it blocks until it does, and an error from the call is thrown here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagensa10(result);
        }

        /// <summary>
        /// This unpacks sixteen slots. Slots 0 to 4 hold the leading fields that every operation
        /// here shares (name, site id, key, order number, amount), 5 to 7 the three encrypted
        /// tracks, 8 to 11 strKSN, strMPData, strMPStatus and strCardHolder, and 12 to 15 the
        /// trailing fields that every operation here also shares.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            // strAllowDuplicates sits at index 12 here, but at 8 in the twelve-argument operations
            // and at 9 in the thirteen-argument ones. Each OnBegin method must therefore be kept
            // in step with its own Async array and never copied from another operation.
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            string strEntryMode = ((string)(inValues[15]));
            return this.BeginIssueEncryptedPreAuthMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// End runs inside the channel's completion callback rather than on the caller's thread,
        /// which is why the Async method can return before the reply arrives.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result) {
            CaldeLix.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagensa10(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// This raises IssueEncryptedPreAuthMagensa10Completed on the captured context. Cancelled
        /// is copied through as ClientBase reports it, and this method never sets it itself.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagensa10Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagensa10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagensa10Completed(this, new IssueEncryptedPreAuthMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// This overload supplies a null userState and forwards the sixteen arguments in the same
        /// order.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Delegate caching and the InvokeAsync hand-off follow the same pattern as the other Async
        /// methods. This operation keeps its own three fields, so no two operations share a begin,
        /// end or completion delegate.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedPreAuthMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagensa10);
            }
            if ((this.onEndIssueEncryptedPreAuthMagensa10Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagensa10);
            }
            if ((this.onIssueEncryptedPreAuthMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagensa10Completed);
            }
            // The array has sixteen slots, 0 to 15. For example, strCardHolder goes into slot 11
            // and must be read back from inValues[11] in OnBeginIssueEncryptedPreAuthMagensa10.
            base.InvokeAsync(this.onBeginIssueEncryptedPreAuthMagensa10Delegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedPreAuthMagensa10Delegate, this.onIssueEncryptedPreAuthMagensa10CompletedDelegate, userState);
        }

        /// <summary>
        /// This thirteen-argument operation takes three masked track strings and strDeviceSN where
        /// the sixteen-argument ones take encrypted tracks, strKSN, strMPData, strMPStatus and
        /// strCardHolder. It keeps the shared leading and trailing fields and returns the same
        /// status type.
        /// </summary>
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// This starts the thirteen-argument request without blocking and returns an IAsyncResult;
        /// hold on to it to pass to EndIssueEncryptedPreAuthMagensa20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// This completes a call started by BeginIssueEncryptedPreAuthMagensa20. It blocks if the
        /// reply is still pending and throws any error from the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagensa20(result);
        }

        /// <summary>
        /// Slots 5 to 7 are the masked tracks and slot 8 is strDeviceSN, so strAllowDuplicates
        /// falls to index 9 and strEntryMode to index 12.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            return this.BeginIssueEncryptedPreAuthMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// The single status object is wrapped in an array because InvokeAsync's end delegate must
        /// return object[].
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result) {
            CaldeLix.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagensa20(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// The event args take e.Results as the whole array, not its element, so the event args
        /// type decides how the status object is read from it.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagensa20Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagensa20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagensa20Completed(this, new IssueEncryptedPreAuthMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// The null userState overload for the thirteen-argument operation.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// This returns without waiting. Its result, or any error, is reported only through
        /// IssueEncryptedPreAuthMagensa20Completed.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedPreAuthMagensa20Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagensa20);
            }
            if ((this.onEndIssueEncryptedPreAuthMagensa20Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagensa20);
            }
            if ((this.onIssueEncryptedPreAuthMagensa20CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagensa20Completed);
            }
            // The array has thirteen slots, 0 to 12, in the same order as the parameters;
            // strDeviceSN is at 8, matching inValues[8] in the OnBegin method.
            base.InvokeAsync(this.onBeginIssueEncryptedPreAuthMagensa20Delegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedPreAuthMagensa20Delegate, this.onIssueEncryptedPreAuthMagensa20CompletedDelegate, userState);
        }

        /// <summary>
        /// This takes the same sixteen arguments in the same order as
        /// IssueEncryptedPreAuthMagensa10 and differs only in the channel operation it calls, so a
        /// caller can switch between the two without reordering arguments.
        /// </summary>
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// This starts the request without blocking; callback and asyncState come back through the
        /// returned IAsyncResult.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// This must receive the IAsyncResult returned by BeginIssueEncryptedPreAuthMagTek10, not
        /// one from another operation.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagTek10(result);
        }

        /// <summary>
        /// The slot layout matches OnBeginIssueEncryptedPreAuthMagensa10 exactly: tracks at 5 to 7,
        /// strKSN at 8, strCardHolder at 11 and strEntryMode at 15.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            return this.BeginIssueEncryptedPreAuthMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Wraps the End result for InvokeAsync.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result) {
            CaldeLix.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagTek10(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// The check and the raise both happen on the captured context, after the reply has
        /// arrived.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagTek10Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagTek10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagTek10Completed(this, new IssueEncryptedPreAuthMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// This forwards with a null userState.
        /// </summary>
        public void IssueEncryptedPreAuthMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// This follows the same pattern of caching three delegates and calling InvokeAsync, using
        /// the MagTek10 fields.
        /// </summary>
        public void IssueEncryptedPreAuthMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedPreAuthMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagTek10);
            }
            if ((this.onEndIssueEncryptedPreAuthMagTek10Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagTek10);
            }
            if ((this.onIssueEncryptedPreAuthMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagTek10Completed);
            }
            // The array has sixteen slots, and its order must match the casts in
            // OnBeginIssueEncryptedPreAuthMagTek10.
            base.InvokeAsync(this.onBeginIssueEncryptedPreAuthMagTek10Delegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedPreAuthMagTek10Delegate, this.onIssueEncryptedPreAuthMagTek10CompletedDelegate, userState);
        }

        /// <summary>
        /// This mirrors IssueEncryptedPreAuthMagensa20: the same thirteen arguments in the same
        /// order, sent to a different channel operation.
        /// </summary>
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// This starts the thirteen-argument call without blocking.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// This finishes the call started by BeginIssueEncryptedPreAuthMagTek20 and throws any
        /// error from the exchange.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagTek20(result);
        }

        /// <summary>
        /// Same layout as OnBeginIssueEncryptedPreAuthMagensa20: masked tracks at 5 to 7,
        /// strDeviceSN at 8 and strEntryMode at 12.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthMagTek20(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            return this.BeginIssueEncryptedPreAuthMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// This returns the status object in a one-element array for InvokeAsync.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result) {
            CaldeLix.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagTek20(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// An exception from the end step arrives here only as e.Error, so handlers must check
        /// Error before reading the result.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagTek20Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagTek20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagTek20Completed(this, new IssueEncryptedPreAuthMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// This forwards with a null userState.
        /// </summary>
        public void IssueEncryptedPreAuthMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// The MagTek20 delegate fields are created on first use and reused for later calls on this
        /// instance.
        /// </summary>
        public void IssueEncryptedPreAuthMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedPreAuthMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagTek20);
            }
            if ((this.onEndIssueEncryptedPreAuthMagTek20Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagTek20);
            }
            if ((this.onIssueEncryptedPreAuthMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagTek20Completed);
            }
            // The array has thirteen slots, 0 to 12, read back in order by
            // OnBeginIssueEncryptedPreAuthMagTek20.
            base.InvokeAsync(this.onBeginIssueEncryptedPreAuthMagTek20Delegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedPreAuthMagTek20Delegate, this.onIssueEncryptedPreAuthMagTek20CompletedDelegate, userState);
        }

        /// <summary>
        /// This takes the same twelve arguments in the same order as IssueEncryptedPreAuthIdTech
        /// but calls the sale operation rather than the pre-authorization one. The result type is
        /// the same RetailTransactionStatusInfo2.
        /// </summary>
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// This starts the sale request without blocking.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// This finishes the sale call, blocking if needed, and throws any error from the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public CaldeLix.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedSaleIdTech(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleIdTech(result);
        }

        /// <summary>
        /// Same twelve-slot layout as OnBeginIssueEncryptedPreAuthIdTech: strEncTrack at 5,
        /// strDeviceSN at 6, strKSN at 7 and strEntryMode at 11.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleIdTech(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack = ((string)(inValues[5]));
            string strDeviceSN = ((string)(inValues[6]));
            string strKSN = ((string)(inValues[7]));
            string strAllowDuplicates = ((string)(inValues[8]));
            string strRegisterNum = ((string)(inValues[9]));
            string strTransactionId = ((string)(inValues[10]));
            string strEntryMode = ((string)(inValues[11]));
            return this.BeginIssueEncryptedSaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// This wraps the sale result as the single element of e.Results.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleIdTech(System.IAsyncResult result) {
            CaldeLix.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleIdTech(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// This raises IssueEncryptedSaleIdTechCompleted only when a handler is attached at
        /// completion time.
        /// </summary>
        private void OnIssueEncryptedSaleIdTechCompleted(object state) {
            if ((this.IssueEncryptedSaleIdTechCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleIdTechCompleted(this, new IssueEncryptedSaleIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// This forwards the twelve sale arguments with a null userState to the overload that takes
        /// one.
        /// </summary>
        public void IssueEncryptedSaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
    }
}
