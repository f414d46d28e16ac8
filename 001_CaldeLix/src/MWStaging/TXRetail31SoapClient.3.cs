/*
 * Client-side proxy methods for several retail card-sale operations of a SOAP service, each
 * callable in three styles: blocking, a Begin/End pair built on IAsyncResult, and an event-based
 * Async call that reports through a Completed event. Public overloads take the operation's fields
 * as separate strings and copy them into a request wrapper's Body. They pass that wrapper to an
 * explicit interface implementation, which hands it to the WCF channel held by ClientBase, and
 * then unwrap the result from the reply's Body. The event-based path packs the same strings into
 * an object array for ClientBase.InvokeAsync, which calls a private OnBegin method that unpacks
 * them by position and calls the public Begin overload. OnEnd wraps the End result in a one-item
 * array, and OnCompleted raises the event with it. The three delegates for that path live in
 * per-operation fields, created on first use and reused afterward.
 */
namespace CaldeLix.MWStaging {
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedDebitSaleMagTek10Response TXRetail31Soap.EndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result) {
            // Hands back the raw response message for an IAsyncResult that came from the matching
            // Begin call on this client's channel; the public End overload below reads the result
            // out of its Body.
            return base.Channel.EndIssueEncryptedDebitSaleMagTek10(result);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result) {
            // The interface cast is required: both End methods take only an IAsyncResult, so a
            // plain this.End call would resolve to this public method and recurse. Through the
            // cast, the explicit implementation above gets the response message, and only the
            // Body's result goes back to the caller.
            return ((TXRetail31Soap)(this)).EndIssueEncryptedDebitSaleMagTek10(result).Body.IssueEncryptedDebitSaleMagTek10Result;
        }
        
        /// <summary>
        /// Runs as ClientBase's BeginOperationDelegate when the userState Async overload further
        /// down starts a call. inValues is the array that overload built, so every index read here
        /// must line up with that array's element order.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Each slot is cast back to string, and a null slot stays null. Eighteen slots are
            // read, 0 through 17, so adding or moving a parameter means changing this list, the
            // Async array and the Begin call together.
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
            string strPINBlock = ((string)(inValues[11]));
            string strKeySerialNumber = ((string)(inValues[12]));
            string strCardHolder = ((string)(inValues[13]));
            string strSurchargeDetail = ((string)(inValues[14]));
            string strCashbackInfo = ((string)(inValues[15]));
            string strAllowDuplicates = ((string)(inValues[16]));
            string strRegisterNum = ((string)(inValues[17]));
            // Forwards to the public Begin overload, which builds the request wrapper. Callback
            // and asyncState come from ClientBase and must pass through unchanged so that
            // ClientBase can later finish the call and collect its result.
            return this.BeginIssueEncryptedDebitSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// Runs as the EndOperationDelegate once the channel signals completion. It calls the
        /// public End overload, so the value kept is the unwrapped status object rather than the
        /// response message.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagTek10(result);
            // ClientBase stores this array as Results on the completion args, so the status object
            // ends up at index 0 of e.Results in the Completed handler.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs as the SendOrPostCallback that InvokeAsync posts through the synchronization
        /// context captured when the call started. A caller that started the call on a UI thread
        /// therefore gets the event back on that thread.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagTek10Completed(object state) {
            // When no handler is subscribed, nothing happens, and both the result and any
            // exception carried in e.Error are dropped.
            if ((this.IssueEncryptedDebitSaleMagTek10Completed != null)) {
                // State is the InvokeAsyncCompletedEventArgs that ClientBase built. It carries the
                // Results array from OnEnd or, when Begin or End threw, the exception in Error.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Results, Error, Cancelled and UserState are copied into the operation's own
                // event args. UserState is the object the caller passed to the Async overload,
                // which lets one handler tell several outstanding calls apart.
                this.IssueEncryptedDebitSaleMagTek10Completed(this, new IssueEncryptedDebitSaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek10.
        /// </summary>
        public void IssueEncryptedDebitSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            // Passes null as userState, so handlers see a null UserState and cannot tell apart
            // concurrent calls started through this overload.
            this.IssueEncryptedDebitSaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek10.
        /// </summary>
        public void IssueEncryptedDebitSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            // The three delegates are created on the first call and stored in fields for reuse on
            // later calls. Each wraps an instance method, so they stay bound to this client
            // object.
            if ((this.onBeginIssueEncryptedDebitSaleMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedDebitSaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagTek10);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagTek10Delegate == null)) {
                this.onEndIssueEncryptedDebitSaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagTek10);
            }
            if ((this.onIssueEncryptedDebitSaleMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedDebitSaleMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagTek10Completed);
            }
            // InvokeAsync calls the Begin delegate with this array, calls the End delegate when
            // the exchange completes, and then posts the Completed delegate. The order of these
            // eighteen strings fixes the indices OnBegin reads, with strName at 0 and
            // strRegisterNum at 17.
            base.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagTek10Delegate, new object[] {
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
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates,
                        strRegisterNum}, this.onEndIssueEncryptedDebitSaleMagTek10Delegate, this.onIssueEncryptedDebitSaleMagTek10CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedDebitSaleMagTek20Response TXRetail31Soap.IssueEncryptedDebitSaleMagTek20(IssueEncryptedDebitSaleMagTek20Request request) {
            // Sends the request message over the channel and blocks until the reply arrives.
            // Service faults and communication failures reach the caller as exceptions rather than
            // as a result value.
            return base.Channel.IssueEncryptedDebitSaleMagTek20(request);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek20.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            // Builds the request message from the separate strings. Body has to exist before the
            // field assignments, since each one writes through inValue.Body.
            IssueEncryptedDebitSaleMagTek20Request inValue = new IssueEncryptedDebitSaleMagTek20Request();
            inValue.Body = new IssueEncryptedDebitSaleMagTek20RequestBody();
            // Values are copied as given, with no checks here. The amount, the duplicates flag and
            // the register number all travel as strings and are interpreted only by the service.
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            // The cast to the interface selects the explicit implementation, which takes and
            // returns message wrappers instead of separate strings.
            IssueEncryptedDebitSaleMagTek20Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedDebitSaleMagTek20(inValue);
            // Only the result held in the reply's Body reaches the caller.
            return retVal.Body.IssueEncryptedDebitSaleMagTek20Result;
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedDebitSaleMagTek20(IssueEncryptedDebitSaleMagTek20Request request, System.AsyncCallback callback, object asyncState) {
            // Starts the send on the channel and returns at once. Callback fires when the reply is
            // in, and the returned IAsyncResult must later be handed to the matching End method.
            return base.Channel.BeginIssueEncryptedDebitSaleMagTek20(request, callback, asyncState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            // Uses the same packing as the blocking overload. Both must set the same fields so
            // that the blocking and asynchronous paths send identical requests.
            IssueEncryptedDebitSaleMagTek20Request inValue = new IssueEncryptedDebitSaleMagTek20Request();
            inValue.Body = new IssueEncryptedDebitSaleMagTek20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            // Routes through the interface cast so the request-message overload is chosen;
            // callback and asyncState pass through untouched.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedDebitSaleMagTek20(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedDebitSaleMagTek20Response TXRetail31Soap.EndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result) {
            // Must receive the IAsyncResult returned by the Begin chain above. It completes the
            // exchange, and any failure of the call is rethrown here rather than at Begin.
            return base.Channel.EndIssueEncryptedDebitSaleMagTek20(result);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result) {
            // Unwraps the result through the interface cast for the same reason as the first End
            // method: a direct call would pick this public overload again.
            return ((TXRetail31Soap)(this)).EndIssueEncryptedDebitSaleMagTek20(result).Body.IssueEncryptedDebitSaleMagTek20Result;
        }
        
        /// <summary>
        /// This operation's index map has 15 slots, 0 through 14. strMaskTrack1 to strMaskTrack3
        /// sit at 5 to 7, strDeviceSN at 8 and strRegisterNum at 14, matching the array in the
        /// userState Async overload below.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagTek20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            string strDeviceSN = ((string)(inValues[8]));
            string strPINBlock = ((string)(inValues[9]));
            string strKeySerialNumber = ((string)(inValues[10]));
            string strSurchargeDetail = ((string)(inValues[11]));
            string strCashbackInfo = ((string)(inValues[12]));
            string strAllowDuplicates = ((string)(inValues[13]));
            string strRegisterNum = ((string)(inValues[14]));
            // Hands the unpacked values to the public Begin overload, keeping ClientBase's
            // callback and asyncState.
            return this.BeginIssueEncryptedDebitSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// Called by ClientBase after the reply arrives. If the End call throws, ClientBase catches
        /// the exception and reports it as e.Error instead of letting it reach the caller.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagTek20(result);
            // The single-item array becomes e.Results, with the status object at index 0.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Posted through the captured synchronization context, like the other Completed handlers
        /// in this class.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagTek20Completed(object state) {
            // Without subscribers, the outcome of the call, success or error, is discarded.
            if ((this.IssueEncryptedDebitSaleMagTek20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Forwards all four parts of the completion args into this operation's event args,
                // keeping the caller's UserState.
                this.IssueEncryptedDebitSaleMagTek20Completed(this, new IssueEncryptedDebitSaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek20.
        /// </summary>
        public void IssueEncryptedDebitSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            // Convenience overload that starts the call with a null userState.
            this.IssueEncryptedDebitSaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedDebitSaleMagTek20.
        /// </summary>
        public void IssueEncryptedDebitSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            // Delegates are built lazily on the first Async call and reused on every later one.
            if ((this.onBeginIssueEncryptedDebitSaleMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedDebitSaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagTek20);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagTek20Delegate == null)) {
                this.onEndIssueEncryptedDebitSaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagTek20);
            }
            if ((this.onIssueEncryptedDebitSaleMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedDebitSaleMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagTek20Completed);
            }
            // InvokeAsync returns without waiting, and the result is available only through the
            // Completed event. The array holds fifteen strings in the order OnBegin expects.
            base.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagTek20Delegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strMaskTrack1,
                        strMaskTrack2,
                        strMaskTrack3,
                        strDeviceSN,
                        strPINBlock,
                        strKeySerialNumber,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates,
                        strRegisterNum}, this.onEndIssueEncryptedDebitSaleMagTek20Delegate, this.onIssueEncryptedDebitSaleMagTek20CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleIdTech.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleIdTechResponse TXRetail31Soap.IssueEncryptedLevel2SaleIdTech(IssueEncryptedLevel2SaleIdTechRequest request) {
            // Sends a Level2 sale request and waits for the reply. The reply carries a
            // RetailLevel2TransactionStatusInfo2 instead of the RetailTransactionStatusInfo2
            // returned by the debit operations above.
            return base.Channel.IssueEncryptedLevel2SaleIdTech(request);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleIdTech.
        /// </summary>
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Creates the request wrapper and its Body before filling in fields.
            IssueEncryptedLevel2SaleIdTechRequest inValue = new IssueEncryptedLevel2SaleIdTechRequest();
            inValue.Body = new IssueEncryptedLevel2SaleIdTechRequestBody();
            // Unlike the debit operations, this one takes a single strEncTrack together with
            // strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strTransactionId and
            // strEntryMode. All are copied without checks.
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack = strEncTrack;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // The interface cast reaches the explicit message-based implementation.
            IssueEncryptedLevel2SaleIdTechResponse retVal = ((TXRetail31Soap)(this)).IssueEncryptedLevel2SaleIdTech(inValue);
            // Returns only the Level2 status object from the reply Body.
            return retVal.Body.IssueEncryptedLevel2SaleIdTechResult;
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleIdTech.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedLevel2SaleIdTech(IssueEncryptedLevel2SaleIdTechRequest request, System.AsyncCallback callback, object asyncState) {
            // Starts the channel call and returns immediately. The IAsyncResult it returns is what
            // the End method needs.
            return base.Channel.BeginIssueEncryptedLevel2SaleIdTech(request, callback, asyncState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleIdTech.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // Packs the same fifteen fields as the blocking overload, so both paths send the same
            // request.
            IssueEncryptedLevel2SaleIdTechRequest inValue = new IssueEncryptedLevel2SaleIdTechRequest();
            inValue.Body = new IssueEncryptedLevel2SaleIdTechRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack = strEncTrack;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            // Passes the packed request through the interface cast, along with the untouched
            // callback and asyncState.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedLevel2SaleIdTech(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleIdTech.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleIdTechResponse TXRetail31Soap.EndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result) {
            // Completes the channel call for an IAsyncResult from the Begin above; failures of the
            // call surface here.
            return base.Channel.EndIssueEncryptedLevel2SaleIdTech(result);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleIdTech.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result) {
            // Unwraps the Level2 status object, using the interface cast to avoid calling this
            // overload again.
            return ((TXRetail31Soap)(this)).EndIssueEncryptedLevel2SaleIdTech(result).Body.IssueEncryptedLevel2SaleIdTechResult;
        }
        
        /// <summary>
        /// Index map: strEncTrack at 5, strKSN at 7, strTaxAmount at 10, strTransactionId at 13 and
        /// strEntryMode at 14. It has to stay in step with the array in the userState Async
        /// overload below.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleIdTech(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack = ((string)(inValues[5]));
            string strDeviceSN = ((string)(inValues[6]));
            string strKSN = ((string)(inValues[7]));
            string strCustomerCode = ((string)(inValues[8]));
            string strPurchaseOrderNumber = ((string)(inValues[9]));
            string strTaxAmount = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            string strRegisterNum = ((string)(inValues[12]));
            string strTransactionId = ((string)(inValues[13]));
            string strEntryMode = ((string)(inValues[14]));
            // Starts the call through the public Begin overload with ClientBase's callback and
            // state.
            return this.BeginIssueEncryptedLevel2SaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Collects the unwrapped Level2 result once ClientBase sees the call complete.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleIdTech(result);
            // Stored by ClientBase as e.Results, with the result at index 0.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises the Level2 sale's Completed event on the synchronization context captured at call
        /// start.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleIdTechCompleted(object state) {
            // When no handler is attached, the result and any error are dropped.
            if ((this.IssueEncryptedLevel2SaleIdTechCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Copies results, error, cancellation flag and UserState into the operation's
                // event args.
                this.IssueEncryptedLevel2SaleIdTechCompleted(this, new IssueEncryptedLevel2SaleIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleIdTech.
        /// </summary>
        public void IssueEncryptedLevel2SaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Starts the call with a null userState.
            this.IssueEncryptedLevel2SaleIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleIdTech.
        /// </summary>
        public void IssueEncryptedLevel2SaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Creates each delegate once and reuses it on later calls.
            if ((this.onBeginIssueEncryptedLevel2SaleIdTechDelegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleIdTech);
            }
            if ((this.onEndIssueEncryptedLevel2SaleIdTechDelegate == null)) {
                this.onEndIssueEncryptedLevel2SaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleIdTech);
            }
            if ((this.onIssueEncryptedLevel2SaleIdTechCompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleIdTechCompleted);
            }
            // The fifteen strings here must stay in the order OnBegin reads them. InvokeAsync
            // returns at once, and the outcome arrives through the Completed event.
            base.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleIdTechDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strEncTrack,
                        strDeviceSN,
                        strKSN,
                        strCustomerCode,
                        strPurchaseOrderNumber,
                        strTaxAmount,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueEncryptedLevel2SaleIdTechDelegate, this.onIssueEncryptedLevel2SaleIdTechCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleMagensa10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleMagensa10Response TXRetail31Soap.IssueEncryptedLevel2SaleMagensa10(IssueEncryptedLevel2SaleMagensa10Request request) {
            // Sends the Level2 request message for this operation and blocks for the reply,
            // surfacing faults as exceptions.
            return base.Channel.IssueEncryptedLevel2SaleMagensa10(request);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleMagensa10.
        /// </summary>
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Builds the wrapper and its Body first, since every field below is set through
            // inValue.Body.
            IssueEncryptedLevel2SaleMagensa10Request inValue = new IssueEncryptedLevel2SaleMagensa10Request();
            inValue.Body = new IssueEncryptedLevel2SaleMagensa10RequestBody();
            // This operation carries three encrypted tracks with strKSN, strMPData, strMPStatus
            // and strCardHolder, plus the Level2 fields, for nineteen values in all. Each is
            // copied as given.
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
            // The interface cast selects the explicit implementation that talks to the channel.
            IssueEncryptedLevel2SaleMagensa10Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedLevel2SaleMagensa10(inValue);
            // Returns the Level2 status object taken from the reply Body.
            return retVal.Body.IssueEncryptedLevel2SaleMagensa10Result;
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleMagensa10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedLevel2SaleMagensa10(IssueEncryptedLevel2SaleMagensa10Request request, System.AsyncCallback callback, object asyncState) {
            // Begins the channel call without blocking; the returned IAsyncResult must go to the
            // matching End.
            return base.Channel.BeginIssueEncryptedLevel2SaleMagensa10(request, callback, asyncState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleMagensa10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // Same nineteen-field packing as the blocking overload, so either path sends the same
            // request.
            IssueEncryptedLevel2SaleMagensa10Request inValue = new IssueEncryptedLevel2SaleMagensa10Request();
            inValue.Body = new IssueEncryptedLevel2SaleMagensa10RequestBody();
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
            // Passes the request, callback and asyncState through the interface cast.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedLevel2SaleMagensa10(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleMagensa10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedLevel2SaleMagensa10Response TXRetail31Soap.EndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result) {
            // Finishes the exchange for an IAsyncResult from the Begin above, rethrowing any
            // failure of the call.
            return base.Channel.EndIssueEncryptedLevel2SaleMagensa10(result);
        }
        
        /// <summary>
        /// Implements the operation IssueEncryptedLevel2SaleMagensa10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result) {
            // Unwraps the Level2 result, using the interface cast so this public overload is not
            // called again.
            return ((TXRetail31Soap)(this)).EndIssueEncryptedLevel2SaleMagensa10(result).Body.IssueEncryptedLevel2SaleMagensa10Result;
        }
        
        /// <summary>
        /// Index map of nineteen slots, 0 through 18: the encrypted tracks at 5 to 7, strKSN at 8,
        /// strCardHolder at 11, strTaxAmount at 14 and strEntryMode at 18. It must match the array
        /// built by this operation's Async overload.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            string strCustomerCode = ((string)(inValues[12]));
            string strPurchaseOrderNumber = ((string)(inValues[13]));
            string strTaxAmount = ((string)(inValues[14]));
            string strAllowDuplicates = ((string)(inValues[15]));
            string strRegisterNum = ((string)(inValues[16]));
            string strTransactionId = ((string)(inValues[17]));
            string strEntryMode = ((string)(inValues[18]));
            // Forwards the unpacked values and ClientBase's callback and state to the public Begin
            // overload.
            return this.BeginIssueEncryptedLevel2SaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Called by ClientBase on completion. An exception from End is reported as e.Error instead
        /// of propagating.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagensa10(result);
            // One-item array that ClientBase exposes as e.Results, with the result at index 0.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises this operation's Completed event through the synchronization context captured
        /// when the call began.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagensa10Completed(object state) {
            // No subscribers means the outcome is not reported anywhere.
            if ((this.IssueEncryptedLevel2SaleMagensa10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Builds this operation's event args from the completion data, keeping the
                // caller's UserState so handlers can match results to calls.
                this.IssueEncryptedLevel2SaleMagensa10Completed(this, new IssueEncryptedLevel2SaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
    }
}
