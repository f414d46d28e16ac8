/*
 * Wraps calls to a remote SOAP service in methods that take plain string arguments, offering for
 * most operations a synchronous call, a Begin/End pair and an event-based Async call. The
 * synchronous and Begin methods copy their arguments into the Body of a new request object and
 * pass it to an explicit interface implementation, which hands it to ClientBase's Channel. The
 * matching End or synchronous method then takes the RetailTransactionStatusInfo2 result out of the
 * response Body. The Async path is built on Begin/End: it caches three delegates in fields and
 * packs the arguments into an object array for ClientBase.InvokeAsync. Its OnBegin callback
 * unpacks that array by position, its OnEnd callback wraps the result in a one-element array, and
 * its Completed callback raises the operation's event. Because OnBegin reads the array by index,
 * the Async method and its OnBegin callback must always be changed together.
 */
namespace CaldeLix.MWStaging {
    using System;


    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        /// <summary>
        /// Event-based entry point for this sale operation. It returns at once; the outcome,
        /// including any error, reaches the caller only through the completed callback, and
        /// userState is carried through unchanged so the caller can match a completion to this
        /// call.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each of the three delegates is created on the first call and kept in a field, so
            // later calls reuse the same instances instead of allocating new ones every time.
            if ((this.onBeginIssueEncryptedLevel2SaleMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagTek20);
            }
            // The end delegate is what InvokeAsync calls once the request finishes; it turns the
            // IAsyncResult into the object array that becomes the completion's Results.
            if ((this.onEndIssueEncryptedLevel2SaleMagTek20Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagTek20);
            }
            // The SendOrPostCallback is what ClientBase posts back to the synchronization context
            // that was current when InvokeAsync was called, so the completion handler runs there
            // rather than on an I/O thread.
            if ((this.onIssueEncryptedLevel2SaleMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagTek20Completed);
            }
            // The order of the sixteen values in this array is the order the begin delegate
            // receives in inValues, so inserting or reordering an argument here shifts every index
            // it reads.
            base.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleMagTek20Delegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strMaskTrack1,
                        strMaskTrack2,
                        strMaskTrack3,
                        strDeviceSN,
                        strCustomerCode,
                        strPurchaseOrderNumber,
                        strTaxAmount,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedLevel2SaleMagTek20Delegate, this.onIssueEncryptedLevel2SaleMagTek20CompletedDelegate, userState);
        }

        /// <summary>
        /// Explicit interface implementations like this one are visible only through a
        /// TXRetail31Soap reference, and EditorBrowsable Advanced keeps them out of default
        /// IntelliSense listings; callers normally use the string-argument overload instead.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthIdTechResponse TXRetail31Soap.IssueEncryptedPreAuthIdTech(IssueEncryptedPreAuthIdTechRequest request) {
            // Forwards the wrapped request unchanged to the channel proxy that ClientBase builds
            // for the contract; no checks or conversions happen at this layer.
            return base.Channel.IssueEncryptedPreAuthIdTech(request);
        }

        /// <summary>
        /// Synchronous call for this PreAuth operation. It blocks until the service replies, and a
        /// communication failure or fault surfaces as an exception from the channel call.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // The request has two levels: an outer request object and a Body whose fields hold the
            // twelve arguments. Body must be assigned before any field is set, or the assignments
            // below would hit a null Body.
            IssueEncryptedPreAuthIdTechRequest inValue = new IssueEncryptedPreAuthIdTechRequest();
            inValue.Body = new IssueEncryptedPreAuthIdTechRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack = strEncTrack;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The cast is needed because the overload that takes the request object is an explicit
            // interface member, so it cannot be reached through the class type; without the cast,
            // this line would not compile.
            IssueEncryptedPreAuthIdTechResponse retVal = ((TXRetail31Soap)(this)).IssueEncryptedPreAuthIdTech(inValue);
            // Only the result inside the response Body is returned to the caller; anything else in
            // the response wrapper is dropped here.
            return retVal.Body.IssueEncryptedPreAuthIdTechResult;
        }
        
        /// <summary>
        /// Asynchronous-pattern half of the explicit implementation. callback and asyncState go
        /// straight to the channel, which hands them back when the operation finishes.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedPreAuthIdTech(IssueEncryptedPreAuthIdTechRequest request, System.AsyncCallback callback, object asyncState) {
            // The IAsyncResult returned here must later be passed to the matching End method,
            // which is where the reply or any error is actually read.
            return base.Channel.BeginIssueEncryptedPreAuthIdTech(request, callback, asyncState);
        }
        
        /// <summary>
        /// Begin overload taking plain strings. It fills the request exactly as the synchronous
        /// overload does, then starts the call without waiting for it.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // This field-by-field copy repeats the one in the synchronous overload, so a new
            // argument has to be added in both places and also in the Async packing and unpacking.
            IssueEncryptedPreAuthIdTechRequest inValue = new IssueEncryptedPreAuthIdTechRequest();
            inValue.Body = new IssueEncryptedPreAuthIdTechRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack = strEncTrack;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // As in the synchronous overload, the cast is what reaches the explicit interface
            // Begin method that takes the request object.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedPreAuthIdTech(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes the call started by the explicit Begin. Any fault raised while the call ran is
        /// thrown from here, not from Begin.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthIdTechResponse TXRetail31Soap.EndIssueEncryptedPreAuthIdTech(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthIdTech(result);
        }
        
        /// <summary>
        /// Public End counterpart. It returns only the result inside the response Body, so code
        /// using Begin/End directly gets the same value the synchronous overload returns.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthIdTech(System.IAsyncResult result) {
            // Calling through the interface cast reaches the explicit End implementation, which
            // talks to the channel.
            IssueEncryptedPreAuthIdTechResponse retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedPreAuthIdTech(result);
            return retVal.Body.IssueEncryptedPreAuthIdTechResult;
        }
        
        /// <summary>
        /// Begin delegate used by the Async method. InvokeAsync passes it the array built there,
        /// and each position maps to exactly one argument, e.g. index 7 is strKSN and index 11 is
        /// strEntryMode, so the array must hold at least twelve elements.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthIdTech(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // A null element casts to a null string without error; an element of another type
            // would throw InvalidCastException here.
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
            // The callback and asyncState passed in come from ClientBase, not from the user, so
            // completion goes back through InvokeAsync's own machinery.
            return this.BeginIssueEncryptedPreAuthIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// End delegate used by the Async method. The one-element array it returns becomes the
        /// Results of the completed event arguments.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthIdTech(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthIdTech(result);
            // Putting the result at index 0 is the layout the completed event arguments receive as
            // e.Results.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs when InvokeAsync posts the completion. state is always the
        /// InvokeAsyncCompletedEventArgs that ClientBase built, which is why the cast below is done
        /// without a check.
        /// </summary>
        private void OnIssueEncryptedPreAuthIdTechCompleted(object state) {
            // With no subscriber, nothing is raised, and the result and any error from this call
            // are silently discarded.
            if ((this.IssueEncryptedPreAuthIdTechCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Results, Error, Cancelled and UserState are passed on as they are; a failed call
                // reports its exception in Error instead of throwing it to the caller.
                this.IssueEncryptedPreAuthIdTechCompleted(this, new IssueEncryptedPreAuthIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload that passes a null userState, so its completions carry no caller
        /// token and cannot be told apart by state.
        /// </summary>
        public void IssueEncryptedPreAuthIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Main Async overload. Calling it again before an earlier call completes starts another
        /// independent request through the same cached delegates.
        /// </summary>
        public void IssueEncryptedPreAuthIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // The same lazily created, cached delegate pattern is used for every Async operation
            // in this class.
            if ((this.onBeginIssueEncryptedPreAuthIdTechDelegate == null)) {
                this.onBeginIssueEncryptedPreAuthIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthIdTech);
            }
            if ((this.onEndIssueEncryptedPreAuthIdTechDelegate == null)) {
                this.onEndIssueEncryptedPreAuthIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedPreAuthIdTech);
            }
            if ((this.onIssueEncryptedPreAuthIdTechCompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthIdTechCompleted);
            }
            // Twelve values go into the array in the order OnBeginIssueEncryptedPreAuthIdTech
            // reads them, indices 0 to 11.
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
        /// Explicit forwarding implementation for the sixteen-argument PreAuth operation whose name
        /// ends in Magensa10; like the others, it adds nothing around the channel call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthMagensa10Response TXRetail31Soap.IssueEncryptedPreAuthMagensa10(IssueEncryptedPreAuthMagensa10Request request) {
            return base.Channel.IssueEncryptedPreAuthMagensa10(request);
        }
        
        /// <summary>
        /// Synchronous wrapper with sixteen string arguments. It differs from the twelve-argument
        /// operation by taking three track values plus strMPData, strMPStatus and strCardHolder
        /// instead of a single strEncTrack and strDeviceSN.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedPreAuthMagensa10Request inValue = new IssueEncryptedPreAuthMagensa10Request();
            inValue.Body = new IssueEncryptedPreAuthMagensa10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // Routed through the interface cast for the same reason as in the other synchronous
            // wrappers.
            IssueEncryptedPreAuthMagensa10Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedPreAuthMagensa10(inValue);
            // Returns the result field that belongs to this operation; each response type has its
            // own result property name.
            return retVal.Body.IssueEncryptedPreAuthMagensa10Result;
        }
        
        /// <summary>
        /// Explicit Begin for this operation; it passes the callback and state to the channel
        /// unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedPreAuthMagensa10(IssueEncryptedPreAuthMagensa10Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagensa10(request, callback, asyncState);
        }
        
        /// <summary>
        /// Begin overload with plain strings, building the same sixteen-field Body as the
        /// synchronous overload.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            IssueEncryptedPreAuthMagensa10Request inValue = new IssueEncryptedPreAuthMagensa10Request();
            inValue.Body = new IssueEncryptedPreAuthMagensa10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // Starts the call; the returned IAsyncResult must reach
            // EndIssueEncryptedPreAuthMagensa10 to get the result or see any error.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedPreAuthMagensa10(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Ends the call through the channel; faults from the call are thrown here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthMagensa10Response TXRetail31Soap.EndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagensa10(result);
        }
        
        /// <summary>
        /// Takes the result out of the response Body for callers using Begin/End directly.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result) {
            IssueEncryptedPreAuthMagensa10Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedPreAuthMagensa10(result);
            return retVal.Body.IssueEncryptedPreAuthMagensa10Result;
        }
        
        /// <summary>
        /// Unpacks the sixteen positions InvokeAsync hands over; for example, index 8 is strKSN and
        /// index 12 is strAllowDuplicates.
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
            // Index 15 is the last slot, so the Async method's array must have exactly this
            // sixteen-element layout.
            string strEntryMode = ((string)(inValues[15]));
            // Passes ClientBase's callback and state through, so the completion goes back into
            // InvokeAsync.
            return this.BeginIssueEncryptedPreAuthMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the single result so it becomes Results in the completion arguments.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagensa10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises the completed event only if it has subscribers; otherwise the outcome is dropped.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagensa10Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagensa10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Error, Cancelled and UserState come from ClientBase's completion arguments
                // unchanged.
                this.IssueEncryptedPreAuthMagensa10Completed(this, new IssueEncryptedPreAuthMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without a caller token; it forwards a null userState.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Creates the three delegates on first use and then queues the call through InvokeAsync.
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
            // Sixteen values in the order OnBeginIssueEncryptedPreAuthMagensa10 reads them; the
            // two methods must stay in step.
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
        /// Explicit forwarding implementation for the thirteen-argument operation whose name ends
        /// in Magensa20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthMagensa20Response TXRetail31Soap.IssueEncryptedPreAuthMagensa20(IssueEncryptedPreAuthMagensa20Request request) {
            return base.Channel.IssueEncryptedPreAuthMagensa20(request);
        }
        
        /// <summary>
        /// Synchronous wrapper taking three masked-track strings and strDeviceSN in place of the
        /// encrypted tracks and strKSN used by the sixteen-argument operation.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedPreAuthMagensa20Request inValue = new IssueEncryptedPreAuthMagensa20Request();
            inValue.Body = new IssueEncryptedPreAuthMagensa20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The interface cast reaches the explicit member that sends the request object.
            IssueEncryptedPreAuthMagensa20Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedPreAuthMagensa20(inValue);
            // Returns the result carried in the response Body.
            return retVal.Body.IssueEncryptedPreAuthMagensa20Result;
        }
        
        /// <summary>
        /// Explicit Begin; no checks or conversions happen before the channel call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedPreAuthMagensa20(IssueEncryptedPreAuthMagensa20Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagensa20(request, callback, asyncState);
        }
        
        /// <summary>
        /// Begin overload that builds the thirteen-field Body in the same order as the synchronous
        /// overload.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            IssueEncryptedPreAuthMagensa20Request inValue = new IssueEncryptedPreAuthMagensa20Request();
            inValue.Body = new IssueEncryptedPreAuthMagensa20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The IAsyncResult returned must be handed to EndIssueEncryptedPreAuthMagensa20.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedPreAuthMagensa20(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Explicit End; errors from the remote call appear here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthMagensa20Response TXRetail31Soap.EndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagensa20(result);
        }
        
        /// <summary>
        /// Public End that returns only the result inside the response Body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result) {
            IssueEncryptedPreAuthMagensa20Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedPreAuthMagensa20(result);
            return retVal.Body.IssueEncryptedPreAuthMagensa20Result;
        }
        
        /// <summary>
        /// Reads thirteen positions, 0 to 12; for example, index 8 is strDeviceSN and index 12 is
        /// strEntryMode.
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
            // Hands ClientBase's callback and state through to the public Begin overload.
            return this.BeginIssueEncryptedPreAuthMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// The returned one-element array becomes Results in the completion arguments.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises the event only if it has handlers; a call with no handler ends without any signal
        /// to the caller.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagensa20Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagensa20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // A failure arrives in Error and is not thrown here.
                this.IssueEncryptedPreAuthMagensa20Completed(this, new IssueEncryptedPreAuthMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Forwards with a null userState.
        /// </summary>
        public void IssueEncryptedPreAuthMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedPreAuthMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Same cached-delegate setup as the other Async methods, followed by InvokeAsync.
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
            // Thirteen values in the exact order OnBeginIssueEncryptedPreAuthMagensa20 unpacks
            // them.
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
        /// Explicit forwarding implementation for the sixteen-argument operation whose name ends in
        /// MagTek10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthMagTek10Response TXRetail31Soap.IssueEncryptedPreAuthMagTek10(IssueEncryptedPreAuthMagTek10Request request) {
            return base.Channel.IssueEncryptedPreAuthMagTek10(request);
        }
        
        /// <summary>
        /// Synchronous wrapper whose sixteen arguments match the Magensa10 variant name for name
        /// and in order; only the request and response types differ.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedPreAuthMagTek10Request inValue = new IssueEncryptedPreAuthMagTek10Request();
            inValue.Body = new IssueEncryptedPreAuthMagTek10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // Uses the interface cast to reach the explicit member that sends the request object.
            IssueEncryptedPreAuthMagTek10Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedPreAuthMagTek10(inValue);
            // Returns this operation's own result property from the response Body.
            return retVal.Body.IssueEncryptedPreAuthMagTek10Result;
        }
        
        /// <summary>
        /// Explicit Begin that forwards to the channel unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedPreAuthMagTek10(IssueEncryptedPreAuthMagTek10Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthMagTek10(request, callback, asyncState);
        }
        
        /// <summary>
        /// Begin overload with plain strings; it fills the same sixteen fields in the same order as
        /// the synchronous overload.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            IssueEncryptedPreAuthMagTek10Request inValue = new IssueEncryptedPreAuthMagTek10Request();
            inValue.Body = new IssueEncryptedPreAuthMagTek10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // Starts the call; its IAsyncResult must reach the matching End method below.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedPreAuthMagTek10(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Explicit End for this operation; any fault raised by the remote call is thrown from
        /// here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthMagTek10Response TXRetail31Soap.EndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthMagTek10(result);
        }
    }
}
