/*
 * Wraps the SOAP contract TXRetail31Soap in a WCF ClientBase client and offers each retail and EBT
 * operation in three forms: a blocking call through base.Channel, a Begin/End pair over the
 * channel's IAsyncResult pattern, and an event-based ...Async method that reports through a
 * ...Completed event. On the event-based path, ...Async packs its arguments into an object array
 * and passes ClientBase.InvokeAsync three delegates. InvokeAsync calls the OnBegin... adapter,
 * which unpacks the array by position and calls Begin...; next the OnEnd... adapter, which calls
 * End... and wraps the result in a one-element array; then it posts the On...Completed callback,
 * which raises the event. The delegates are kept in per-operation fields, created on first use and
 * reused. Each ...Async method's array order must match the indexes its OnBegin... adapter reads
 * back.
 */
namespace SolveTia.ObleVio {
    using System;
    using System.ComponentModel;

    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        /// <summary>
        /// Matches BeginOperationDelegate. InvokeAsync calls it with the array built in
        /// IssueKeyedSaleAsync, and it rebuilds the fourteen typed arguments by position before
        /// starting the channel call. The callback and asyncState it receives belong to
        /// InvokeAsync, which uses them to route completion to OnEndIssueKeyedSale.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Each cast depends only on position: index 0 is strName and index 13 is
            // strTransactionId. A null element becomes a null string, and a non-string element
            // throws InvalidCastException.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // Indexes follow the array literal in IssueKeyedSaleAsync exactly. Adding a parameter
            // there without shifting every later index here would hand values to the wrong
            // parameters without any error.
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strCardHolder = ((string)(inValues[7]));
            string strAVSStreetAddress = ((string)(inValues[8]));
            string strAVSZipCode = ((string)(inValues[9]));
            string strCVCode = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            string strRegisterNum = ((string)(inValues[12]));
            string strTransactionId = ((string)(inValues[13]));
            // The IAsyncResult returned here is the one InvokeAsync later passes to
            // OnEndIssueKeyedSale once the reply arrives.
            return this.BeginIssueKeyedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Matches EndOperationDelegate, which must return object[]. The single element becomes
        /// Results on the completion args. A service fault or communication error thrown by
        /// EndIssueKeyedSale is captured by InvokeAsync as Error rather than escaping to the
        /// caller.
        /// </summary>
        private object[] OnEndIssueKeyedSale(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueKeyedSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// InvokeAsync posts this SendOrPostCallback through the AsyncOperation it created for the
        /// call. If the caller had a synchronization context, such as a UI thread, the event is
        /// raised on that context. state is the InvokeAsyncCompletedEventArgs built by the base
        /// class.
        /// </summary>
        private void OnIssueKeyedSaleCompleted(object state) {
            // With no subscriber the result and any captured error are dropped without notice.
            if ((this.IssueKeyedSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Copies Results, Error, Cancelled and UserState into the operation-specific args
                // type, so a handler can tell a failed call from a successful one and match it to
                // its userState.
                this.IssueKeyedSaleCompleted(this, new IssueKeyedSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload: passes null as userState, so the handler sees e.UserState == null
        /// for every call made this way.
        /// </summary>
        public void IssueKeyedSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssueKeyedSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Returns as soon as the call is queued; the outcome arrives only through
        /// IssueKeyedSaleCompleted. userState comes back unchanged as e.UserState, which is how a
        /// caller tells several outstanding calls apart.
        /// </summary>
        public void IssueKeyedSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            // The three delegates are created on the first call and then reused, so later calls
            // allocate only the argument array.
            if ((this.onBeginIssueKeyedSaleDelegate == null)) {
                this.onBeginIssueKeyedSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueKeyedSale);
            }
            if ((this.onEndIssueKeyedSaleDelegate == null)) {
                this.onEndIssueKeyedSaleDelegate = new EndOperationDelegate(this.OnEndIssueKeyedSale);
            }
            if ((this.onIssueKeyedSaleCompletedDelegate == null)) {
                this.onIssueKeyedSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedSaleCompleted);
            }
            // This array is the only channel to OnBeginIssueKeyedSale. Its 14 elements, strName
            // first and strTransactionId last, must stay in the order that adapter reads them.
            base.InvokeAsync(this.onBeginIssueKeyedSaleDelegate, new object[] {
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
                        strTransactionId}, this.onEndIssueKeyedSaleDelegate, this.onIssueKeyedSaleCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocks until the service replies. base.Channel is the proxy ClientBase builds from its
        /// endpoint configuration, and faults or communication errors reach the caller as
        /// exceptions.
        /// </summary>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssuePostAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssuePostAuth(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strAmount, strAllowDuplicates, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Starts the call and returns at once. callback runs when the reply arrives, and the
        /// returned IAsyncResult must be passed to EndIssuePostAuth to get the result.
        /// EditorBrowsable Advanced hides it from default IntelliSense listings.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssuePostAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssuePostAuth(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strAmount, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Completes a call started by BeginIssuePostAuth, blocking if it has not finished, and
        /// returns the result or throws the call's failure. OnEndIssuePostAuth calls it on the
        /// event-based path.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssuePostAuth(System.IAsyncResult result) {
            return base.Channel.EndIssuePostAuth(result);
        }
        
        /// <summary>
        /// Reads nine values. Index 4 is strOriginalReferenceID here, while in the keyed-sale
        /// adapter index 4 was strAmount, so each operation's index map stands alone and must not
        /// be copied between adapters.
        /// </summary>
        private System.IAsyncResult OnBeginIssuePostAuth(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strOriginalReferenceID = ((string)(inValues[4]));
            string strAmount = ((string)(inValues[5]));
            string strAllowDuplicates = ((string)(inValues[6]));
            string strRegisterNum = ((string)(inValues[7]));
            // Index 8 is the last one read. The array comes only from IssuePostAuthAsync, which
            // always builds exactly nine elements, so every index is present.
            string strTransactionId = ((string)(inValues[8]));
            return this.BeginIssuePostAuth(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strAmount, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the post-auth result in the one-element array that becomes Results on the
        /// completion args.
        /// </summary>
        private object[] OnEndIssuePostAuth(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssuePostAuth(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs on the context captured when IssuePostAuthAsync was called. It reads nothing from
        /// the channel itself, only the args InvokeAsync filled in.
        /// </summary>
        private void OnIssuePostAuthCompleted(object state) {
            // Without a subscriber this completion, including any error, is silently discarded.
            if ((this.IssuePostAuthCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // IssuePostAuthCompletedEventArgs receives the base args' four values unchanged.
                this.IssuePostAuthCompleted(this, new IssuePostAuthCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Sends a null userState through the full overload.
        /// </summary>
        public void IssuePostAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssuePostAuthAsync(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strAmount, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Event-based form of IssuePostAuth: queues the call and returns without waiting. The
        /// result or error arrives in IssuePostAuthCompleted.
        /// </summary>
        public void IssuePostAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            // Delegates are created once per client instance and reused by later calls.
            if ((this.onBeginIssuePostAuthDelegate == null)) {
                this.onBeginIssuePostAuthDelegate = new BeginOperationDelegate(this.OnBeginIssuePostAuth);
            }
            if ((this.onEndIssuePostAuthDelegate == null)) {
                this.onEndIssuePostAuthDelegate = new EndOperationDelegate(this.OnEndIssuePostAuth);
            }
            if ((this.onIssuePostAuthCompletedDelegate == null)) {
                this.onIssuePostAuthCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssuePostAuthCompleted);
            }
            // Nine elements in the order OnBeginIssuePostAuth reads: name, site id, key, order
            // number, original reference id, amount, allow-duplicates, register number,
            // transaction id.
            base.InvokeAsync(this.onBeginIssuePostAuthDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strOriginalReferenceID,
                        strAmount,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssuePostAuthDelegate, this.onIssuePostAuthCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking call with seven parameters. Unlike post-auth, it takes an original reference id
        /// and original amount but no order number or allow-duplicates value.
        /// </summary>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssuePreAuthVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssuePreAuthVoid(strName, strSiteId, strKey, strOriginalReferenceID, strOriginalAmount, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Begin half of the pre-auth void. The same IAsyncResult must be given to
        /// EndIssuePreAuthVoid, and callback runs when the reply arrives.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssuePreAuthVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssuePreAuthVoid(strName, strSiteId, strKey, strOriginalReferenceID, strOriginalAmount, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the RetailTransactionStatusInfo2 for the call, or throws its failure, once the
        /// call started by BeginIssuePreAuthVoid completes.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssuePreAuthVoid(System.IAsyncResult result) {
            return base.Channel.EndIssuePreAuthVoid(result);
        }
        
        /// <summary>
        /// Unpacks seven values. Index 3 is strOriginalReferenceID and index 4 strOriginalAmount,
        /// matching the array built in IssuePreAuthVoidAsync.
        /// </summary>
        private System.IAsyncResult OnBeginIssuePreAuthVoid(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOriginalReferenceID = ((string)(inValues[3]));
            string strOriginalAmount = ((string)(inValues[4]));
            string strRegisterNum = ((string)(inValues[5]));
            // Index 6 is the last element; the array always has seven entries because only
            // IssuePreAuthVoidAsync builds it.
            string strTransactionId = ((string)(inValues[6]));
            return this.BeginIssuePreAuthVoid(strName, strSiteId, strKey, strOriginalReferenceID, strOriginalAmount, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// The single-element array lets InvokeAsync treat every operation's result the same way,
        /// whatever its type.
        /// </summary>
        private object[] OnEndIssuePreAuthVoid(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssuePreAuthVoid(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Invoked after completion through the call's AsyncOperation. The cast is valid because
        /// InvokeAsync always posts its own completion args as state.
        /// </summary>
        private void OnIssuePreAuthVoidCompleted(object state) {
            // No subscriber means the outcome is ignored.
            if ((this.IssuePreAuthVoidCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssuePreAuthVoidCompleted(this, new IssuePreAuthVoidCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload with userState fixed to null.
        /// </summary>
        public void IssuePreAuthVoidAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId) {
            this.IssuePreAuthVoidAsync(strName, strSiteId, strKey, strOriginalReferenceID, strOriginalAmount, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Queues the pre-auth void and returns at once. userState is echoed back in
        /// IssuePreAuthVoidCompleted.
        /// </summary>
        public void IssuePreAuthVoidAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId, object userState) {
            // Each delegate is built only on the first call; later calls reuse it.
            if ((this.onBeginIssuePreAuthVoidDelegate == null)) {
                this.onBeginIssuePreAuthVoidDelegate = new BeginOperationDelegate(this.OnBeginIssuePreAuthVoid);
            }
            if ((this.onEndIssuePreAuthVoidDelegate == null)) {
                this.onEndIssuePreAuthVoidDelegate = new EndOperationDelegate(this.OnEndIssuePreAuthVoid);
            }
            if ((this.onIssuePreAuthVoidCompletedDelegate == null)) {
                this.onIssuePreAuthVoidCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssuePreAuthVoidCompleted);
            }
            // Seven elements whose order must stay aligned with the indexes in
            // OnBeginIssuePreAuthVoid.
            base.InvokeAsync(this.onBeginIssuePreAuthVoidDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOriginalReferenceID,
                        strOriginalAmount,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssuePreAuthVoidDelegate, this.onIssuePreAuthVoidCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Blocking refund call. It takes strOverrideAmount and strCardHolder in place of a plain
        /// amount and, like the other non-EBT calls, returns a RetailTransactionStatusInfo2.
        /// </summary>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueRefundByReference(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssueRefundByReference(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Starts the refund on the channel without blocking. Pass the returned IAsyncResult to
        /// EndIssueRefundByReference to obtain the result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueRefundByReference(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueRefundByReference(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks until the refund started by BeginIssueRefundByReference finishes, then returns
        /// its status or throws its failure.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueRefundByReference(System.IAsyncResult result) {
            return base.Channel.EndIssueRefundByReference(result);
        }
        
        /// <summary>
        /// Nine values, laid out like post-auth except that index 5 is strOverrideAmount and index
        /// 6 strCardHolder. Swapping these two in IssueRefundByReferenceAsync would pass without
        /// error but send each to the other's parameter.
        /// </summary>
        private System.IAsyncResult OnBeginIssueRefundByReference(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strOriginalReferenceID = ((string)(inValues[4]));
            string strOverrideAmount = ((string)(inValues[5]));
            string strCardHolder = ((string)(inValues[6]));
            string strRegisterNum = ((string)(inValues[7]));
            // Last index is 8; the builder always supplies nine elements.
            string strTransactionId = ((string)(inValues[8]));
            return this.BeginIssueRefundByReference(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the refund status as the lone element of Results.
        /// </summary>
        private object[] OnEndIssueRefundByReference(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueRefundByReference(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueRefundByReferenceCompleted on the context captured at call time, if any
        /// handler is attached.
        /// </summary>
        private void OnIssueRefundByReferenceCompleted(object state) {
            if ((this.IssueRefundByReferenceCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Error and Cancelled are carried over unchanged, so a failed refund reaches the
                // handler through e.Error rather than as a thrown exception.
                this.IssueRefundByReferenceCompleted(this, new IssueRefundByReferenceCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void IssueRefundByReferenceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId) {
            this.IssueRefundByReferenceAsync(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Event-based refund: queues the call and returns. The result arrives in
        /// IssueRefundByReferenceCompleted together with userState.
        /// </summary>
        public void IssueRefundByReferenceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId, object userState) {
            // Lazily created delegate fields, shared by all later refund calls on this client.
            if ((this.onBeginIssueRefundByReferenceDelegate == null)) {
                this.onBeginIssueRefundByReferenceDelegate = new BeginOperationDelegate(this.OnBeginIssueRefundByReference);
            }
            if ((this.onEndIssueRefundByReferenceDelegate == null)) {
                this.onEndIssueRefundByReferenceDelegate = new EndOperationDelegate(this.OnEndIssueRefundByReference);
            }
            if ((this.onIssueRefundByReferenceCompletedDelegate == null)) {
                this.onIssueRefundByReferenceCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueRefundByReferenceCompleted);
            }
            // Nine elements; order must match OnBeginIssueRefundByReference index for index.
            base.InvokeAsync(this.onBeginIssueRefundByReferenceDelegate, new object[] {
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
        /// Blocking repeat-sale call with thirteen parameters: it adds expiry date and the two AVS
        /// fields to the refund-style set of reference, override amount and card holder.
        /// </summary>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueRepeatSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            return base.Channel.IssueRepeatSale(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strExpDate, strAVSStreetAddress, strAVSZipCode, strAllowDuplicates, strRegisterNum, strTransactionId);
        }
        
        /// <summary>
        /// Begin half of the repeat sale. callback fires when the reply arrives, and the
        /// IAsyncResult goes to EndIssueRepeatSale.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueRepeatSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueRepeatSale(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strExpDate, strAVSStreetAddress, strAVSZipCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the repeat sale and returns its RetailTransactionStatusInfo2, or throws the
        /// failure captured during the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueRepeatSale(System.IAsyncResult result) {
            return base.Channel.EndIssueRepeatSale(result);
        }
        
        /// <summary>
        /// Thirteen positional reads, 0 through 12. Index 7 is strExpDate here, but index 6 in the
        /// keyed-sale adapter, so these indexes are specific to this operation.
        /// </summary>
        private System.IAsyncResult OnBeginIssueRepeatSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            // Index 12, strTransactionId, is the last; IssueRepeatSaleAsync always builds exactly
            // thirteen elements.
            string strTransactionId = ((string)(inValues[12]));
            return this.BeginIssueRepeatSale(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strExpDate, strAVSStreetAddress, strAVSZipCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the repeat-sale status for InvokeAsync.
        /// </summary>
        private object[] OnEndIssueRepeatSale(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueRepeatSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Forwards the completion to IssueRepeatSaleCompleted subscribers, if there are any.
        /// </summary>
        private void OnIssueRepeatSaleCompleted(object state) {
            if ((this.IssueRepeatSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Builds the typed args from the base args' Results, Error, Cancelled and
                // UserState.
                this.IssueRepeatSaleCompleted(this, new IssueRepeatSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Passes null as userState to the full overload.
        /// </summary>
        public void IssueRepeatSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssueRepeatSaleAsync(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strOverrideAmount, strCardHolder, strExpDate, strAVSStreetAddress, strAVSZipCode, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Queues the repeat sale and returns at once; the outcome is reported only through
        /// IssueRepeatSaleCompleted.
        /// </summary>
        public void IssueRepeatSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            // Delegates are created once and reused for every later repeat-sale call.
            if ((this.onBeginIssueRepeatSaleDelegate == null)) {
                this.onBeginIssueRepeatSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueRepeatSale);
            }
            if ((this.onEndIssueRepeatSaleDelegate == null)) {
                this.onEndIssueRepeatSaleDelegate = new EndOperationDelegate(this.OnEndIssueRepeatSale);
            }
            if ((this.onIssueRepeatSaleCompletedDelegate == null)) {
                this.onIssueRepeatSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueRepeatSaleCompleted);
            }
            // Thirteen elements in the exact order OnBeginIssueRepeatSale reads them.
            base.InvokeAsync(this.onBeginIssueRepeatSaleDelegate, new object[] {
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
        /// EBT balance check. It returns RetailEBTStatusInfo1 rather than
        /// RetailTransactionStatusInfo2 and takes track data, PIN block, key serial number and
        /// basis type instead of amount or card fields.
        /// </summary>
        public SolveTia.ObleVio.RetailEBTStatusInfo1 IssueSwipedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            return base.Channel.IssueSwipedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strTrackData, strPINBlock, strKeySerialNumber, strBasisType);
        }
        
        /// <summary>
        /// Starts the balance check without blocking. The IAsyncResult must be completed with
        /// EndIssueSwipedEBTBalanceCheck.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strTrackData, strPINBlock, strKeySerialNumber, strBasisType, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the RetailEBTStatusInfo1 for the balance check, or throws its failure, once the
        /// call started by the Begin method completes.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueSwipedEBTBalanceCheck(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedEBTBalanceCheck(result);
        }
        
        /// <summary>
        /// Eight positional reads. Index 4 is strTrackData and index 5 strPINBlock, matching the
        /// array in IssueSwipedEBTBalanceCheckAsync.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedEBTBalanceCheck(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strTrackData = ((string)(inValues[4]));
            string strPINBlock = ((string)(inValues[5]));
            string strKeySerialNumber = ((string)(inValues[6]));
            // Index 7, strBasisType, is last; the array always has eight elements.
            string strBasisType = ((string)(inValues[7]));
            return this.BeginIssueSwipedEBTBalanceCheck(strName, strSiteId, strKey, strOrderNumber, strTrackData, strPINBlock, strKeySerialNumber, strBasisType, callback, asyncState);
        }
        
        /// <summary>
        /// The result here is a RetailEBTStatusInfo1, so the args type built in the completion
        /// callback must expect that type in Results rather than the sale status type.
        /// </summary>
        private object[] OnEndIssueSwipedEBTBalanceCheck(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailEBTStatusInfo1 retVal = this.EndIssueSwipedEBTBalanceCheck(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueSwipedEBTBalanceCheckCompleted on the captured context, if a handler is
        /// attached.
        /// </summary>
        private void OnIssueSwipedEBTBalanceCheckCompleted(object state) {
            // With no handler the balance result is discarded.
            if ((this.IssueSwipedEBTBalanceCheckCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedEBTBalanceCheckCompleted(this, new IssueSwipedEBTBalanceCheckCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Calls the full overload with a null userState.
        /// </summary>
        public void IssueSwipedEBTBalanceCheckAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            this.IssueSwipedEBTBalanceCheckAsync(strName, strSiteId, strKey, strOrderNumber, strTrackData, strPINBlock, strKeySerialNumber, strBasisType, null);
        }
        
        /// <summary>
        /// Queues the balance check and returns immediately; the result and userState arrive in
        /// IssueSwipedEBTBalanceCheckCompleted.
        /// </summary>
        public void IssueSwipedEBTBalanceCheckAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType, object userState) {
            // Built on first use and reused by every later balance check on this client.
            if ((this.onBeginIssueSwipedEBTBalanceCheckDelegate == null)) {
                this.onBeginIssueSwipedEBTBalanceCheckDelegate = new BeginOperationDelegate(this.OnBeginIssueSwipedEBTBalanceCheck);
            }
            if ((this.onEndIssueSwipedEBTBalanceCheckDelegate == null)) {
                this.onEndIssueSwipedEBTBalanceCheckDelegate = new EndOperationDelegate(this.OnEndIssueSwipedEBTBalanceCheck);
            }
            if ((this.onIssueSwipedEBTBalanceCheckCompletedDelegate == null)) {
                this.onIssueSwipedEBTBalanceCheckCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedEBTBalanceCheckCompleted);
            }
            // Eight elements whose order is the contract with OnBeginIssueSwipedEBTBalanceCheck.
            base.InvokeAsync(this.onBeginIssueSwipedEBTBalanceCheckDelegate, new object[] {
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
        /// EBT cash benefit sale with twelve parameters. It adds amount, override card holder,
        /// surcharge detail, cashback info and allow-duplicates to the balance-check inputs, drops
        /// basis type, and takes no register number or transaction id.
        /// </summary>
        public SolveTia.ObleVio.RetailEBTStatusInfo1 IssueSwipedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            return base.Channel.IssueSwipedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates);
        }
        
        /// <summary>
        /// Begin half of the cash benefit sale. callback runs on completion, and the IAsyncResult
        /// goes to EndIssueSwipedEBTCashBenefitSale.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the cash benefit sale, blocking if needed, and returns its
        /// RetailEBTStatusInfo1 or throws the call's failure.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueSwipedEBTCashBenefitSale(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedEBTCashBenefitSale(result);
        }
        
        /// <summary>
        /// Twelve positional reads, 0 to 11. strAmount sits at index 4 and strTrackData at index 5,
        /// one place later than in the balance-check adapter because the amount is inserted before
        /// them.
        /// </summary>
        private System.IAsyncResult OnBeginIssueSwipedEBTCashBenefitSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            // Index 11, strAllowDuplicates, is the last element this array carries.
            string strAllowDuplicates = ((string)(inValues[11]));
            return this.BeginIssueSwipedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the EBT sale status as the single element of Results.
        /// </summary>
        private object[] OnEndIssueSwipedEBTCashBenefitSale(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailEBTStatusInfo1 retVal = this.EndIssueSwipedEBTCashBenefitSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Posted by InvokeAsync after the end step, and raises
        /// IssueSwipedEBTCashBenefitSaleCompleted when a handler exists.
        /// </summary>
        private void OnIssueSwipedEBTCashBenefitSaleCompleted(object state) {
            if ((this.IssueSwipedEBTCashBenefitSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Cancelled and UserState pass through unchanged alongside the result and error.
                this.IssueSwipedEBTCashBenefitSaleCompleted(this, new IssueSwipedEBTCashBenefitSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload that supplies null as userState.
        /// </summary>
        public void IssueSwipedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            this.IssueSwipedEBTCashBenefitSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, null);
        }
        
        /// <summary>
        /// Queues the cash benefit sale and returns without waiting. Success or failure is reported
        /// only through IssueSwipedEBTCashBenefitSaleCompleted.
        /// </summary>
        public void IssueSwipedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, object userState) {
            // The three delegates are created on the first call and kept for reuse.
            if ((this.onBeginIssueSwipedEBTCashBenefitSaleDelegate == null)) {
                this.onBeginIssueSwipedEBTCashBenefitSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueSwipedEBTCashBenefitSale);
            }
            if ((this.onEndIssueSwipedEBTCashBenefitSaleDelegate == null)) {
                this.onEndIssueSwipedEBTCashBenefitSaleDelegate = new EndOperationDelegate(this.OnEndIssueSwipedEBTCashBenefitSale);
            }
            if ((this.onIssueSwipedEBTCashBenefitSaleCompletedDelegate == null)) {
                this.onIssueSwipedEBTCashBenefitSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedEBTCashBenefitSaleCompleted);
            }
            // Twelve elements, ending with strAllowDuplicates, in the order
            // OnBeginIssueSwipedEBTCashBenefitSale reads them back.
            base.InvokeAsync(this.onBeginIssueSwipedEBTCashBenefitSaleDelegate, new object[] {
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
                        strCashbackInfo,
                        strAllowDuplicates}, this.onEndIssueSwipedEBTCashBenefitSaleDelegate, this.onIssueSwipedEBTCashBenefitSaleCompletedDelegate, userState);
        }
    }
}
