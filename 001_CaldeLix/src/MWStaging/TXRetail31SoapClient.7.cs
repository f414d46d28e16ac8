/*
 * Client-side calls for one SOAP contract: encrypted card sales, a keyed balance check and a keyed
 * cash-benefit sale, most offered as a blocking call, a Begin/End pair and an event-based Async
 * call. Each public method copies its flat string arguments into a request wrapper's Body. It then
 * hands the wrapper to an explicit implementation of the contract interface, which forwards it to
 * the channel held by ClientBase. The reply comes back as a response wrapper whose Body carries
 * one result object. The event-based methods go through ClientBase.InvokeAsync, which calls the
 * private OnBegin, OnEnd and completion helpers in that order, passing arguments as an object
 * array whose positions must match on both sides. The helper delegates are created on first use
 * and kept in instance fields for reuse.
 */
namespace CaldeLix.MWStaging {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {

        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // Starts the asynchronous masked-track sale. The thirteen strings are copied
            // unchanged, with no validation or parsing, so a null or malformed value, such as a
            // non-numeric amount, reaches the service exactly as given. The returned IAsyncResult
            // must later be handed to EndIssueEncryptedSaleMagensa20.
            IssueEncryptedSaleMagensa20Request inValue = new IssueEncryptedSaleMagensa20Request();
            // The request's fields live on a separate Body object, which is created here before
            // any of them are assigned.
            inValue.Body = new IssueEncryptedSaleMagensa20RequestBody();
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
            // The interface cast selects the contract's wrapper-based Begin rather than this
            // string overload; callback and asyncState pass through unchanged and come back when
            // the reply is ready.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedSaleMagensa20(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Explicit interface End: completes the channel call for the wrapper form and returns the
        /// whole response wrapper. Any fault or communication error recorded for the call is raised
        /// here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedSaleMagensa20Response TXRetail31Soap.EndIssueEncryptedSaleMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedSaleMagensa20(result);
        }

        /// <summary>
        /// Completes a call begun by BeginIssueEncryptedSaleMagensa20 and unwraps the result. The
        /// interface End yields the response wrapper, and the value is read from its Body. Pass the
        /// same IAsyncResult that Begin returned.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagensa20(System.IAsyncResult result) {
            return ((TXRetail31Soap)(this)).EndIssueEncryptedSaleMagensa20(result).Body.IssueEncryptedSaleMagensa20Result;
        }
        
        /// <summary>
        /// Adapter that InvokeAsync calls as its begin delegate. It reads the argument array by
        /// position, from index 0 (strName) to index 12 (strEntryMode), matching the array built in
        /// the userState overload of IssueEncryptedSaleMagensa20Async. A null element stays null; a
        /// non-string element would throw InvalidCastException.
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
            return this.BeginIssueEncryptedSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Adapter for the end delegate: completes the call and wraps the single result in a
        /// one-element array, which ClientBase delivers as Results. If End throws, ClientBase
        /// catches the exception and reports it as the Error of the completion arguments instead.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagensa20(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion callback, which ClientBase posts through the SynchronizationContext captured
        /// when InvokeAsync was called, so in a UI application handlers run on the calling thread.
        /// With no handler attached, nothing happens and the result is dropped. Otherwise the state
        /// is cast to ClientBase's completion arguments and copied into the operation's typed event
        /// arguments.
        /// </summary>
        private void OnIssueEncryptedSaleMagensa20Completed(object state) {
            if ((this.IssueEncryptedSaleMagensa20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagensa20Completed(this, new IssueEncryptedSaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload that forwards a null userState. Use the other overload when several
        /// calls may be outstanding and the handler must tell them apart.
        /// </summary>
        public void IssueEncryptedSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Event-based entry point; it does not wait for the reply, so the outcome, including any
        /// error, arrives only through IssueEncryptedSaleMagensa20Completed. The three delegates
        /// are built on the first call and reused afterwards, so later calls on the same client
        /// allocate none.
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
            // This element order is the contract with OnBeginIssueEncryptedSaleMagensa20, which
            // reads by index. For example, if a value were inserted before strDeviceSN here but
            // not there, the device serial would move to index 9 and be read as
            // strAllowDuplicates.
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
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedSaleMagTek10Response TXRetail31Soap.IssueEncryptedSaleMagTek10(IssueEncryptedSaleMagTek10Request request) {
            // Explicit synchronous member for the encrypted-track sale: sends the request wrapper
            // over the channel and blocks until the response wrapper or a fault arrives.
            return base.Channel.IssueEncryptedSaleMagTek10(request);
        }

        /// <summary>
        /// Blocking encrypted-track sale taking sixteen strings. Beyond the fields the masked-track
        /// sales share, it carries three encrypted tracks plus strKSN, strMPData, strMPStatus and
        /// strCardHolder. Channel faults and timeouts propagate to the caller as exceptions.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedSaleMagTek10Request inValue = new IssueEncryptedSaleMagTek10Request();
            inValue.Body = new IssueEncryptedSaleMagTek10RequestBody();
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
            // The cast reaches the explicit member above, which performs the actual channel call;
            // the result sits inside the response Body.
            IssueEncryptedSaleMagTek10Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedSaleMagTek10(inValue);
            return retVal.Body.IssueEncryptedSaleMagTek10Result;
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedSaleMagTek10(IssueEncryptedSaleMagTek10Request request, System.AsyncCallback callback, object asyncState) {
            // Starts the channel's asynchronous send of the prepared wrapper; the returned
            // IAsyncResult is the token the matching End needs.
            return base.Channel.BeginIssueEncryptedSaleMagTek10(request, callback, asyncState);
        }
        
        /// <summary>
        /// Begin form of the encrypted-track sale. It fills the request field for field like the
        /// blocking method, so a field added to one must be added to the other, then starts the
        /// call without waiting.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            IssueEncryptedSaleMagTek10Request inValue = new IssueEncryptedSaleMagTek10Request();
            inValue.Body = new IssueEncryptedSaleMagTek10RequestBody();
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
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedSaleMagTek10(inValue, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedSaleMagTek10Response TXRetail31Soap.EndIssueEncryptedSaleMagTek10(System.IAsyncResult result) {
            // Explicit End: returns the raw response wrapper and raises any error the channel
            // recorded for this call.
            return base.Channel.EndIssueEncryptedSaleMagTek10(result);
        }
        
        /// <summary>
        /// Public End for the encrypted-track sale. It must receive the IAsyncResult from
        /// BeginIssueEncryptedSaleMagTek10, not one from another operation, and it returns the
        /// result taken from the response Body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagTek10(System.IAsyncResult result) {
            IssueEncryptedSaleMagTek10Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedSaleMagTek10(result);
            return retVal.Body.IssueEncryptedSaleMagTek10Result;
        }
        
        /// <summary>
        /// Unpacks the sixteen-element array built by the userState overload of
        /// IssueEncryptedSaleMagTek10Async. Positions differ between operations: index 8 holds
        /// strKSN here but strDeviceSN in the masked-track variants, so each array must be kept in
        /// step with its own reader.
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
            return this.BeginIssueEncryptedSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the single result in a one-element array for ClientBase, which hands it on as
        /// Results to OnIssueEncryptedSaleMagTek10Completed.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagTek10(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagTek10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedSaleMagTek10Completed with typed arguments copied from ClientBase's
        /// completion state: results, error, cancellation flag and user state. It is skipped when
        /// no handler is subscribed.
        /// </summary>
        private void OnIssueEncryptedSaleMagTek10Completed(object state) {
            if ((this.IssueEncryptedSaleMagTek10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagTek10Completed(this, new IssueEncryptedSaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without user state; it forwards null, so the completion arguments carry a null
        /// UserState.
        /// </summary>
        public void IssueEncryptedSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Creates and caches the begin, end and completion delegates on first use. It then queues
        /// the call through InvokeAsync and returns without waiting for the service.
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
            // These sixteen elements are read back by index in OnBeginIssueEncryptedSaleMagTek10,
            // so the order must match that method exactly.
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
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedSaleMagTek20Response TXRetail31Soap.IssueEncryptedSaleMagTek20(IssueEncryptedSaleMagTek20Request request) {
            // Explicit synchronous member for the second masked-track sale; it blocks on the
            // channel until the response wrapper or a fault comes back.
            return base.Channel.IssueEncryptedSaleMagTek20(request);
        }
        
        /// <summary>
        /// Blocking form taking the same thirteen strings, in the same order, as the first
        /// masked-track operation. It targets a different service operation with its own request
        /// and response types, so the two wrappers cannot be swapped.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedSaleMagTek20Request inValue = new IssueEncryptedSaleMagTek20Request();
            inValue.Body = new IssueEncryptedSaleMagTek20RequestBody();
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
            // The interface cast routes the wrapper to the explicit member above, which calls the
            // channel.
            IssueEncryptedSaleMagTek20Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedSaleMagTek20(inValue);
            return retVal.Body.IssueEncryptedSaleMagTek20Result;
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedSaleMagTek20(IssueEncryptedSaleMagTek20Request request, System.AsyncCallback callback, object asyncState) {
            // Forwards the wrapper to the channel's Begin; callback and asyncState are passed
            // through untouched.
            return base.Channel.BeginIssueEncryptedSaleMagTek20(request, callback, asyncState);
        }
        
        /// <summary>
        /// Begin form: the same field copy as the blocking method above, then the channel call
        /// starts and this method returns without waiting.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            IssueEncryptedSaleMagTek20Request inValue = new IssueEncryptedSaleMagTek20Request();
            inValue.Body = new IssueEncryptedSaleMagTek20RequestBody();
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
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedSaleMagTek20(inValue, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedSaleMagTek20Response TXRetail31Soap.EndIssueEncryptedSaleMagTek20(System.IAsyncResult result) {
            // Explicit End; surfaces any channel fault raised while completing the call.
            return base.Channel.EndIssueEncryptedSaleMagTek20(result);
        }
        
        /// <summary>
        /// Completes a call started by BeginIssueEncryptedSaleMagTek20 and returns the result from
        /// the response Body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagTek20(System.IAsyncResult result) {
            IssueEncryptedSaleMagTek20Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedSaleMagTek20(result);
            return retVal.Body.IssueEncryptedSaleMagTek20Result;
        }
        
        /// <summary>
        /// Reads the thirteen-element array from IssueEncryptedSaleMagTek20Async by fixed index, 0
        /// for strName through 12 for strEntryMode, then delegates to the public Begin overload.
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
        /// Turns the typed result into the one-element array that ClientBase passes on as Results.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagTek20(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagTek20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion callback. When a handler is attached, it copies results, error, cancellation
        /// flag and user state into the operation's typed event arguments.
        /// </summary>
        private void OnIssueEncryptedSaleMagTek20Completed(object state) {
            if ((this.IssueEncryptedSaleMagTek20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagTek20Completed(this, new IssueEncryptedSaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload of the event-based call that forwards a null userState.
        /// </summary>
        public void IssueEncryptedSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedSaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Same lazy delegate caching as the other event-based methods. It then calls InvokeAsync
        /// with the arguments in the order OnBeginIssueEncryptedSaleMagTek20 reads them.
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
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedEBTBalanceCheckResponse TXRetail31Soap.IssueKeyedEBTBalanceCheck(IssueKeyedEBTBalanceCheckRequest request) {
            // Explicit synchronous member for the keyed balance check; it sends the wrapper over
            // the channel and blocks for the reply.
            return base.Channel.IssueKeyedEBTBalanceCheck(request);
        }
        
        /// <summary>
        /// Blocking balance check. It takes strPAN, strExpDate, strPINBlock, strKeySerialNumber and
        /// strBasisType in place of track fields, sends no amount, and returns a different result
        /// type from the sales. The nine strings are passed through unvalidated.
        /// </summary>
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            IssueKeyedEBTBalanceCheckRequest inValue = new IssueKeyedEBTBalanceCheckRequest();
            inValue.Body = new IssueKeyedEBTBalanceCheckRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strBasisType = strBasisType;
            // The cast selects the explicit member above, which makes the channel call.
            IssueKeyedEBTBalanceCheckResponse retVal = ((TXRetail31Soap)(this)).IssueKeyedEBTBalanceCheck(inValue);
            return retVal.Body.IssueKeyedEBTBalanceCheckResult;
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueKeyedEBTBalanceCheck(IssueKeyedEBTBalanceCheckRequest request, System.AsyncCallback callback, object asyncState) {
            // Starts the channel's asynchronous balance check with the prepared wrapper.
            return base.Channel.BeginIssueKeyedEBTBalanceCheck(request, callback, asyncState);
        }
        
        /// <summary>
        /// Begin form of the balance check: the nine strings go into the request Body, then the
        /// call starts. Pair it with EndIssueKeyedEBTBalanceCheck, using the IAsyncResult returned
        /// here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType, System.AsyncCallback callback, object asyncState) {
            IssueKeyedEBTBalanceCheckRequest inValue = new IssueKeyedEBTBalanceCheckRequest();
            inValue.Body = new IssueKeyedEBTBalanceCheckRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strBasisType = strBasisType;
            return ((TXRetail31Soap)(this)).BeginIssueKeyedEBTBalanceCheck(inValue, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedEBTBalanceCheckResponse TXRetail31Soap.EndIssueKeyedEBTBalanceCheck(System.IAsyncResult result) {
            // Explicit End: returns the raw response wrapper and raises any fault from the
            // channel.
            return base.Channel.EndIssueKeyedEBTBalanceCheck(result);
        }
        
        /// <summary>
        /// Returns the balance-check result from the response Body of a call begun with
        /// BeginIssueKeyedEBTBalanceCheck.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 EndIssueKeyedEBTBalanceCheck(System.IAsyncResult result) {
            IssueKeyedEBTBalanceCheckResponse retVal = ((TXRetail31Soap)(this)).EndIssueKeyedEBTBalanceCheck(result);
            return retVal.Body.IssueKeyedEBTBalanceCheckResult;
        }
        
        /// <summary>
        /// Reads the nine-element array from IssueKeyedEBTBalanceCheckAsync. Because this operation
        /// has no amount, index 4 holds strPAN, the slot where the sale operations keep strAmount.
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
        /// Wraps the balance-check result in a one-element array for ClientBase.
        /// </summary>
        private object[] OnEndIssueKeyedEBTBalanceCheck(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTBalanceCheck(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueKeyedEBTBalanceCheckCompleted when subscribed. The result, or the error
        /// ClientBase caught, travels in the typed event arguments.
        /// </summary>
        private void OnIssueKeyedEBTBalanceCheckCompleted(object state) {
            if ((this.IssueKeyedEBTBalanceCheckCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTBalanceCheckCompleted(this, new IssueKeyedEBTBalanceCheckCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload that passes a null userState.
        /// </summary>
        public void IssueKeyedEBTBalanceCheckAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            this.IssueKeyedEBTBalanceCheckAsync(strName, strSiteId, strKey, strOrderNumber, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strBasisType, null);
        }
        
        /// <summary>
        /// Creates the three delegates on first use, then queues the balance check through
        /// InvokeAsync without waiting for the reply.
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
            // Nine elements, in the order OnBeginIssueKeyedEBTBalanceCheck reads them by index.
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
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedEBTCashBenefitSaleResponse TXRetail31Soap.IssueKeyedEBTCashBenefitSale(IssueKeyedEBTCashBenefitSaleRequest request) {
            // Explicit synchronous member for the keyed cash-benefit sale; it blocks on the
            // channel call.
            return base.Channel.IssueKeyedEBTCashBenefitSale(request);
        }
        
        /// <summary>
        /// Blocking keyed cash-benefit sale taking thirteen strings. It combines the balance
        /// check's card fields with strAmount, strCardHolder, strSurchargeDetail, strCashbackInfo
        /// and strAllowDuplicates, and shares the balance check's result type rather than the
        /// sales'.
        /// </summary>
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            IssueKeyedEBTCashBenefitSaleRequest inValue = new IssueKeyedEBTCashBenefitSaleRequest();
            inValue.Body = new IssueKeyedEBTCashBenefitSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            // The cast reaches the explicit member above, which sends the request over the channel
            // and waits for the reply or a fault.
            IssueKeyedEBTCashBenefitSaleResponse retVal = ((TXRetail31Soap)(this)).IssueKeyedEBTCashBenefitSale(inValue);
            // The result is read straight from the response Body, which is dereferenced without a
            // null check.
            return retVal.Body.IssueKeyedEBTCashBenefitSaleResult;
        }
    }
}
