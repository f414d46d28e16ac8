/*
 * Implements client members for sale operations of the TXRetail31Soap contract in up to three
 * shapes: a blocking call, a Begin/End pair and an event-based Async form, all ending at the
 * channel proxy that ClientBase supplies. The blocking and Begin forms copy their string arguments
 * into a request wrapper whose Body has one field per argument. They send it through an explicit
 * interface member that calls base.Channel, then unwrap the single result from the response Body.
 * The Async form packs the arguments into an object array and gives it to ClientBase.InvokeAsync
 * with three cached delegates: OnBegin unpacks the array by index and calls the Begin form, OnEnd
 * calls the End form and wraps its result in a one-element array, and OnCompleted raises the typed
 * Completed event. The order each Async method writes into its array must match the indexes its
 * OnBegin method reads back.
 */
namespace CaldeLix.MWStaging {

    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {

        /// <summary>
        /// Overload without user state: forwards every argument unchanged and passes null as
        /// userState, so the completion reported for this call carries a null UserState.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Starts the Magensa10 sale without blocking and returns at once; the outcome arrives only
        /// through the completion callback wired up below. userState is handed back with the
        /// completion, which lets a caller that starts several calls tell them apart.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // The three delegates are built on first use and kept in fields, so later calls reuse
            // the same instances instead of allocating new ones.
            if ((this.onBeginIssueEncryptedLevel2SaleMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagensa10);
            }
            if ((this.onEndIssueEncryptedLevel2SaleMagensa10Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagensa10);
            }
            // ClientBase needs a SendOrPostCallback for the completion step, which it posts
            // through the synchronization context captured when InvokeAsync is called, such as a
            // UI thread.
            if ((this.onIssueEncryptedLevel2SaleMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagensa10Completed);
            }
            // The OnBegin method for this operation reads this array back by position: strName at
            // index 0 through strEntryMode at index 18, 19 values in all. Inserting or moving an
            // entry here without changing that reader shifts every later value into the wrong
            // request field.
            base.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleMagensa10Delegate, new object[] {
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
                        strCustomerCode,
                        strPurchaseOrderNumber,
                        strTaxAmount,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedLevel2SaleMagensa10Delegate, this.onIssueEncryptedLevel2SaleMagensa10CompletedDelegate, userState);
        }

        /// <summary>
        /// Explicit interface member that sends the already-built request wrapper to the channel.
        /// EditorBrowsable Advanced hides it from default IntelliSense lists, so callers are
        /// steered to the flat-parameter overload.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleMagensa20Response TXRetail31Soap.IssueEncryptedLevel2SaleMagensa20(IssueEncryptedLevel2SaleMagensa20Request request) {
            // The call blocks until the reply arrives, and any exception from the channel
            // propagates to the caller.
            return base.Channel.IssueEncryptedLevel2SaleMagensa20(request);
        }

        /// <summary>
        /// Blocking form for callers: copies 16 flat arguments into a request wrapper, sends it and
        /// returns only the result object from the reply body. The strings pass through as given,
        /// with no trimming, parsing or null check, so amounts and flags reach the wire exactly as
        /// the caller formatted them.
        /// </summary>
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // The wrapper and its Body are separate objects, so Body has to be assigned before any
            // field is set; otherwise the next line would dereference null.
            IssueEncryptedLevel2SaleMagensa20Request inValue = new IssueEncryptedLevel2SaleMagensa20Request();
            inValue.Body = new IssueEncryptedLevel2SaleMagensa20RequestBody();
            // Each argument goes to the Body field of the same name. A field left unset stays null
            // in the outgoing body.
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The cast is needed because the wrapper-taking member is implemented explicitly and
            // can only be reached through an interface reference; without it the call would not
            // resolve to that member.
            IssueEncryptedLevel2SaleMagensa20Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedLevel2SaleMagensa20(inValue);
            // Only the Result member of the reply body is handed back; the response wrapper is
            // discarded.
            return retVal.Body.IssueEncryptedLevel2SaleMagensa20Result;
        }

        /// <summary>
        /// Begin half of the wrapper-level asynchronous pair. It passes the caller's callback and
        /// state object to the channel untouched.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedLevel2SaleMagensa20(IssueEncryptedLevel2SaleMagensa20Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedLevel2SaleMagensa20(request, callback, asyncState);
        }

        /// <summary>
        /// Begin form with flat arguments: builds the same request as the blocking form and starts
        /// the call. The returned IAsyncResult must later go to
        /// EndIssueEncryptedLevel2SaleMagensa20 to collect the result or the exception.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // The request is built here separately from the blocking form, so a field added to the
            // request body has to be copied in both methods.
            IssueEncryptedLevel2SaleMagensa20Request inValue = new IssueEncryptedLevel2SaleMagensa20Request();
            inValue.Body = new IssueEncryptedLevel2SaleMagensa20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // As in the blocking form, the interface cast selects the explicit wrapper-taking
            // Begin member.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedLevel2SaleMagensa20(inValue, callback, asyncState);
        }

        /// <summary>
        /// End half of the wrapper-level pair: completes the channel call started by the matching
        /// Begin, and any exception from that call surfaces here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleMagensa20Response TXRetail31Soap.EndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedLevel2SaleMagensa20(result);
        }

        /// <summary>
        /// Public End form: passes the IAsyncResult to the explicit End member and unwraps the
        /// body's result, giving the same value the blocking form would return.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result) {
            // result has to be the object returned by the Begin call for this same operation.
            IssueEncryptedLevel2SaleMagensa20Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedLevel2SaleMagensa20(result);
            return retVal.Body.IssueEncryptedLevel2SaleMagensa20Result;
        }
        
        /// <summary>
        /// BeginOperationDelegate target for InvokeAsync: turns the object array from the Async
        /// method back into typed arguments and starts the call through the flat-parameter Begin
        /// form. It expects 16 values at indexes 0 to 15. A shorter array throws
        /// IndexOutOfRangeException, and a non-string element throws InvalidCastException.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // Indexes 5 to 7 hold the masked track values and index 8 the device serial number, in
            // the same order the Async method writes them.
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            string strDeviceSN = ((string)(inValues[8]));
            string strCustomerCode = ((string)(inValues[9]));
            string strPurchaseOrderNumber = ((string)(inValues[10]));
            string strTaxAmount = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            // Index 15 is the last slot, so strEntryMode is the sixteenth value.
            string strEntryMode = ((string)(inValues[15]));
            return this.BeginIssueEncryptedLevel2SaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// EndOperationDelegate target: completes the call and boxes its single result into a
        /// one-element array, which ClientBase stores as Results in the completion arguments.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result) {
            // An exception thrown by the End call leaves this method, and ClientBase reports it as
            // Error in the completion arguments instead of Results.
            SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion callback run after the call ends: converts the generic ClientBase completion
        /// arguments into this operation's typed event args and raises
        /// IssueEncryptedLevel2SaleMagensa20Completed.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagensa20Completed(object state) {
            // With no subscriber the method does nothing, so neither the result nor any error of
            // that call is reported.
            if ((this.IssueEncryptedLevel2SaleMagensa20Completed != null)) {
                // state is the InvokeAsyncCompletedEventArgs that ClientBase passes to this
                // callback.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Results, Error, Cancelled and UserState are passed through as they are. Results
                // is the one-element array built in OnEndIssueEncryptedLevel2SaleMagensa20.
                this.IssueEncryptedLevel2SaleMagensa20Completed(this, new IssueEncryptedLevel2SaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without user state: forwards to the overload below with userState set to null.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Event-based form of the Magensa20 sale. It returns at once, and the outcome is raised
        /// later through IssueEncryptedLevel2SaleMagensa20Completed.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each delegate field is checked and filled separately, so a field that is already set
            // is kept and only the null ones are created.
            if ((this.onBeginIssueEncryptedLevel2SaleMagensa20Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagensa20);
            }
            if ((this.onEndIssueEncryptedLevel2SaleMagensa20Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagensa20);
            }
            if ((this.onIssueEncryptedLevel2SaleMagensa20CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagensa20Completed);
            }
            // The 16 values are written in the order OnBeginIssueEncryptedLevel2SaleMagensa20
            // reads them: strName at 0, strEntryMode at 15.
            base.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleMagensa20Delegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedLevel2SaleMagensa20Delegate, this.onIssueEncryptedLevel2SaleMagensa20CompletedDelegate, userState);
        }

        /// <summary>
        /// Wrapper-level blocking member for the MagTek10 sale. It is explicit and hidden from
        /// default IntelliSense, and it calls the channel directly.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleMagTek10Response TXRetail31Soap.IssueEncryptedLevel2SaleMagTek10(IssueEncryptedLevel2SaleMagTek10Request request) {
            // The channel proxy sends the request and waits for the reply on the calling thread.
            return base.Channel.IssueEncryptedLevel2SaleMagTek10(request);
        }

        /// <summary>
        /// Blocking MagTek10 sale with 19 flat arguments: the encrypted track, KSN, MP data, MP
        /// status and cardholder values replace the masked-track and device serial number arguments
        /// of the 20 operations.
        /// </summary>
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // A new wrapper and Body are created on every call, so no request state carries over
            // between calls.
            IssueEncryptedLevel2SaleMagTek10Request inValue = new IssueEncryptedLevel2SaleMagTek10Request();
            inValue.Body = new IssueEncryptedLevel2SaleMagTek10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            // The encrypted track, KSN and MP values are copied as opaque strings; nothing in this
            // method decodes or checks them.
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The interface cast reaches the explicitly implemented wrapper-taking member.
            IssueEncryptedLevel2SaleMagTek10Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedLevel2SaleMagTek10(inValue);
            // The caller gets only the Result member of the reply body.
            return retVal.Body.IssueEncryptedLevel2SaleMagTek10Result;
        }

        /// <summary>
        /// Wrapper-level Begin for MagTek10, forwarded to the channel with the caller's callback
        /// and state.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedLevel2SaleMagTek10(IssueEncryptedLevel2SaleMagTek10Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedLevel2SaleMagTek10(request, callback, asyncState);
        }

        /// <summary>
        /// Begin form with flat arguments for MagTek10: fills a request the same way as the
        /// blocking form and returns the channel's IAsyncResult, which must later go to
        /// EndIssueEncryptedLevel2SaleMagTek10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // The field copying repeats the blocking form line for line; the two must stay in step
            // if the request body changes.
            IssueEncryptedLevel2SaleMagTek10Request inValue = new IssueEncryptedLevel2SaleMagTek10Request();
            inValue.Body = new IssueEncryptedLevel2SaleMagTek10RequestBody();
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
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The cast selects the explicit Begin member that takes the request wrapper.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedLevel2SaleMagTek10(inValue, callback, asyncState);
        }

        /// <summary>
        /// Wrapper-level End for MagTek10; an exception from the call is raised when this is
        /// called.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleMagTek10Response TXRetail31Soap.EndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedLevel2SaleMagTek10(result);
        }

        /// <summary>
        /// Public End for MagTek10: unwraps the result from the reply body, matching what the
        /// blocking form returns.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result) {
            IssueEncryptedLevel2SaleMagTek10Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedLevel2SaleMagTek10(result);
            return retVal.Body.IssueEncryptedLevel2SaleMagTek10Result;
        }
        
        /// <summary>
        /// Unpacks the 19-value array written by IssueEncryptedLevel2SaleMagTek10Async, indexes 0
        /// to 18, and starts the call through the flat-parameter Begin form. A 16-value array from
        /// the 20 operations would fail at index 16 with IndexOutOfRangeException.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // Indexes 5 to 11 carry the three encrypted tracks, KSN, MP data, MP status and
            // cardholder, in that order.
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            string strKSN = ((string)(inValues[8]));
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strCardHolder = ((string)(inValues[11]));
            // From index 12 on, the layout repeats the shared tail: customer code, purchase order,
            // tax amount, duplicates flag, register, transaction id and entry mode.
            string strCustomerCode = ((string)(inValues[12]));
            string strPurchaseOrderNumber = ((string)(inValues[13]));
            string strTaxAmount = ((string)(inValues[14]));
            string strAllowDuplicates = ((string)(inValues[15]));
            string strRegisterNum = ((string)(inValues[16]));
            string strTransactionId = ((string)(inValues[17]));
            // Index 18 is the last slot, so strEntryMode is the nineteenth value.
            string strEntryMode = ((string)(inValues[18]));
            return this.BeginIssueEncryptedLevel2SaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the MagTek10 call and wraps its result as the single element of the Results
        /// array.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagTek10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedLevel2SaleMagTek10Completed with typed args built from the generic
        /// ClientBase completion arguments.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagTek10Completed(object state) {
            // When no handler is attached, the completion is dropped without raising anything.
            if ((this.IssueEncryptedLevel2SaleMagTek10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // The typed args receive the same Results, Error, Cancelled and UserState values
                // that ClientBase supplied.
                this.IssueEncryptedLevel2SaleMagTek10Completed(this, new IssueEncryptedLevel2SaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without user state: userState becomes null in the forwarded call.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }

        /// <summary>
        /// Event-based MagTek10 sale: sets up the cached delegates, then hands the packed arguments
        /// to ClientBase.InvokeAsync and returns without waiting.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // The delegates are created only while their fields are null, so after the first call
            // every later call reuses them.
            if ((this.onBeginIssueEncryptedLevel2SaleMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagTek10);
            }
            if ((this.onEndIssueEncryptedLevel2SaleMagTek10Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagTek10);
            }
            // The completion callback is wrapped as a SendOrPostCallback so ClientBase can post it
            // to the captured synchronization context.
            if ((this.onIssueEncryptedLevel2SaleMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagTek10Completed);
            }
            // The array order must match OnBeginIssueEncryptedLevel2SaleMagTek10 index by index:
            // 19 entries, strName at 0 through strEntryMode at 18.
            base.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleMagTek10Delegate, new object[] {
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
                        strCustomerCode,
                        strPurchaseOrderNumber,
                        strTaxAmount,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedLevel2SaleMagTek10Delegate, this.onIssueEncryptedLevel2SaleMagTek10CompletedDelegate, userState);
        }

        /// <summary>
        /// Wrapper-level blocking member for the MagTek20 sale, forwarded straight to the channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleMagTek20Response TXRetail31Soap.IssueEncryptedLevel2SaleMagTek20(IssueEncryptedLevel2SaleMagTek20Request request) {
            // The reply wrapper is returned as is; the public overload unwraps it.
            return base.Channel.IssueEncryptedLevel2SaleMagTek20(request);
        }

        /// <summary>
        /// Blocking MagTek20 sale: takes the same 16 arguments as the Magensa20 form, masked tracks
        /// and device serial number included, but builds and sends the MagTek20 request type.
        /// </summary>
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // The request and reply types are specific to MagTek20, so they cannot be swapped with
            // the Magensa20 ones even though the fields match.
            IssueEncryptedLevel2SaleMagTek20Request inValue = new IssueEncryptedLevel2SaleMagTek20Request();
            inValue.Body = new IssueEncryptedLevel2SaleMagTek20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The cast reaches the explicit wrapper-taking member; this public overload only takes
            // flat arguments.
            IssueEncryptedLevel2SaleMagTek20Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedLevel2SaleMagTek20(inValue);
            return retVal.Body.IssueEncryptedLevel2SaleMagTek20Result;
        }

        /// <summary>
        /// Wrapper-level Begin for MagTek20, forwarded to the channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedLevel2SaleMagTek20(IssueEncryptedLevel2SaleMagTek20Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedLevel2SaleMagTek20(request, callback, asyncState);
        }

        /// <summary>
        /// Flat-parameter Begin for MagTek20; the IAsyncResult it returns is the one
        /// EndIssueEncryptedLevel2SaleMagTek20 expects.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // The request is filled here in the same order as the blocking form; a change to the
            // request body has to be made in both.
            IssueEncryptedLevel2SaleMagTek20Request inValue = new IssueEncryptedLevel2SaleMagTek20Request();
            inValue.Body = new IssueEncryptedLevel2SaleMagTek20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The interface cast picks the explicit Begin member taking the request wrapper.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedLevel2SaleMagTek20(inValue, callback, asyncState);
        }

        /// <summary>
        /// Wrapper-level End for MagTek20; an exception from the channel call is raised here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleMagTek20Response TXRetail31Soap.EndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedLevel2SaleMagTek20(result);
        }

        /// <summary>
        /// Public End for MagTek20: returns only the Result member of the reply body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result) {
            IssueEncryptedLevel2SaleMagTek20Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedLevel2SaleMagTek20(result);
            return retVal.Body.IssueEncryptedLevel2SaleMagTek20Result;
        }
        
        /// <summary>
        /// Turns the 16-value array from the MagTek20 Async method back into typed arguments,
        /// indexes 0 to 15, and starts the call through the flat-parameter Begin form.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagTek20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            string strDeviceSN = ((string)(inValues[8]));
            string strCustomerCode = ((string)(inValues[9]));
            string strPurchaseOrderNumber = ((string)(inValues[10]));
            string strTaxAmount = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            string strEntryMode = ((string)(inValues[15]));
            return this.BeginIssueEncryptedLevel2SaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the MagTek20 call and packs its result into a one-element array for the
        /// completion arguments.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagTek20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedLevel2SaleMagTek20Completed from the generic completion arguments
        /// that ClientBase passes as state.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagTek20Completed(object state) {
            // The event is raised only when a handler is attached; otherwise the outcome is not
            // reported.
            if ((this.IssueEncryptedLevel2SaleMagTek20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedLevel2SaleMagTek20Completed(this, new IssueEncryptedLevel2SaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without user state for the MagTek20 Async form: forwards the 16 arguments and
        /// passes null as userState.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
    }
}
