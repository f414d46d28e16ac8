/*
 * Exposes the TXRetail31Soap service's encrypted-sale and keyed EBT operations through the WCF
 * ClientBase channel, in up to three calling styles per operation: a blocking call, a Begin/End
 * pair and an event-based Async method. The blocking and Begin/End methods forward their arguments
 * straight to base.Channel. The Async methods pack the arguments into an object array and pass it
 * to ClientBase.InvokeAsync along with three cached delegates. InvokeAsync calls the OnBegin
 * adapter, which unpacks the array by position into a Begin call, then the OnEnd adapter, which
 * wraps the typed result in a one-element array. The completion adapter then raises the
 * operation's Completed event on the SynchronizationContext captured when the call started.
 */
namespace SolveTia.ObleVio {
    using System;
    using System.Runtime.CompilerServices;
    
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        /// <summary>
        /// Starts the IdTech encrypted sale without blocking the caller, and reports the outcome
        /// through the operation's Completed event. userState comes back as UserState in the event
        /// args, so a caller with several calls in flight can tell which reply belongs to which
        /// request.
        /// </summary>
        public void IssueEncryptedSaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each delegate is built on the first Async call and kept in an instance field. Later
            // calls on the same client reuse it instead of allocating a new delegate each time.
            if ((this.onBeginIssueEncryptedSaleIdTechDelegate == null)) {
                this.onBeginIssueEncryptedSaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleIdTech);
            }
            if ((this.onEndIssueEncryptedSaleIdTechDelegate == null)) {
                this.onEndIssueEncryptedSaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleIdTech);
            }
            // InvokeAsync posts this callback through the SynchronizationContext captured when the
            // call started. On a UI thread the Completed handler therefore runs on that UI thread,
            // not on a worker thread.
            if ((this.onIssueEncryptedSaleIdTechCompletedDelegate == null)) {
                this.onIssueEncryptedSaleIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleIdTechCompleted);
            }
            // The array order is the contract with the begin delegate, which reads arguments by
            // position: strName is element 0, strAmount is 4, strEncTrack is 5 and strEntryMode is
            // 11. Errors from the call arrive as the event's Error and are not thrown here.
            base.InvokeAsync(this.onBeginIssueEncryptedSaleIdTechDelegate, new object[] {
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
        /// Blocks until the service replies, passing all sixteen strings through unchanged.
        /// ClientBase opens the channel on first use of Channel. Communication failures and SOAP
        /// faults are thrown to the caller, whereas the Async path reports them through the event.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// The Advanced browsable state hides this method from default IntelliSense listings. It
        /// returns as soon as the request is started. callback fires when the reply is ready, and
        /// asyncState is exposed as the IAsyncResult's AsyncState.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Must be given the IAsyncResult returned by BeginIssueEncryptedSaleMagensa10. If the
        /// reply has not arrived yet it blocks until it does, and any error from the call is thrown
        /// here rather than in Begin.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagensa10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagensa10(result);
        }
        
        /// <summary>
        /// Adapts InvokeAsync's untyped argument array to the typed Begin method. The sixteen
        /// indices 0 to 15 must match the order the array is built in
        /// IssueEncryptedSaleMagensa10Async, or values would land in the wrong parameters without
        /// any error.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // The three encrypted track strings occupy indices 5, 6 and 7, directly after
            // strAmount at index 4.
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            // Index 8 is strKSN in this operation, but it is strDeviceSN in the Magensa20 layout.
            // The arrays of different operations therefore cannot be swapped even where their
            // lengths look similar.
            string strKSN = ((string)(inValues[8]));
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strCardHolder = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            string strEntryMode = ((string)(inValues[15]));
            // Passing InvokeAsync's own callback and asyncState through is what lets InvokeAsync
            // learn that the call finished, so that it can run the end delegate and post
            // completion.
            return this.BeginIssueEncryptedSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Collects the typed result and wraps it in a one-element array, which InvokeAsync hands
        /// on as the completed args' Results. If EndIssueEncryptedSaleMagensa10 throws, InvokeAsync
        /// records the exception as Error instead of letting it escape.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagensa10(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagensa10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs on the captured SynchronizationContext once the call ends. If nobody has subscribed
        /// to IssueEncryptedSaleMagensa10Completed, the result and any error are dropped without
        /// notice.
        /// </summary>
        private void OnIssueEncryptedSaleMagensa10Completed(object state) {
            if ((this.IssueEncryptedSaleMagensa10Completed != null)) {
                // InvokeAsync posts its InvokeAsyncCompletedEventArgs as the callback state, so
                // this cast recovers the untyped Results, Error, Cancelled flag and UserState.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Rewraps the generic completion data into the operation-specific args type and
                // raises the event with this client as sender.
                this.IssueEncryptedSaleMagensa10Completed(this, new IssueEncryptedSaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload that supplies a null userState. Handlers then receive a null
        /// UserState and cannot tell concurrent calls of this operation apart by it.
        /// </summary>
        public void IssueEncryptedSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Same lazy delegate setup and dispatch as the other Async methods, but with the
        /// sixteen-argument Magensa10 layout.
        /// </summary>
        public void IssueEncryptedSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedSaleMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedSaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleMagensa10);
            }
            if ((this.onEndIssueEncryptedSaleMagensa10Delegate == null)) {
                this.onEndIssueEncryptedSaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleMagensa10);
            }
            if ((this.onIssueEncryptedSaleMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedSaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleMagensa10Completed);
            }
            // The element order here must mirror the indices read in
            // OnBeginIssueEncryptedSaleMagensa10, for example strMPData at 9, strMPStatus at 10
            // and strCardHolder at 11.
            base.InvokeAsync(this.onBeginIssueEncryptedSaleMagensa10Delegate, new object[] {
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
        /// Blocking variant that takes masked track strings and strDeviceSN in place of encrypted
        /// tracks, strKSN, strMPData, strMPStatus and strCardHolder, giving thirteen arguments in
        /// all. It returns the same RetailTransactionStatusInfo2 type as the Magensa10 call.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Starts the Magensa20 request and returns at once. The matching
        /// EndIssueEncryptedSaleMagensa20 must be called with the returned IAsyncResult to obtain
        /// the result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Completes a call started by BeginIssueEncryptedSaleMagensa20, blocking if the reply is
        /// still pending and rethrowing any failure from the channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagensa20(result);
        }
        
        /// <summary>
        /// Unpacks the thirteen-element array built in IssueEncryptedSaleMagensa20Async. Indices
        /// run from 0 (strName) to 12 (strEntryMode).
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // The masked tracks sit at indices 5 to 7, the same slots the Magensa10 layout uses
            // for its encrypted tracks.
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            string strDeviceSN = ((string)(inValues[8]));
            // Because there are fewer card fields than in the Magensa10 layout, strAllowDuplicates
            // moves from index 12 there to index 9 here.
            string strAllowDuplicates = ((string)(inValues[9]));
            string strRegisterNum = ((string)(inValues[10]));
            string strTransactionId = ((string)(inValues[11]));
            string strEntryMode = ((string)(inValues[12]));
            return this.BeginIssueEncryptedSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// The single typed result becomes Results[0] for the completion callback. Any exception
        /// thrown by the End call is reported as Error.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagensa20(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedSaleMagensa20Completed only when a handler is attached. Otherwise
        /// the completion, including any error, is discarded.
        /// </summary>
        private void OnIssueEncryptedSaleMagensa20Completed(object state) {
            if ((this.IssueEncryptedSaleMagensa20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagensa20Completed(this, new IssueEncryptedSaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Delegates to the userState overload with null, so UserState in the completion args is
        /// null.
        /// </summary>
        public void IssueEncryptedSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Builds the three delegates on first use and then starts the call. The method returns
        /// before the service replies.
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
            // Packs the thirteen arguments in the order OnBeginIssueEncryptedSaleMagensa20 reads
            // them. Adding or reordering an element here requires the same change there.
            base.InvokeAsync(this.onBeginIssueEncryptedSaleMagensa20Delegate, new object[] {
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
        /// Takes the same sixteen parameters, in the same order, as IssueEncryptedSaleMagensa10,
        /// but sends them to the channel's IssueEncryptedSaleMagTek10 operation. Picking the wrong
        /// method therefore compiles cleanly yet calls a different service operation.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Begin half of the MagTek10 call. callback is invoked when the reply arrives, and
        /// asyncState is carried through to the IAsyncResult.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes a BeginIssueEncryptedSaleMagTek10 call and returns its
        /// RetailTransactionStatusInfo2, rethrowing any error from the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagTek10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagTek10(result);
        }
        
        /// <summary>
        /// Reads the sixteen positional arguments in the same layout as the Magensa10 adapter, with
        /// strKSN at 8 and strEntryMode at 15.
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
            // strCardHolder at index 11 sits between the MP status and the duplicate flag. A null
            // in the array passes through the cast as a null string.
            string strCardHolder = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            string strEntryMode = ((string)(inValues[15]));
            // Forwarding InvokeAsync's callback keeps the end delegate and completion posting tied
            // to this particular request.
            return this.BeginIssueEncryptedSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the typed result in a one-element array for InvokeAsync.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagTek10(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagTek10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Delivers the completion on the captured context and only when
        /// IssueEncryptedSaleMagTek10Completed has subscribers.
        /// </summary>
        private void OnIssueEncryptedSaleMagTek10Completed(object state) {
            if ((this.IssueEncryptedSaleMagTek10Completed != null)) {
                // Recovers the generic completion data posted by InvokeAsync.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagTek10Completed(this, new IssueEncryptedSaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Starts the call with a null userState.
        /// </summary>
        public void IssueEncryptedSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Event-based MagTek10 call. The lazily created delegates route completion back to
        /// OnIssueEncryptedSaleMagTek10Completed.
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
            // The element order must stay aligned with the indices read in
            // OnBeginIssueEncryptedSaleMagTek10.
            base.InvokeAsync(this.onBeginIssueEncryptedSaleMagTek10Delegate, new object[] {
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
        /// Same thirteen-parameter masked-track layout as IssueEncryptedSaleMagensa20, sent to the
        /// channel's IssueEncryptedSaleMagTek20 operation and blocking until the reply.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Begin half of the MagTek20 call, hidden from default IntelliSense by the Advanced
        /// browsable state.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the MagTek20 call started by the matching Begin, and throws any error the call
        /// produced.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagTek20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagTek20(result);
        }
        
        /// <summary>
        /// Unpacks indices 0 to 12 as built in IssueEncryptedSaleMagTek20Async, with strDeviceSN at
        /// index 8.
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
            // Hands the unpacked values and InvokeAsync's callback to the typed Begin method.
            return this.BeginIssueEncryptedSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Supplies the single-element Results array that the completion args carry.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagTek20(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagTek20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedSaleMagTek20Completed when subscribed. Without a subscriber the
        /// outcome is lost.
        /// </summary>
        private void OnIssueEncryptedSaleMagTek20Completed(object state) {
            if ((this.IssueEncryptedSaleMagTek20Completed != null)) {
                // The posted state is InvokeAsync's completed-args object.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagTek20Completed(this, new IssueEncryptedSaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null userState overload.
        /// </summary>
        public void IssueEncryptedSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Event-based MagTek20 call, with the same caching of delegates as the other operations.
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
            // The thirteen elements must keep the order expected by
            // OnBeginIssueEncryptedSaleMagTek20.
            base.InvokeAsync(this.onBeginIssueEncryptedSaleMagTek20Delegate, new object[] {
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
        /// Keyed balance request. It takes no amount, and its nine parameters carry strPAN,
        /// strExpDate, strPINBlock, strKeySerialNumber and strBasisType. The result type is
        /// RetailEBTStatusInfo1 rather than the RetailTransactionStatusInfo2 used by the sale
        /// calls.
        /// </summary>
        public RetailEBTStatusInfo1 IssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            return base.Channel.IssueKeyedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType);
        }
        
        /// <summary>
        /// Begin half of the balance check, returning as soon as the request is dispatched.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the RetailEBTStatusInfo1 for a call started by BeginIssueKeyedEBTBalanceCheck,
        /// blocking until the reply is available.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailEBTStatusInfo1 EndIssueKeyedEBTBalanceCheck(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTBalanceCheck(result);
        }
        
        /// <summary>
        /// Unpacks the nine-element array. strPAN is at index 4 here because this operation has no
        /// strAmount, whereas the cash benefit sale keeps strAmount at 4 and moves strPAN to 5.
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
            // Passes the unpacked arguments on unchanged, together with InvokeAsync's callback and
            // state.
            return this.BeginIssueKeyedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType, callback, asyncState);
        }
        
        /// <summary>
        /// The one-element array carries a RetailEBTStatusInfo1. The completed-args type for this
        /// operation therefore has to read that type, not the sale result type.
        /// </summary>
        private object[] OnEndIssueKeyedEBTBalanceCheck(System.IAsyncResult result) {
            RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTBalanceCheck(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Fires IssueKeyedEBTBalanceCheckCompleted on the captured context if handlers are
        /// attached.
        /// </summary>
        private void OnIssueKeyedEBTBalanceCheckCompleted(object state) {
            if ((this.IssueKeyedEBTBalanceCheckCompleted != null)) {
                // Gets Results, Error, Cancelled and UserState from the state posted by
                // InvokeAsync.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTBalanceCheckCompleted(this, new IssueKeyedEBTBalanceCheckCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Starts the balance check with a null userState.
        /// </summary>
        public void IssueKeyedEBTBalanceCheckAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            this.IssueKeyedEBTBalanceCheckAsync(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType, null);
        }
        
        /// <summary>
        /// Lazily binds the three delegates and then dispatches through InvokeAsync without waiting
        /// for the reply.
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
            // The order from strName (0) to strBasisType (8) must match the indices read in
            // OnBeginIssueKeyedEBTBalanceCheck.
            base.InvokeAsync(this.onBeginIssueKeyedEBTBalanceCheckDelegate, new object[] {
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
        /// Keyed sale that sends thirteen strings, including an amount, card and PIN data,
        /// strSurchargeDetail and strCashbackInfo, and returns a RetailEBTStatusInfo1. Channel
        /// errors are thrown to the caller.
        /// </summary>
        public RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            return base.Channel.IssueKeyedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates);
        }
        
        /// <summary>
        /// Begin half of the cash benefit sale. The caller must keep the returned IAsyncResult to
        /// pass to EndIssueKeyedEBTCashBenefitSale.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the cash benefit sale, rethrowing any failure from the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailEBTStatusInfo1 EndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTCashBenefitSale(result);
        }
        
        /// <summary>
        /// Positional adapter for the thirteen cash benefit sale arguments, from strName at 0 to
        /// strAllowDuplicates at 12.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedEBTCashBenefitSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // strPAN follows strAmount, so it sits at index 5 here, one slot later than in the
            // balance check.
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strPINBlock = ((string)(inValues[7]));
            string strKeySerialNumber = ((string)(inValues[8]));
            string strCardHolder = ((string)(inValues[9]));
            // The surcharge and cashback details occupy indices 10 and 11, just before the
            // duplicate flag.
            string strSurchargeDetail = ((string)(inValues[10]));
            string strCashbackInfo = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            // Hands everything, including InvokeAsync's callback and asyncState, to the typed
            // Begin method so the asynchronous pipeline can complete.
            return this.BeginIssueKeyedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, callback, asyncState);
        }
    }
}
