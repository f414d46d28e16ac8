/*
 * Exposes a SOAP retail payment service contract through a WCF ClientBase proxy, and offers each
 * remote operation in three call styles. The first is a blocking call that returns the status
 * object. The second is a Begin/End pair that forwards to the channel's asynchronous contract
 * methods. The third is an event-based Async method, which packs its string arguments into an
 * object array and hands it to ClientBase.InvokeAsync. InvokeAsync then calls the OnBegin helper,
 * which unpacks the array by position and calls Begin, and the OnEnd helper, which wraps End's
 * result in a one-element array; the OnCompleted helper raises the matching Completed event with
 * that array, the error, the cancellation flag and the user state. Each operation's three delegate
 * fields are filled on the first Async call and reused afterwards, and every argument, amounts and
 * flags included, travels as an unparsed string.
 */
namespace SolveTia.ObleVio {
    using System;

    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>, SolveTia.ObleVio.TXRetail31Soap {
        
        /// <summary>
        /// Receives the state that ClientBase posts through the AsyncOperation it creates when
        /// InvokeAsync starts, so under a UI SynchronizationContext the event is raised on the
        /// thread that began the call rather than on an I/O thread.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleIdTechCompleted(object state) {
            // When nobody has subscribed, the completion is dropped here, including any exception
            // carried in Error, so a failed call with no handler leaves no trace; subscribe before
            // calling the Async method.
            if ((this.IssueEncryptedLevel2SaleIdTechCompleted != null)) {
                // The cast depends on ClientBase passing its InvokeAsyncCompletedEventArgs as the
                // posted state; any other object reaching this callback would throw
                // InvalidCastException.
                System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Results is whatever the end delegate returned and Error is any exception raised
                // while ending the call; both, with Cancelled and UserState, are handed on
                // unchanged to the operation-specific event args.
                this.IssueEncryptedLevel2SaleIdTechCompleted(this, new IssueEncryptedLevel2SaleIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Passes a null user state, so if several calls made through this overload overlap, their
        /// Completed handlers cannot tell the calls apart by UserState.
        /// </summary>
        public void IssueEncryptedLevel2SaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Returns at once without blocking; the outcome arrives only through the
        /// IssueEncryptedLevel2SaleIdTechCompleted event, and userState is carried untouched to
        /// that event's UserState so the caller can match each completion to its request.
        /// </summary>
        public void IssueEncryptedLevel2SaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // The three delegates are built on the first Async call for this operation and reused
            // by every later call on the same client instance.
            if ((this.onBeginIssueEncryptedLevel2SaleIdTechDelegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleIdTechDelegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleIdTech);
            }
            // The end delegate turns the IAsyncResult into the object[] that later shows up as
            // Results in the completed callback.
            if ((this.onEndIssueEncryptedLevel2SaleIdTechDelegate == null)) {
                this.onEndIssueEncryptedLevel2SaleIdTechDelegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleIdTech);
            }
            // A SendOrPostCallback is required because ClientBase delivers completion through
            // AsyncOperation.Post rather than by calling the handler directly.
            if ((this.onIssueEncryptedLevel2SaleIdTechCompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleIdTechCompleted);
            }
            // The array order is a contract with the begin helper, which reads each value back by
            // index: these 15 values take indices 0 to 14, strName at 0 and strEntryMode at 14,
            // and reordering only one side silently swaps the fields sent to the service.
            this.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleIdTechDelegate, new object[] {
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
        /// Blocks until the SOAP reply arrives and returns the deserialized status; faults and
        /// communication errors surface as exceptions thrown by the channel call. Magensa10 and
        /// MagTek10 take the same 19 parameters in the same order and return the same type,
        /// differing only in which contract operation they call.
        /// </summary>
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Every value, including strAmount, strTaxAmount and strAllowDuplicates, goes through
            // as the caller's string, so formatting is entirely the caller's responsibility.
            return base.Channel.IssueEncryptedLevel2SaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// EditorBrowsableState.Advanced hides this Begin/End pair from default IntelliSense
        /// listings; the methods stay public. Begin returns immediately, the callback fires when
        /// the channel finishes, and asyncState comes back as IAsyncResult.AsyncState.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // The returned IAsyncResult must later be passed to
            // EndIssueEncryptedLevel2SaleMagensa10, which is the only place the result or any
            // error of this call can be collected.
            return base.Channel.BeginIssueEncryptedLevel2SaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Called with the IAsyncResult from the matching Begin; it blocks if the exchange is still
        /// running and rethrows any fault or communication exception raised during the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result) {
            // Forwards to the channel's End method, which turns the completed exchange into the
            // status object.
            return base.Channel.EndIssueEncryptedLevel2SaleMagensa10(result);
        }
        
        /// <summary>
        /// Matches the BeginOperationDelegate signature so ClientBase can start the call with the
        /// array built in IssueEncryptedLevel2SaleMagensa10Async; that array must hold exactly 19
        /// strings in the order read below.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // A cast of a null element yields null, so a null argument passed to the Async method
            // reaches the service as null rather than failing here.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // The three encrypted tracks occupy indices 5, 6 and 7, directly after strAmount at 4.
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            // strKSN sits at index 8, between the last track and strMPData.
            string strKSN = ((string)(inValues[8]));
            // strMPData at 9 and strMPStatus at 10 are the pair that most distinguishes this
            // layout from the 16-value Magensa20 layout.
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strCardHolder = ((string)(inValues[11]));
            // strCustomerCode is at index 12 here, whereas the Magensa20 layout puts it at 9, so
            // the two unpacking helpers are not interchangeable.
            string strCustomerCode = ((string)(inValues[12]));
            string strPurchaseOrderNumber = ((string)(inValues[13]));
            string strTaxAmount = ((string)(inValues[14]));
            string strAllowDuplicates = ((string)(inValues[15]));
            string strRegisterNum = ((string)(inValues[16]));
            string strTransactionId = ((string)(inValues[17]));
            // The highest index read is 18; an array with fewer than 19 elements would throw
            // IndexOutOfRangeException at the first missing index.
            string strEntryMode = ((string)(inValues[18]));
            // callback and asyncState belong to ClientBase and are passed through unchanged so its
            // own completion handling can locate the pending operation.
            return this.BeginIssueEncryptedLevel2SaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// EndOperationDelegate must return object[], so the single status object is wrapped in a
        /// one-element array that becomes Results in the completed event args; if End throws, that
        /// exception is what ClientBase reports as Error.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result) {
            // This call is where a SOAP fault raised by the service for this request is thrown on
            // the asynchronous path.
            SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagensa10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raised on the context captured when IssueEncryptedLevel2SaleMagensa10Async was called;
        /// without a subscriber the result and any error are dropped.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagensa10Completed(object state) {
            if ((this.IssueEncryptedLevel2SaleMagensa10Completed != null)) {
                // The cast relies on ClientBase posting its own InvokeAsyncCompletedEventArgs to
                // this callback.
                System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // The one-element array from OnEndIssueEncryptedLevel2SaleMagensa10 arrives here
                // as e.Results and is passed on unchanged with the error, cancellation flag and
                // user state.
                this.IssueEncryptedLevel2SaleMagensa10Completed(this, new IssueEncryptedLevel2SaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Same as the overload below with a null user state, which leaves overlapping calls
        /// indistinguishable in the Completed handler.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Non-blocking start of the Magensa10 sale; the result is delivered only through
        /// IssueEncryptedLevel2SaleMagensa10Completed, and userState is carried through to that
        /// event as UserState.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Cached after the first call, so later calls on this client reuse the same begin
            // adapter.
            if ((this.onBeginIssueEncryptedLevel2SaleMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagensa10Delegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagensa10);
            }
            // The end adapter is what wraps the status object in the array the completed callback
            // receives.
            if ((this.onEndIssueEncryptedLevel2SaleMagensa10Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagensa10Delegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagensa10);
            }
            // Bound to OnIssueEncryptedLevel2SaleMagensa10Completed, which ClientBase invokes via
            // AsyncOperation.Post once the call ends.
            if ((this.onIssueEncryptedLevel2SaleMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagensa10Completed);
            }
            // These 19 values must stay in the same order OnBeginIssueEncryptedLevel2SaleMagensa10
            // reads them; for example strMPData is placed at index 9 and strMPStatus at 10, and
            // swapping only one side would send each field under the other's name.
            this.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleMagensa10Delegate, new object[] {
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
        /// Magensa20 takes 16 parameters: three masked tracks plus strDeviceSN instead of the
        /// encrypted tracks, strKSN, strMPData, strMPStatus and strCardHolder used by Magensa10,
        /// and it returns the same Level2 status type.
        /// </summary>
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Blocks on the channel call; exceptions from the service or transport propagate to
            // the caller.
            return base.Channel.IssueEncryptedLevel2SaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Hidden from default IntelliSense by the Advanced setting; starts the call and returns an
        /// IAsyncResult that must be passed to EndIssueEncryptedLevel2SaleMagensa20 to obtain the
        /// result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // The callback and asyncState go straight to the channel, which calls the callback
            // when the exchange completes.
            return base.Channel.BeginIssueEncryptedLevel2SaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks until the exchange started by BeginIssueEncryptedLevel2SaleMagensa20 finishes,
        /// then returns the status or rethrows its error.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result) {
            // Forwards to the channel's End method for this operation.
            return base.Channel.EndIssueEncryptedLevel2SaleMagensa20(result);
        }
        
        /// <summary>
        /// Begin adapter for the Magensa20 layout; ClientBase passes the 16-element array built in
        /// IssueEncryptedLevel2SaleMagensa20Async.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // The masked tracks take indices 5 to 7, the same slots the encrypted tracks use in
            // the 10 layouts.
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            // strDeviceSN is at index 8, the slot strKSN occupies in the 10 layouts.
            string strDeviceSN = ((string)(inValues[8]));
            // From here the indices run 9 to 15, three lower than in the 10 layouts;
            // strCustomerCode at 9 here versus 12 there.
            string strCustomerCode = ((string)(inValues[9]));
            string strPurchaseOrderNumber = ((string)(inValues[10]));
            string strTaxAmount = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            // Index 15 is the last, so the array must hold 16 elements.
            string strEntryMode = ((string)(inValues[15]));
            // ClientBase's callback and asyncState are passed through unchanged so its completion
            // logic can find this call.
            return this.BeginIssueEncryptedLevel2SaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the status object in a one-element array, the shape EndOperationDelegate requires
        /// and the shape later seen as Results.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs on the context captured when IssueEncryptedLevel2SaleMagensa20Async started; with
        /// no subscriber the outcome is discarded.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagensa20Completed(object state) {
            if ((this.IssueEncryptedLevel2SaleMagensa20Completed != null)) {
                // Valid only because ClientBase posts its InvokeAsyncCompletedEventArgs as the
                // state.
                System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Hands the results array, error, cancellation flag and user state to the
                // Magensa20 event args unchanged.
                this.IssueEncryptedLevel2SaleMagensa20Completed(this, new IssueEncryptedLevel2SaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null user state; overlapping calls through this overload cannot be told apart in the
        /// handler.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Returns immediately; the status arrives through
        /// IssueEncryptedLevel2SaleMagensa20Completed with userState echoed as UserState.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Begin, end and completion delegates for Magensa20 are created on the first Async
            // call and reused afterwards.
            if ((this.onBeginIssueEncryptedLevel2SaleMagensa20Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagensa20Delegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagensa20);
            }
            // The end adapter converts the IAsyncResult into the one-element results array.
            if ((this.onEndIssueEncryptedLevel2SaleMagensa20Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagensa20Delegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagensa20);
            }
            // Completion is routed through a SendOrPostCallback so ClientBase can post it to the
            // captured context.
            if ((this.onIssueEncryptedLevel2SaleMagensa20CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagensa20Completed);
            }
            // The 16 values must match the indices read by
            // OnBeginIssueEncryptedLevel2SaleMagensa20, for example strDeviceSN at 8 and
            // strEntryMode at 15.
            this.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleMagensa20Delegate, new object[] {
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
        /// MagTek10 has the same 19-parameter list and return type as Magensa10; only the contract
        /// operation on the channel differs.
        /// </summary>
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Blocks until the reply arrives; faults and transport errors are thrown from here.
            return base.Channel.IssueEncryptedLevel2SaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Advanced browsing hides this from default IntelliSense; the returned IAsyncResult must
        /// be handed to EndIssueEncryptedLevel2SaleMagTek10.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // The channel invokes the callback when the exchange completes, with asyncState
            // available as AsyncState.
            return base.Channel.BeginIssueEncryptedLevel2SaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks if still pending, then returns the status or rethrows the call's exception.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result) {
            // Forwards to the channel's End method for MagTek10.
            return base.Channel.EndIssueEncryptedLevel2SaleMagTek10(result);
        }
        
        /// <summary>
        /// Same 19-index layout as the Magensa10 adapter; the array comes from
        /// IssueEncryptedLevel2SaleMagTek10Async.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // Encrypted tracks at 5 to 7, followed by strKSN at 8.
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            string strKSN = ((string)(inValues[8]));
            // strMPData at 9 and strMPStatus at 10, then strCardHolder at 11.
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strCardHolder = ((string)(inValues[11]));
            string strCustomerCode = ((string)(inValues[12]));
            string strPurchaseOrderNumber = ((string)(inValues[13]));
            string strTaxAmount = ((string)(inValues[14]));
            string strAllowDuplicates = ((string)(inValues[15]));
            string strRegisterNum = ((string)(inValues[16]));
            string strTransactionId = ((string)(inValues[17]));
            // The last index read is 18, so the array must hold 19 elements.
            string strEntryMode = ((string)(inValues[18]));
            // ClientBase's callback and asyncState pass through unchanged.
            return this.BeginIssueEncryptedLevel2SaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// The status object is wrapped in a one-element array; an exception from End becomes the
        /// completed event's Error.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagTek10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raised on the captured context; without a subscriber the MagTek10 outcome, error
        /// included, is lost.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagTek10Completed(object state) {
            if ((this.IssueEncryptedLevel2SaleMagTek10Completed != null)) {
                // Relies on the posted state being ClientBase's InvokeAsyncCompletedEventArgs.
                System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Passes results, error, cancellation flag and user state through unchanged.
                this.IssueEncryptedLevel2SaleMagTek10Completed(this, new IssueEncryptedLevel2SaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload with a null user state.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Non-blocking MagTek10 start; the result comes through
        /// IssueEncryptedLevel2SaleMagTek10Completed, with userState echoed back.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Delegates are built on the first call and reused by later calls on this client.
            if ((this.onBeginIssueEncryptedLevel2SaleMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagTek10Delegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagTek10);
            }
            // The end adapter supplies the results array for the completed callback.
            if ((this.onEndIssueEncryptedLevel2SaleMagTek10Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagTek10Delegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagTek10);
            }
            // Bound to the MagTek10 completed handler, which ClientBase posts to the captured
            // context.
            if ((this.onIssueEncryptedLevel2SaleMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagTek10Completed);
            }
            // The order must match OnBeginIssueEncryptedLevel2SaleMagTek10: 19 values from strName
            // at 0 to strEntryMode at 18.
            this.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleMagTek10Delegate, new object[] {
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
        /// MagTek20 mirrors Magensa20: the same 16 parameters with masked tracks and strDeviceSN,
        /// and the same Level2 return type.
        /// </summary>
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Blocks on the channel; service or transport errors propagate to the caller.
            return base.Channel.IssueEncryptedLevel2SaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Hidden from default IntelliSense; the returned IAsyncResult must be passed to
        /// EndIssueEncryptedLevel2SaleMagTek20.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // Callback and asyncState go to the channel, which signals completion through the
            // callback.
            return base.Channel.BeginIssueEncryptedLevel2SaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks until the matching Begin completes, then returns the status or rethrows.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result) {
            // Forwards to the channel's End method for MagTek20.
            return base.Channel.EndIssueEncryptedLevel2SaleMagTek20(result);
        }
        
        /// <summary>
        /// Same 16-index layout as the Magensa20 adapter, fed by
        /// IssueEncryptedLevel2SaleMagTek20Async.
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
            // strDeviceSN at index 8, right after the masked tracks at 5 to 7.
            string strDeviceSN = ((string)(inValues[8]));
            string strCustomerCode = ((string)(inValues[9]));
            string strPurchaseOrderNumber = ((string)(inValues[10]));
            string strTaxAmount = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            // Index 15 is the highest read, so 16 elements are required.
            string strEntryMode = ((string)(inValues[15]));
            // ClientBase's callback and asyncState pass through unchanged.
            return this.BeginIssueEncryptedLevel2SaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the status in the one-element array that becomes Results.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagTek20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs on the captured context; without a subscriber the outcome is discarded.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagTek20Completed(object state) {
            if ((this.IssueEncryptedLevel2SaleMagTek20Completed != null)) {
                // Valid only for ClientBase's posted InvokeAsyncCompletedEventArgs.
                System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Forwards results, error, cancellation flag and user state unchanged.
                this.IssueEncryptedLevel2SaleMagTek20Completed(this, new IssueEncryptedLevel2SaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null user state; overlapping calls share an indistinguishable UserState.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Returns at once; the result arrives through IssueEncryptedLevel2SaleMagTek20Completed
        /// with userState echoed as UserState.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Delegates are created on the first call and reused afterwards.
            if ((this.onBeginIssueEncryptedLevel2SaleMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagTek20Delegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagTek20);
            }
            // The end adapter turns the IAsyncResult into the results array.
            if ((this.onEndIssueEncryptedLevel2SaleMagTek20Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagTek20Delegate = new System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagTek20);
            }
            // Completion is posted by ClientBase to the captured context through this callback.
            if ((this.onIssueEncryptedLevel2SaleMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagTek20Completed);
            }
            // These 16 values must match the indices read by
            // OnBeginIssueEncryptedLevel2SaleMagTek20, strMaskTrack1 at 5 through strEntryMode at
            // 15.
            this.InvokeAsync(this.onBeginIssueEncryptedLevel2SaleMagTek20Delegate, new object[] {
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
        /// Returns RetailTransactionStatusInfo2 rather than the Level2 type, and takes 12
        /// parameters with no customer code, purchase order number or tax amount; it blocks until
        /// the reply arrives.
        /// </summary>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Arguments go to the channel as the caller's strings; faults and transport errors are
            // thrown from here.
            return base.Channel.IssueEncryptedPreAuthIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Hidden from default IntelliSense; the IAsyncResult it returns must be passed to
        /// EndIssueEncryptedPreAuthIdTech to obtain the result.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // The channel calls the callback once the exchange completes, with asyncState exposed
            // as AsyncState.
            return base.Channel.BeginIssueEncryptedPreAuthIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Blocks until the pre-authorization started by the matching Begin completes, then returns
        /// its status or rethrows its exception.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthIdTech(System.IAsyncResult result) {
            // Forwards to the channel's End method, yielding the non-Level2 status type.
            return base.Channel.EndIssueEncryptedPreAuthIdTech(result);
        }
    }
}
