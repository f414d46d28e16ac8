/*
 * Exposes a SOAP service's encrypted pre-authorization and sale operations to callers in three
 * styles: a blocking call, a Begin/End pair, and an event-based XxxAsync call that reports through
 * a Completed event. Every blocking and Begin/End method here passes its arguments unchanged to
 * base.Channel, the proxy that ClientBase builds for TXRetail31Soap, and returns what the channel
 * returns. The event-based path packs the arguments into an object array in parameter order and
 * hands it to ClientBase.InvokeAsync along with three delegates. InvokeAsync then runs them in
 * order: the OnBegin adapter unpacks the array and calls the Begin method, the OnEnd adapter calls
 * the End method and wraps the RetailTransactionStatusInfo2 in a one-element array, and the
 * On...Completed method raises the typed event. The cached delegate fields and the Completed
 * events are state shared by every call made on one client instance.
 */
namespace SolveTia.ObleVio {
    using System;
    using System.ComponentModel;

    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {

        /// <summary>
        /// Runs as InvokeAsync's Begin step for the IdTech pre-auth. It receives the array built by
        /// IssueEncryptedPreAuthIdTechAsync and must read it back in the same positions, 0 through
        /// 11, that the packer used.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthIdTech(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Each cast accepts null, so a null argument passes through as null, while a
            // non-string element would throw InvalidCastException. Positions are fixed: index 4 is
            // strAmount and index 11 is strEntryMode, so reordering only this list or only the
            // packing array would shift later values into the wrong parameters.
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
            // callback and asyncState come from InvokeAsync, not from the caller. Passing them on
            // lets the channel signal InvokeAsync when the reply arrives, and InvokeAsync then
            // runs OnEndIssueEncryptedPreAuthIdTech.
            return this.BeginIssueEncryptedPreAuthIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// InvokeAsync runs this once the Begin call completes. EndIssueEncryptedPreAuthIdTech
        /// collects the reply or throws the fault, and InvokeAsync reports a thrown fault to the
        /// event as Error instead of letting it escape.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthIdTech(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthIdTech(result);
            // InvokeAsync carries results as object[], so the reply is wrapped in a single slot.
            // It reaches the Completed handler as e.Results, with the RetailTransactionStatusInfo2
            // at index 0.
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// InvokeAsync posts this through the synchronization context captured when the call
        /// started, so in a UI application the handlers run on the thread that began the call.
        /// state is the InvokeAsyncCompletedEventArgs that InvokeAsync builds.
        /// </summary>
        private void OnIssueEncryptedPreAuthIdTechCompleted(object state) {
            // With no subscriber, the reply or error is discarded here and nothing is raised.
            if ((this.IssueEncryptedPreAuthIdTechCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                // Results, Error, Cancelled and UserState are copied unchanged into the
                // operation-specific args, so a handler sees the same userState it passed to
                // IssueEncryptedPreAuthIdTechAsync.
                this.IssueEncryptedPreAuthIdTechCompleted(this, new IssueEncryptedPreAuthIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Convenience overload that forwards with a null userState, so handlers of overlapping
        /// calls cannot tell them apart by UserState.
        /// </summary>
        public void IssueEncryptedPreAuthIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Starts the event-based call and returns at once. The outcome, whether a reply or an
        /// error, arrives only through IssueEncryptedPreAuthIdTechCompleted.
        /// </summary>
        public void IssueEncryptedPreAuthIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // The first call on this client creates each adapter delegate, and every later call
            // reuses it. The three checks are independent, so each field is filled only when it is
            // still null.
            if ((this.onBeginIssueEncryptedPreAuthIdTechDelegate == null)) {
                this.onBeginIssueEncryptedPreAuthIdTechDelegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthIdTech);
            }
            // The End adapter turns the channel's typed reply into the object[] shape that
            // InvokeAsync expects.
            if ((this.onEndIssueEncryptedPreAuthIdTechDelegate == null)) {
                this.onEndIssueEncryptedPreAuthIdTechDelegate = new EndOperationDelegate(this.OnEndIssueEncryptedPreAuthIdTech);
            }
            // A SendOrPostCallback is required because InvokeAsync posts completion through the
            // synchronization context rather than calling it directly.
            if ((this.onIssueEncryptedPreAuthIdTechCompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthIdTechCompleted);
            }
            // The element order here is the contract with OnBeginIssueEncryptedPreAuthIdTech: 12
            // values, from strName at 0 to strEntryMode at 11. A new parameter must take the same
            // index in both places.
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
        /// Blocking Magensa10 pre-auth. It sends 16 strings over the channel and waits for the
        /// RetailTransactionStatusInfo2 reply, and transport or SOAP faults surface as exceptions
        /// from the channel call.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// Begin half of the Magensa10 pair. The attribute hides it from default IntelliSense
        /// listings, and it is also what OnBeginIssueEncryptedPreAuthMagensa10 calls on the
        /// event-based path.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Takes the IAsyncResult returned by BeginIssueEncryptedPreAuthMagensa10. Under the usual
        /// Begin/End pattern it waits for the reply if the call has not finished yet.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagensa10(result);
        }

        /// <summary>
        /// Unpacks 16 values. Compared with the IdTech layout, the three encrypted tracks plus
        /// strKSN, strMPData, strMPStatus and strCardHolder push strAllowDuplicates to index 12 and
        /// strEntryMode to 15.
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
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            string strEntryMode = ((string)(inValues[15]));
            // Forwards InvokeAsync's own callback and state so that completion flows back into
            // InvokeAsync and on to OnEndIssueEncryptedPreAuthMagensa10.
            return this.BeginIssueEncryptedPreAuthMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Wraps the result in one slot, like the other End adapters. An exception from
        /// EndIssueEncryptedPreAuthMagensa10 becomes e.Error for the Magensa10 Completed event.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagensa10(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Runs on the captured context. If IssueEncryptedPreAuthMagensa10Completed has no
        /// handlers, it does nothing.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagensa10Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagensa10Completed != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagensa10Completed(this, new IssueEncryptedPreAuthMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Convenience overload that forwards with a null userState.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Creates the Magensa10 adapter delegates on first use and queues the call, returning
        /// before any network work completes.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedPreAuthMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagensa10Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagensa10);
            }
            if ((this.onEndIssueEncryptedPreAuthMagensa10Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagensa10Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagensa10);
            }
            if ((this.onIssueEncryptedPreAuthMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagensa10Completed);
            }
            // 16 elements in parameter order, matched index by index in
            // OnBeginIssueEncryptedPreAuthMagensa10. For example, strKSN is at 8 and strCardHolder
            // at 11 in both.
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
        /// Magensa20 pre-auth takes masked tracks instead of encrypted ones, and a device serial
        /// number instead of a KSN, for 13 strings in all. It blocks until the channel returns.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// Begin for Magensa20, which is also the target of OnBeginIssueEncryptedPreAuthMagensa20.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Must receive the IAsyncResult from BeginIssueEncryptedPreAuthMagensa20, not from another
        /// operation's Begin.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagensa20(result);
        }

        /// <summary>
        /// Reads 13 values: strMaskTrack1 to strMaskTrack3 at 5 to 7, strDeviceSN at 8, and
        /// strEntryMode at 12.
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
            // Index 12 is the last slot of the 13-element array that
            // IssueEncryptedPreAuthMagensa20Async builds.
            string strEntryMode = ((string)(inValues[12]));
            return this.BeginIssueEncryptedPreAuthMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// End adapter for Magensa20. Its single-slot array becomes e.Results for
        /// IssueEncryptedPreAuthMagensa20Completed.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagensa20(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Raises the Magensa20 event only when it has a handler, copying the four InvokeAsync
        /// values unchanged.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagensa20Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagensa20Completed != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagensa20Completed(this, new IssueEncryptedPreAuthMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Convenience overload that forwards with a null userState.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Prepares the Magensa20 adapter delegates on first use, then starts the call without
        /// blocking.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedPreAuthMagensa20Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagensa20Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagensa20);
            }
            if ((this.onEndIssueEncryptedPreAuthMagensa20Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagensa20Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagensa20);
            }
            if ((this.onIssueEncryptedPreAuthMagensa20CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagensa20Completed);
            }
            // 13 elements that must stay in step with the reads in
            // OnBeginIssueEncryptedPreAuthMagensa20, for example strDeviceSN at 8 and
            // strAllowDuplicates at 9.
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
        /// MagTek10 pre-auth has the same 16-parameter layout as Magensa10 but calls its own
        /// channel operation, so it is easy to swap the two by mistake.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// Begin for MagTek10, which is also what OnBeginIssueEncryptedPreAuthMagTek10 calls.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Completes the MagTek10 call when given the IAsyncResult from
        /// BeginIssueEncryptedPreAuthMagTek10.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagTek10(result);
        }

        /// <summary>
        /// Same index layout as Magensa10: encrypted tracks at 5 to 7, strKSN at 8, strMPData and
        /// strMPStatus at 9 and 10, and strEntryMode at 15.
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
        /// End adapter for MagTek10. A fault thrown here reaches the event as Error.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagTek10(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Raises the MagTek10 event only when at least one handler is attached.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagTek10Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagTek10Completed != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagTek10Completed(this, new IssueEncryptedPreAuthMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Convenience overload that forwards with a null userState.
        /// </summary>
        public void IssueEncryptedPreAuthMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Event-based entry point for MagTek10. It returns immediately and reports through
        /// IssueEncryptedPreAuthMagTek10Completed.
        /// </summary>
        public void IssueEncryptedPreAuthMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedPreAuthMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagTek10Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagTek10);
            }
            if ((this.onEndIssueEncryptedPreAuthMagTek10Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagTek10Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagTek10);
            }
            if ((this.onIssueEncryptedPreAuthMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagTek10Completed);
            }
            // 16 elements in the order read back by OnBeginIssueEncryptedPreAuthMagTek10.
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
        /// MagTek20 pre-auth has the same 13-parameter masked-track layout as Magensa20 and routes
        /// to its own channel operation.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// Begin for MagTek20, which is also what OnBeginIssueEncryptedPreAuthMagTek20 calls.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Completes the MagTek20 call from the IAsyncResult of its own Begin.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagTek20(result);
        }

        /// <summary>
        /// Reads 13 values in the Magensa20 layout, with strDeviceSN at 8 and strEntryMode at 12.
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
        /// End adapter for MagTek20, with one slot holding the RetailTransactionStatusInfo2.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagTek20(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Raises the MagTek20 event only when it has a handler, copying the InvokeAsync values
        /// unchanged.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagTek20Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagTek20Completed != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagTek20Completed(this, new IssueEncryptedPreAuthMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Convenience overload that forwards with a null userState.
        /// </summary>
        public void IssueEncryptedPreAuthMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Creates the MagTek20 adapter delegates on first use, then queues the call.
        /// </summary>
        public void IssueEncryptedPreAuthMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedPreAuthMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagTek20Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagTek20);
            }
            if ((this.onEndIssueEncryptedPreAuthMagTek20Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagTek20Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagTek20);
            }
            if ((this.onIssueEncryptedPreAuthMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagTek20Completed);
            }
            // 13 elements, indexed to match OnBeginIssueEncryptedPreAuthMagTek20.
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
        /// The IdTech sale takes exactly the same 12 parameters as the IdTech pre-auth but calls
        /// the sale operation. Because the signatures match, swapping the two would still compile.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedSaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }

        /// <summary>
        /// Begin for the IdTech sale, which is also what OnBeginIssueEncryptedSaleIdTech calls.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedSaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }

        /// <summary>
        /// Completes the IdTech sale when given the IAsyncResult from
        /// BeginIssueEncryptedSaleIdTech.
        /// </summary>
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedSaleIdTech(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleIdTech(result);
        }

        /// <summary>
        /// Reads 12 values in the IdTech layout: strEncTrack at 5, strDeviceSN at 6, strKSN at 7,
        /// and strEntryMode at 11.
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
        /// End adapter for the IdTech sale. Its single-slot array becomes e.Results for
        /// IssueEncryptedSaleIdTechCompleted.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleIdTech(System.IAsyncResult result) {
            RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleIdTech(result);
            return new object[] {
                    retVal};
        }

        /// <summary>
        /// Raises the sale event only when it has a handler, carrying the caller's UserState
        /// through.
        /// </summary>
        private void OnIssueEncryptedSaleIdTechCompleted(object state) {
            if ((this.IssueEncryptedSaleIdTechCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleIdTechCompleted(this, new IssueEncryptedSaleIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Convenience overload that forwards to the userState overload with null, so completions
        /// of overlapping sale calls carry no distinguishing UserState.
        /// </summary>
        public void IssueEncryptedSaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
    }
}
