/*
 * A partial WCF SOAP client that sends retail card operations (swiped pre-auth, swiped sale and
 * void) to the service behind its channel. Each operation can be called three ways: a blocking
 * string-parameter method, a Begin/End pair, or an event-based Async method. The typed methods
 * copy their strings into a request body, call the explicit interface member, and that member
 * forwards the request to base.Channel. The Async path packs its arguments into an object array
 * for ClientBase.InvokeAsync, which calls the matching OnBegin, OnEnd and On...Completed callbacks
 * in that order. Those callbacks are cached in per-instance delegate fields that are created on
 * first use.
 */
namespace CaldeLix.MWStaging {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>, CaldeLix.MWStaging.TXRetail31Soap {

        /// <summary>
        /// Starts a swiped pre-auth and returns at once. The outcome arrives only through the
        /// completion callback, and userState comes back there unchanged so the caller can match
        /// responses to calls.
        /// </summary>
        public void IssueSwipedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each of the three delegates is built once per client and reused by later calls, so
            // repeated Async calls allocate no new delegates.
            if ((this.onBeginIssueSwipedPreAuthDelegate == null)) {
                this.onBeginIssueSwipedPreAuthDelegate = new System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueSwipedPreAuth);
            }
            if ((this.onEndIssueSwipedPreAuthDelegate == null)) {
                this.onEndIssueSwipedPreAuthDelegate = new System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueSwipedPreAuth);
            }
            if ((this.onIssueSwipedPreAuthCompletedDelegate == null)) {
                this.onIssueSwipedPreAuthCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedPreAuthCompleted);
            }
            // InvokeAsync hands this array to the begin delegate, so the order of its elements
            // must match the positions that delegate reads back.
            this.InvokeAsync(this.onBeginIssueSwipedPreAuthDelegate, new object[] {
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
        /// Explicit interface members like this one can be called only through a TXRetail31Soap
        /// reference. It sends the wrapped request message through the channel unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CaldeLix.MWStaging.IssueSwipedSaleResponse TXRetail31Soap.IssueSwipedSale(CaldeLix.MWStaging.IssueSwipedSaleRequest request) {
            return base.Channel.IssueSwipedSale(request);
        }
        
        /// <summary>
        /// A blocking call that waits for the service to reply. Faults and communication exceptions
        /// from the channel reach the caller directly.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueSwipedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Each argument goes into the request body under the same name. None is checked or
            // converted here, so a null or empty string is sent as given.
            CaldeLix.MWStaging.IssueSwipedSaleRequest inValue = new CaldeLix.MWStaging.IssueSwipedSaleRequest();
            inValue.Body = new CaldeLix.MWStaging.IssueSwipedSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The cast is required because the message-based IssueSwipedSale is an explicit
            // interface member and cannot be called through the class type.
            CaldeLix.MWStaging.IssueSwipedSaleResponse retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).IssueSwipedSale(inValue);
            // Only the result element in the response body is returned. The outer response object
            // is discarded.
            return retVal.Body.IssueSwipedSaleResult;
        }
        
        /// <summary>
        /// Passes the caller's callback and asyncState to the channel as given, so the callback
        /// receives the channel's own IAsyncResult.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult CaldeLix.MWStaging.TXRetail31Soap.BeginIssueSwipedSale(CaldeLix.MWStaging.IssueSwipedSaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedSale(request, callback, asyncState);
        }
        
        /// <summary>
        /// Returns as soon as the request is started. The returned IAsyncResult must later be
        /// passed to EndIssueSwipedSale to get the result or any exception.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            CaldeLix.MWStaging.IssueSwipedSaleRequest inValue = new CaldeLix.MWStaging.IssueSwipedSaleRequest();
            inValue.Body = new CaldeLix.MWStaging.IssueSwipedSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The cast routes the call to the explicit message-based Begin member, which starts
            // the channel operation.
            return ((CaldeLix.MWStaging.TXRetail31Soap)(this)).BeginIssueSwipedSale(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CaldeLix.MWStaging.IssueSwipedSaleResponse CaldeLix.MWStaging.TXRetail31Soap.EndIssueSwipedSale(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedSale(result);
        }
        
        /// <summary>
        /// Under the Begin/End pattern, calling this before the operation finishes blocks until it
        /// finishes. A failure from the call is raised here, not in Begin.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueSwipedSale(System.IAsyncResult result) {
            CaldeLix.MWStaging.IssueSwipedSaleResponse retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).EndIssueSwipedSale(result);
            return retVal.Body.IssueSwipedSaleResult;
        }
        
        /// <summary>
        /// InvokeAsync calls this to start the event-based call. Each index corresponds to the
        /// array built in IssueSwipedSaleAsync; for example, inValues[4] is strAmount because
        /// strAmount is the fifth element packed there.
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
        /// InvokeAsync calls this when the Begin call completes. It wraps the result in a
        /// one-element array, which ClientBase passes on as e.Results.
        /// </summary>
        private object[] OnEndIssueSwipedSale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueSwipedSale(result);
            // IssueSwipedSaleCompletedEventArgs receives this array through e.Results, so the
            // result must stay at index 0.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// ClientBase.InvokeAsync posts this through the SendOrPostCallback on completion. Its
        /// state is the InvokeAsyncCompletedEventArgs that carries results, error, cancellation and
        /// userState.
        /// </summary>
        private void OnIssueSwipedSaleCompleted(object state) {
            // With no handler attached, the completion, including any error, is dropped without
            // notice.
            if ((this.IssueSwipedSaleCompleted != null)) {
                // An error from the End step arrives in e.Error instead of being thrown, so
                // handlers must check it before reading the result.
                System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedSaleCompleted(this, new CaldeLix.MWStaging.IssueSwipedSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }

        /// <summary>
        /// Passes a null userState, so a handler cannot use userState to tell concurrent calls made
        /// through this overload apart.
        /// </summary>
        public void IssueSwipedSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueSwipedSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Returns void. The only way to see the result or failure is the IssueSwipedSaleCompleted
        /// event.
        /// </summary>
        public void IssueSwipedSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Lazy creation: the first Async call creates the delegate, and later calls on this
            // client reuse it.
            if ((this.onBeginIssueSwipedSaleDelegate == null)) {
                this.onBeginIssueSwipedSaleDelegate = new System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueSwipedSale);
            }
            if ((this.onEndIssueSwipedSaleDelegate == null)) {
                this.onEndIssueSwipedSaleDelegate = new System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueSwipedSale);
            }
            if ((this.onIssueSwipedSaleCompletedDelegate == null)) {
                this.onIssueSwipedSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedSaleCompleted);
            }
            // The ten strings must keep this order, because OnBeginIssueSwipedSale reads them back
            // by indices 0 to 9.
            this.InvokeAsync(this.onBeginIssueSwipedSaleDelegate, new object[] {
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
        /// Forwards the void request message to the channel unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CaldeLix.MWStaging.IssueVoidResponse TXRetail31Soap.IssueVoid(CaldeLix.MWStaging.IssueVoidRequest request) {
            return base.Channel.IssueVoid(request);
        }
        
        /// <summary>
        /// A blocking void call that takes six strings. strOriginalReferenceID is copied into the
        /// request body as given, with no check.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId) {
            CaldeLix.MWStaging.IssueVoidRequest inValue = new CaldeLix.MWStaging.IssueVoidRequest();
            inValue.Body = new CaldeLix.MWStaging.IssueVoidRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // The cast selects the explicit message-based IssueVoid member; the public string
            // overload has no message-based form.
            CaldeLix.MWStaging.IssueVoidResponse retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).IssueVoid(inValue);
            return retVal.Body.IssueVoidResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult CaldeLix.MWStaging.TXRetail31Soap.BeginIssueVoid(CaldeLix.MWStaging.IssueVoidRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueVoid(request, callback, asyncState);
        }
        
        /// <summary>
        /// Starts the void without waiting. The IAsyncResult must be passed to EndIssueVoid to get
        /// the result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            CaldeLix.MWStaging.IssueVoidRequest inValue = new CaldeLix.MWStaging.IssueVoidRequest();
            inValue.Body = new CaldeLix.MWStaging.IssueVoidRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            return ((CaldeLix.MWStaging.TXRetail31Soap)(this)).BeginIssueVoid(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the channel call that BeginIssueVoid started and returns the whole response
        /// message.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CaldeLix.MWStaging.IssueVoidResponse CaldeLix.MWStaging.TXRetail31Soap.EndIssueVoid(System.IAsyncResult result) {
            return base.Channel.EndIssueVoid(result);
        }
        
        /// <summary>
        /// Unwraps IssueVoidResult from the response body. It uses the same result type as a sale,
        /// so callers read both the same way.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueVoid(System.IAsyncResult result) {
            CaldeLix.MWStaging.IssueVoidResponse retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).EndIssueVoid(result);
            return retVal.Body.IssueVoidResult;
        }

        /// <summary>
        /// Reads back the six values that IssueVoidAsync packed. For example, inValues[3] is
        /// strOriginalReferenceID because it is the fourth element there.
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
        /// The single-element array becomes e.Results for IssueVoidCompletedEventArgs.
        /// </summary>
        private object[] OnEndIssueVoid(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueVoid(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueVoidCompleted with the results, error, cancellation flag and userState that
        /// ClientBase collected. Nothing happens when no handler is attached.
        /// </summary>
        private void OnIssueVoidCompleted(object state) {
            if ((this.IssueVoidCompleted != null)) {
                System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueVoidCompleted(this, new CaldeLix.MWStaging.IssueVoidCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload that supplies a null userState.
        /// </summary>
        public void IssueVoidAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId) {
            this.IssueVoidAsync(strName, strSiteId, strKey, strOriginalReferenceID, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Starts a void through ClientBase.InvokeAsync. The result is delivered only through
        /// IssueVoidCompleted.
        /// </summary>
        public void IssueVoidAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssueVoidDelegate == null)) {
                this.onBeginIssueVoidDelegate = new System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueVoid);
            }
            if ((this.onEndIssueVoidDelegate == null)) {
                this.onEndIssueVoidDelegate = new System.ServiceModel.ClientBase<CaldeLix.MWStaging.TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueVoid);
            }
            if ((this.onIssueVoidCompletedDelegate == null)) {
                this.onIssueVoidCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueVoidCompleted);
            }
            // The array order here defines the indices that OnBeginIssueVoid reads, so changing
            // one requires changing the other.
            this.InvokeAsync(this.onBeginIssueVoidDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOriginalReferenceID,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssueVoidDelegate, this.onIssueVoidCompletedDelegate, userState);
        }
    }
}
