/*
 * Wraps a remote SOAP retail service behind typed C# calls for pre-auth voids, refunds by
 * reference, repeat sales and swiped EBT balance checks and cash benefit sales. Each operation has
 * up to three entry styles: a blocking call, a Begin/End pair, and an event-based Async call. All
 * of them reach the same explicit interface members, which forward to the WCF channel. The
 * blocking and Begin styles pack loose string arguments into a request object with a Body, and the
 * result is read back from the response Body. The Async style stores its arguments in an object
 * array, lets ClientBase.InvokeAsync run Begin and End, and raises a Completed event with the
 * result.
 */
namespace CaldeLix.MWStaging {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        /// <summary>
        /// Begin adapter handed to InvokeAsync for the pre-auth void; it rebuilds the typed
        /// argument list from the positional array that IssuePreAuthVoidAsync packed.
        /// </summary>
        private System.IAsyncResult OnBeginIssuePreAuthVoid(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Indexes 0 to 6 must match, one for one, the order of the array built in
            // IssuePreAuthVoidAsync; if the two orders drift apart, values land in the wrong
            // request fields without any error. An element that is not a string throws
            // InvalidCastException here, while a null element passes through as a null string.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOriginalReferenceID = ((string)(inValues[3]));
            string strOriginalAmount = ((string)(inValues[4]));
            string strRegisterNum = ((string)(inValues[5]));
            string strTransactionId = ((string)(inValues[6]));
            // The callback and asyncState come from InvokeAsync and are passed on untouched, so
            // the framework can later call the End adapter with the matching IAsyncResult.
            return this.BeginIssuePreAuthVoid(strName, strSiteId, strKey, strOriginalReferenceID, strOriginalAmount, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// End adapter for InvokeAsync: it finishes the call and wraps the single typed result in
        /// an object array, which becomes the Results of the completion arguments.
        /// </summary>
        private object[] OnEndIssuePreAuthVoid(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssuePreAuthVoid(result);
            // A one-element array is used because InvokeAsync carries results as object[]; the
            // event-args class receives this array as its Results.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion callback that InvokeAsync posts back, through the synchronization context it
        /// captured, once the call ends or fails.
        /// </summary>
        private void OnIssuePreAuthVoidCompleted(object state) {
            // When nobody has subscribed to IssuePreAuthVoidCompleted, the outcome, including any
            // error, is dropped without notice.
            if ((this.IssuePreAuthVoidCompleted != null)) {
                // The state object is the framework's InvokeAsyncCompletedEventArgs; the cast
                // depends on InvokeAsync always passing that type to this callback.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Results, Error, Cancelled and UserState are copied into the operation-specific
                // args, so a subscriber can tell a failure apart from a success and match the
                // reply to its userState.
                this.IssuePreAuthVoidCompleted(this, new IssuePreAuthVoidCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Shorter overload that starts the void with a null userState, so handlers can't tell one
        /// of these calls from another by state.
        /// </summary>
        public void IssuePreAuthVoidAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId) {
            this.IssuePreAuthVoidAsync(strName, strSiteId, strKey, strOriginalReferenceID, strOriginalAmount, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Event-based entry point that returns at once; the outcome arrives later only through the
        /// IssuePreAuthVoidCompleted event.
        /// </summary>
        public void IssuePreAuthVoidAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId, object userState) {
            // The three delegates are created on the first call and kept in fields, so later calls
            // reuse the same instances and don't allocate new ones.
            if ((this.onBeginIssuePreAuthVoidDelegate == null)) {
                this.onBeginIssuePreAuthVoidDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssuePreAuthVoid);
            }
            if ((this.onEndIssuePreAuthVoidDelegate == null)) {
                this.onEndIssuePreAuthVoidDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssuePreAuthVoid);
            }
            if ((this.onIssuePreAuthVoidCompletedDelegate == null)) {
                this.onIssuePreAuthVoidCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssuePreAuthVoidCompleted);
            }
            // The argument array is the hand-off to OnBeginIssuePreAuthVoid; its seven entries are
            // read back by position, so the order here sets the meaning of each index there.
            this.InvokeAsync(this.onBeginIssuePreAuthVoidDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOriginalReferenceID,
                        strOriginalAmount,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssuePreAuthVoidDelegate, this.onIssuePreAuthVoidCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Explicit interface member, marked Advanced so it stays hidden in editor completion lists
        /// by default; callers reach it only through a TXRetail31Soap reference.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueRefundByReferenceResponse TXRetail31Soap.IssueRefundByReference(IssueRefundByReferenceRequest request) {
            // Sends the wrapped request on the live channel, and this is the only place the refund
            // request leaves the client. Faults and communication errors come up from the channel
            // to the caller.
            return base.Channel.IssueRefundByReference(request);
        }
        
        /// <summary>
        /// Blocking refund call that builds the request, waits for the reply and returns only the
        /// status object pulled out of the response body.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueRefundByReference(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId) {
            // The request has to get a fresh Body before any field is set, since all nine values
            // are stored on the Body and not on the request itself.
            IssueRefundByReferenceRequest inValue = new IssueRefundByReferenceRequest();
            inValue.Body = new IssueRefundByReferenceRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOverrideAmount = strOverrideAmount;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // The cast to the interface is needed because the explicit implementation above can't
            // be called through this class type; without it, the call would resolve to this same
            // public overload.
            IssueRefundByReferenceResponse retVal = ((TXRetail31Soap)(this)).IssueRefundByReference(inValue);
            // The caller gets just the result member of the body, and the response envelope is
            // thrown away.
            return retVal.Body.IssueRefundByReferenceResult;
        }
        
        /// <summary>
        /// Asynchronous half of the explicit interface; it forwards the prepared request and
        /// callback straight to the channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueRefundByReference(IssueRefundByReferenceRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueRefundByReference(request, callback, asyncState);
        }
        
        /// <summary>
        /// Public Begin form that builds the same nine-field body as the blocking refund call. The
        /// IAsyncResult it returns must later go to EndIssueRefundByReference to get the result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueRefundByReference(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            IssueRefundByReferenceRequest inValue = new IssueRefundByReferenceRequest();
            inValue.Body = new IssueRefundByReferenceRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOverrideAmount = strOverrideAmount;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // The callback and asyncState go through unchanged, so whatever the caller passed
            // comes back on the IAsyncResult when the call completes.
            return ((TXRetail31Soap)(this)).BeginIssueRefundByReference(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Channel-level End. It gives back the whole response envelope, and any fault from the
        /// service is thrown here, not in Begin.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueRefundByReferenceResponse TXRetail31Soap.EndIssueRefundByReference(System.IAsyncResult result) {
            return base.Channel.EndIssueRefundByReference(result);
        }
        
        /// <summary>
        /// Typed End that the Async path also uses; it takes the IAsyncResult from the matching
        /// Begin and returns only the body's result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueRefundByReference(System.IAsyncResult result) {
            // Goes through the interface cast for the same reason as the blocking call: it needs
            // the explicit member, not this overload.
            IssueRefundByReferenceResponse retVal = ((TXRetail31Soap)(this)).EndIssueRefundByReference(result);
            return retVal.Body.IssueRefundByReferenceResult;
        }
        
        /// <summary>
        /// Begin adapter for the refund's Async path, reading nine positional values.
        /// </summary>
        private System.IAsyncResult OnBeginIssueRefundByReference(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Indexes 0 through 8 follow the array order in IssueRefundByReferenceAsync. For
            // example, index 3 holds strOrderNumber and index 4 holds strOriginalReferenceID, so
            // swapping the two in either place would send the order number as the reference ID.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strOriginalReferenceID = ((string)(inValues[4]));
            string strOverrideAmount = ((string)(inValues[5]));
            string strCardHolder = ((string)(inValues[6]));
            string strRegisterNum = ((string)(inValues[7]));
            string strTransactionId = ((string)(inValues[8]));
            // The adapter's only job is to turn the array back into arguments, so no values are
            // checked before the request is sent.
            return this.BeginIssueRefundByReference(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes the refund and boxes the single status object into the result array that the
        /// completion event gets.
        /// </summary>
        private object[] OnEndIssueRefundByReference(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueRefundByReference(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueRefundByReferenceCompleted on the captured context; when there is no
        /// subscriber, nothing is reported.
        /// </summary>
        private void OnIssueRefundByReferenceCompleted(object state) {
            if ((this.IssueRefundByReferenceCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Error is filled in when End threw, so handlers should check it before they read
                // the result.
                this.IssueRefundByReferenceCompleted(this, new IssueRefundByReferenceCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload that passes null as the user state.
        /// </summary>
        public void IssueRefundByReferenceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId) {
            this.IssueRefundByReferenceAsync(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Starts a refund without blocking. The three delegate fields are filled in lazily and
        /// then shared by every later refund started on this client instance.
        /// </summary>
        public void IssueRefundByReferenceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssueRefundByReferenceDelegate == null)) {
                this.onBeginIssueRefundByReferenceDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueRefundByReference);
            }
            if ((this.onEndIssueRefundByReferenceDelegate == null)) {
                this.onEndIssueRefundByReferenceDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueRefundByReference);
            }
            if ((this.onIssueRefundByReferenceCompletedDelegate == null)) {
                this.onIssueRefundByReferenceCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueRefundByReferenceCompleted);
            }
            // The nine-element array goes to OnBeginIssueRefundByReference, and End and the
            // completion callback follow in the order that InvokeAsync drives.
            this.InvokeAsync(this.onBeginIssueRefundByReferenceDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strOriginalReferenceID,
                        strOverrideAmount,
                        strCardHolder,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssueRefundByReferenceDelegate, this.onIssueRefundByReferenceCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Explicit channel forwarder for repeat sales, hidden from completion lists by the
        /// Advanced flag.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueRepeatSaleResponse TXRetail31Soap.IssueRepeatSale(IssueRepeatSaleRequest request) {
            // The single point where a repeat sale request is sent on the channel.
            return base.Channel.IssueRepeatSale(request);
        }
        
        /// <summary>
        /// Blocking repeat sale. It takes thirteen strings, adding expiry, the two AVS values and a
        /// duplicates flag to the fields that refunds use.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueRepeatSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            IssueRepeatSaleRequest inValue = new IssueRepeatSaleRequest();
            // The Body is created before any assignment, because every value is stored on it.
            inValue.Body = new IssueRepeatSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOverrideAmount = strOverrideAmount;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            // strAllowDuplicates is sent as a string, just as given, with no conversion or check
            // on the client.
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // Routed through the interface cast so that it reaches the explicit channel forwarder.
            IssueRepeatSaleResponse retVal = ((TXRetail31Soap)(this)).IssueRepeatSale(inValue);
            // Returns only the result field taken from the response body.
            return retVal.Body.IssueRepeatSaleResult;
        }
        
        /// <summary>
        /// Channel-level Begin for repeat sales; it passes the request, callback and state straight
        /// through.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueRepeatSale(IssueRepeatSaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueRepeatSale(request, callback, asyncState);
        }
        
        /// <summary>
        /// Public Begin form; it fills the same thirteen body fields and returns the IAsyncResult
        /// that EndIssueRepeatSale needs later.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueRepeatSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            IssueRepeatSaleRequest inValue = new IssueRepeatSaleRequest();
            inValue.Body = new IssueRepeatSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOverrideAmount = strOverrideAmount;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // Sends through the interface, so both the blocking and asynchronous paths end up at
            // the same channel members.
            return ((TXRetail31Soap)(this)).BeginIssueRepeatSale(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Channel-level End, where service faults for a repeat sale come up.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueRepeatSaleResponse TXRetail31Soap.EndIssueRepeatSale(System.IAsyncResult result) {
            return base.Channel.EndIssueRepeatSale(result);
        }
        
        /// <summary>
        /// Typed End that takes the result out of the response body; it is shared by direct callers
        /// and the Async adapter.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueRepeatSale(System.IAsyncResult result) {
            IssueRepeatSaleResponse retVal = ((TXRetail31Soap)(this)).EndIssueRepeatSale(result);
            return retVal.Body.IssueRepeatSaleResult;
        }
        
        /// <summary>
        /// Begin adapter for the repeat sale's Async path, reading thirteen positional values.
        /// </summary>
        private System.IAsyncResult OnBeginIssueRepeatSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // The positions run 0 to 12 and must match the array in IssueRepeatSaleAsync. Index 7
            // is strExpDate and indexes 8 and 9 are the two AVS fields, so adding a parameter
            // means changing both places in the same way.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strOriginalReferenceID = ((string)(inValues[4]));
            string strOverrideAmount = ((string)(inValues[5]));
            string strCardHolder = ((string)(inValues[6]));
            string strExpDate = ((string)(inValues[7]));
            string strAVSStreetAddress = ((string)(inValues[8]));
            string strAVSZipCode = ((string)(inValues[9]));
            string strAllowDuplicates = ((string)(inValues[10]));
            string strRegisterNum = ((string)(inValues[11]));
            string strTransactionId = ((string)(inValues[12]));
            // Hands the rebuilt arguments to the public Begin, which builds the request body.
            return this.BeginIssueRepeatSale(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strExpDate, strAVSStreetAddress, strAVSZipCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes the repeat sale and wraps its status in a one-element result array.
        /// </summary>
        private object[] OnEndIssueRepeatSale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueRepeatSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion callback for repeat sales; it copies the framework's results, error, cancel
        /// flag and user state into IssueRepeatSaleCompletedEventArgs.
        /// </summary>
        private void OnIssueRepeatSaleCompleted(object state) {
            // Nothing is raised when no handler is attached.
            if ((this.IssueRepeatSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueRepeatSaleCompleted(this, new IssueRepeatSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload that passes a null user state.
        /// </summary>
        public void IssueRepeatSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssueRepeatSaleAsync(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strExpDate, strAVSStreetAddress, strAVSZipCode, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Non-blocking repeat sale. The delegates are cached on first use, and the outcome arrives
        /// through IssueRepeatSaleCompleted.
        /// </summary>
        public void IssueRepeatSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssueRepeatSaleDelegate == null)) {
                this.onBeginIssueRepeatSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueRepeatSale);
            }
            if ((this.onEndIssueRepeatSaleDelegate == null)) {
                this.onEndIssueRepeatSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueRepeatSale);
            }
            if ((this.onIssueRepeatSaleCompletedDelegate == null)) {
                this.onIssueRepeatSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueRepeatSaleCompleted);
            }
            // The thirteen values are packed in parameter order, and OnBeginIssueRepeatSale reads
            // them back in that same order.
            this.InvokeAsync(this.onBeginIssueRepeatSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strOriginalReferenceID,
                        strOverrideAmount,
                        strCardHolder,
                        strExpDate,
                        strAVSStreetAddress,
                        strAVSZipCode,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssueRepeatSaleDelegate, this.onIssueRepeatSaleCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Explicit channel forwarder for the swiped EBT balance check.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedEBTBalanceCheckResponse TXRetail31Soap.IssueSwipedEBTBalanceCheck(IssueSwipedEBTBalanceCheckRequest request) {
            // Sends the balance check request on the channel, and any channel errors come back to
            // the caller from here.
            return base.Channel.IssueSwipedEBTBalanceCheck(request);
        }
        
        /// <summary>
        /// Blocking balance check. Unlike the sale and refund calls, it returns
        /// RetailEBTStatusInfo1, not RetailTransactionStatusInfo2, and it takes track data, a PIN
        /// block and a key serial number instead of an amount.
        /// </summary>
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            IssueSwipedEBTBalanceCheckRequest inValue = new IssueSwipedEBTBalanceCheckRequest();
            // A new Body holds all eight fields, so it has to exist before they are assigned.
            inValue.Body = new IssueSwipedEBTBalanceCheckRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            // strBasisType is passed through as given; this client doesn't check or parse it.
            inValue.Body.strBasisType = strBasisType;
            // Calls through the interface cast to reach the explicit forwarder.
            IssueSwipedEBTBalanceCheckResponse retVal = ((TXRetail31Soap)(this)).IssueSwipedEBTBalanceCheck(inValue);
            return retVal.Body.IssueSwipedEBTBalanceCheckResult;
        }
        
        /// <summary>
        /// Channel-level Begin for the balance check.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueSwipedEBTBalanceCheck(IssueSwipedEBTBalanceCheckRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedEBTBalanceCheck(request, callback, asyncState);
        }
        
        /// <summary>
        /// Public Begin form that fills the same eight fields; pass the IAsyncResult it returns to
        /// EndIssueSwipedEBTBalanceCheck.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType, System.AsyncCallback callback, object asyncState) {
            IssueSwipedEBTBalanceCheckRequest inValue = new IssueSwipedEBTBalanceCheckRequest();
            inValue.Body = new IssueSwipedEBTBalanceCheckRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strBasisType = strBasisType;
            return ((TXRetail31Soap)(this)).BeginIssueSwipedEBTBalanceCheck(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Channel-level End, where a balance check fault is thrown.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedEBTBalanceCheckResponse TXRetail31Soap.EndIssueSwipedEBTBalanceCheck(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedEBTBalanceCheck(result);
        }
        
        /// <summary>
        /// Typed End that returns the RetailEBTStatusInfo1 taken from the response body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 EndIssueSwipedEBTBalanceCheck(System.IAsyncResult result) {
            IssueSwipedEBTBalanceCheckResponse retVal = ((TXRetail31Soap)(this)).EndIssueSwipedEBTBalanceCheck(result);
            return retVal.Body.IssueSwipedEBTBalanceCheckResult;
        }
        
        /// <summary>
        /// Begin adapter for the balance check's Async path, reading eight positional values.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedEBTBalanceCheck(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Indexes 0 to 7 match the array in IssueSwipedEBTBalanceCheckAsync; index 4 is
            // strTrackData, index 5 is strPINBlock and index 6 is strKeySerialNumber.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strTrackData = ((string)(inValues[4]));
            string strPINBlock = ((string)(inValues[5]));
            string strKeySerialNumber = ((string)(inValues[6]));
            string strBasisType = ((string)(inValues[7]));
            return this.BeginIssueSwipedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strTrackData, strPINBlock, strKeySerialNumber, strBasisType, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes the balance check and boxes its status into a one-element array.
        /// </summary>
        private object[] OnEndIssueSwipedEBTBalanceCheck(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailEBTStatusInfo1 retVal = this.EndIssueSwipedEBTBalanceCheck(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueSwipedEBTBalanceCheckCompleted, if anyone is subscribed, with the results,
        /// error, cancel flag and user state.
        /// </summary>
        private void OnIssueSwipedEBTBalanceCheckCompleted(object state) {
            if ((this.IssueSwipedEBTBalanceCheckCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedEBTBalanceCheckCompleted(this, new IssueSwipedEBTBalanceCheckCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload that passes null as the user state.
        /// </summary>
        public void IssueSwipedEBTBalanceCheckAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            this.IssueSwipedEBTBalanceCheckAsync(strName, strSiteId, strKey, strOrderNumber, strTrackData, strPINBlock, strKeySerialNumber, strBasisType, null);
        }
        
        /// <summary>
        /// Non-blocking balance check, which reuses its three delegates once they have been
        /// created.
        /// </summary>
        public void IssueSwipedEBTBalanceCheckAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType, object userState) {
            if ((this.onBeginIssueSwipedEBTBalanceCheckDelegate == null)) {
                this.onBeginIssueSwipedEBTBalanceCheckDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueSwipedEBTBalanceCheck);
            }
            if ((this.onEndIssueSwipedEBTBalanceCheckDelegate == null)) {
                this.onEndIssueSwipedEBTBalanceCheckDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueSwipedEBTBalanceCheck);
            }
            if ((this.onIssueSwipedEBTBalanceCheckCompletedDelegate == null)) {
                this.onIssueSwipedEBTBalanceCheckCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedEBTBalanceCheckCompleted);
            }
            // The eight values are packed in parameter order to match
            // OnBeginIssueSwipedEBTBalanceCheck.
            this.InvokeAsync(this.onBeginIssueSwipedEBTBalanceCheckDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strTrackData,
                        strPINBlock,
                        strKeySerialNumber,
                        strBasisType}, this.onEndIssueSwipedEBTBalanceCheckDelegate, this.onIssueSwipedEBTBalanceCheckCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Explicit channel forwarder for the swiped EBT cash benefit sale.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedEBTCashBenefitSaleResponse TXRetail31Soap.IssueSwipedEBTCashBenefitSale(IssueSwipedEBTCashBenefitSaleRequest request) {
            // Sends the cash benefit sale request on the channel.
            return base.Channel.IssueSwipedEBTCashBenefitSale(request);
        }
        
        /// <summary>
        /// Blocking cash benefit sale with twelve strings, combining the amount with the track, PIN
        /// and key values and adding surcharge, cashback and duplicate settings; it returns
        /// RetailEBTStatusInfo1.
        /// </summary>
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            IssueSwipedEBTCashBenefitSaleRequest inValue = new IssueSwipedEBTCashBenefitSaleRequest();
            // The Body must be set up before the twelve assignments that follow.
            inValue.Body = new IssueSwipedEBTCashBenefitSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strOverrideCardHolder = strOverrideCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            // The surcharge, cashback and duplicates values are all strings that are copied
            // through without any parsing.
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            // Uses the interface cast to reach the explicit forwarder, not this overload.
            IssueSwipedEBTCashBenefitSaleResponse retVal = ((TXRetail31Soap)(this)).IssueSwipedEBTCashBenefitSale(inValue);
            return retVal.Body.IssueSwipedEBTCashBenefitSaleResult;
        }
        
        /// <summary>
        /// Channel-level Begin for the cash benefit sale.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueSwipedEBTCashBenefitSale(IssueSwipedEBTCashBenefitSaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedEBTCashBenefitSale(request, callback, asyncState);
        }
        
        /// <summary>
        /// Public Begin form that fills the same twelve fields; the IAsyncResult it returns must go
        /// to EndIssueSwipedEBTCashBenefitSale.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            IssueSwipedEBTCashBenefitSaleRequest inValue = new IssueSwipedEBTCashBenefitSaleRequest();
            inValue.Body = new IssueSwipedEBTCashBenefitSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strOverrideCardHolder = strOverrideCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            // Passes the callback and asyncState through unchanged.
            return ((TXRetail31Soap)(this)).BeginIssueSwipedEBTCashBenefitSale(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Channel-level End for the cash benefit sale, where its service faults come up.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedEBTCashBenefitSaleResponse TXRetail31Soap.EndIssueSwipedEBTCashBenefitSale(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedEBTCashBenefitSale(result);
        }
        
        /// <summary>
        /// Typed End that returns only the RetailEBTStatusInfo1 from the response body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 EndIssueSwipedEBTCashBenefitSale(System.IAsyncResult result) {
            IssueSwipedEBTCashBenefitSaleResponse retVal = ((TXRetail31Soap)(this)).EndIssueSwipedEBTCashBenefitSale(result);
            return retVal.Body.IssueSwipedEBTCashBenefitSaleResult;
        }
        
        /// <summary>
        /// Begin adapter for the cash benefit sale, reading twelve positional values.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedEBTCashBenefitSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Positions 0 to 11 must follow the order of the parameters; index 4 is strAmount and
            // index 10 is strCashbackInfo, so moving either one changes which body field gets the
            // value.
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
            string strCashbackInfo = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            return this.BeginIssueSwipedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes the cash benefit sale and wraps its status as the single element of the result
        /// array.
        /// </summary>
        private object[] OnEndIssueSwipedEBTCashBenefitSale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailEBTStatusInfo1 retVal = this.EndIssueSwipedEBTCashBenefitSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueSwipedEBTCashBenefitSaleCompleted with the framework's results, error,
        /// cancel flag and user state; when there is no handler, the outcome is dropped.
        /// </summary>
        private void OnIssueSwipedEBTCashBenefitSaleCompleted(object state) {
            if ((this.IssueSwipedEBTCashBenefitSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedEBTCashBenefitSaleCompleted(this, new IssueSwipedEBTCashBenefitSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Shorter form of the non-blocking cash benefit sale.
        /// </summary>
        public void IssueSwipedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            // Forwards all twelve values and a null userState, so handlers of this call see no
            // caller state.
            this.IssueSwipedEBTCashBenefitSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, null);
        }
    }
}
#pragma warning restore 1591
