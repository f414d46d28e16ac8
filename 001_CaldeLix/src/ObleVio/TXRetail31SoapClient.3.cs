/*
 * Wraps several card-sale and pre-authorization operations of the TXRetail31Soap contract so each
 * can be called in three ways: blocking, as an IAsyncResult Begin/End pair, or event-based through
 * an XxxAsync method. The blocking and Begin/End members forward their string arguments unchanged
 * to base.Channel. The event-based path packs the arguments into an object array and hands it to
 * ClientBase.InvokeAsync with three cached delegates. The base class then calls OnBegin, which
 * unpacks the array by index and calls Begin, then OnEnd, which calls End and boxes the result,
 * and finally the Completed handler, which raises the public event. Packing and unpacking are
 * linked only by element order, so they must change together.
 */
namespace CaldeLix.ObleVio {
    using System;
    
    
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        /// <summary>
        /// Completion callback for IssueEncryptedLevel2SaleIdTech: InvokeAsync posts it when the
        /// call finishes. state is the base class's InvokeAsyncCompletedEventArgs, which carries
        /// the boxed results, any error, the cancel flag and the caller's userState.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleIdTechCompleted(object state) {
            // With no subscriber attached when the completion is posted, the outcome is dropped,
            // including any error, because nothing else observes it; callers of the Async method
            // need to subscribe before calling it.
            if ((this.IssueEncryptedLevel2SaleIdTechCompleted != null)) {
                // The unchecked cast relies on state being the InvokeAsyncCompletedEventArgs that
                // ClientBase supplies, which holds because this method is wired in as the
                // SendOrPostCallback passed to InvokeAsync.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Repackages the four fields into the operation-specific event args so subscribers
                // get a typed result; a failure reaches handlers through Error here rather than as
                // an exception from the Async call.
                this.IssueEncryptedLevel2SaleIdTechCompleted(this, new IssueEncryptedLevel2SaleIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Passes a null userState, so overlapping calls started through this overload cannot be
        /// told apart by UserState in the Completed handler.
        /// </summary>
        public void IssueEncryptedLevel2SaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Starts the call and returns immediately; the outcome arrives later through
        /// IssueEncryptedLevel2SaleIdTechCompleted. The base class keeps userState and hands it
        /// back unchanged as UserState in the completed event.
        /// </summary>
        public void IssueEncryptedLevel2SaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each of the three delegates is created on first use and kept in a field, so later
            // calls reuse the same instances; they hold no per-call data, since only the packed
            // array and userState differ between calls.
            if ((this.onBeginIssueEncryptedLevel2SaleIdTechDelegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleIdTech);
            }
            // The end delegate turns the finished IAsyncResult into the object array that later
            // appears as e.Results.
            if ((this.onEndIssueEncryptedLevel2SaleIdTechDelegate == null)) {
                this.onEndIssueEncryptedLevel2SaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleIdTech);
            }
            // InvokeAsync posts this callback through the AsyncOperation it creates, so the event
            // is raised on the synchronization context that was current when this method was
            // called, such as a UI thread, rather than on an I/O thread.
            if ((this.onIssueEncryptedLevel2SaleIdTechCompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleIdTechCompleted);
            }
            // The fifteen arguments go into the array in declaration order, and
            // OnBeginIssueEncryptedLevel2SaleIdTech receives this exact array. Because every
            // element is a string, inserting or reordering an element without matching the index
            // reads there still compiles and still casts, but silently sends values as the wrong
            // parameters.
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
        /// Blocking call. It sends all nineteen strings through the channel and waits for the
        /// RetailLevel2TransactionStatusInfo2 reply. Nothing is parsed or checked here, so
        /// strAmount and strTaxAmount travel as whatever text the caller supplies, and channel
        /// faults surface as exceptions from this call.
        /// </summary>
        public RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedLevel2SaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// EditorBrowsable Advanced keeps this Begin/End pair out of completion lists in editors
        /// that hide advanced members. It is the lower-level IAsyncResult form that
        /// OnBeginIssueEncryptedLevel2SaleMagensa10 builds on.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // Follows the Begin/End pattern: the channel invokes callback when the call completes,
            // and asyncState comes back on the returned IAsyncResult. That IAsyncResult must later
            // go to EndIssueEncryptedLevel2SaleMagensa10 to collect the result or the error.
            return base.Channel.BeginIssueEncryptedLevel2SaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Takes the IAsyncResult returned by the matching Begin call. The channel rethrows any
        /// fault from the call here, and waits if the call has not finished yet.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedLevel2SaleMagensa10(result);
        }
        
        /// <summary>
        /// Has the BeginOperationDelegate signature. InvokeAsync calls it with the array packed in
        /// IssueEncryptedLevel2SaleMagensa10Async, and it rebuilds the named arguments to call the
        /// public Begin method.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Indices 0 to 18 must match the packing order exactly. A null element casts to a null
            // string without error, while a non-string element would throw InvalidCastException
            // inside the async machinery.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            // Slot 8 holds strKSN in this nineteen-element layout, but strDeviceSN in the
            // sixteen-element Magensa20 and MagTek20 layouts, so an array packed for one operation
            // cannot be handed to another.
            string strKSN = ((string)(inValues[8]));
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strCardHolder = ((string)(inValues[11]));
            // The seven trailing fields shared with the sixteen-element layouts start at index 12
            // here rather than 9. Slots 8 to 11 hold four fields (strKSN, strMPData, strMPStatus,
            // strCardHolder), where those layouts have the single strDeviceSN slot, which shifts
            // every later index by 3.
            string strCustomerCode = ((string)(inValues[12]));
            string strPurchaseOrderNumber = ((string)(inValues[13]));
            string strTaxAmount = ((string)(inValues[14]));
            string strAllowDuplicates = ((string)(inValues[15]));
            string strRegisterNum = ((string)(inValues[16]));
            string strTransactionId = ((string)(inValues[17]));
            string strEntryMode = ((string)(inValues[18]));
            // callback and asyncState come from InvokeAsync and pass through untouched; the base
            // class uses them to learn when the call ends and to find its own bookkeeping.
            return this.BeginIssueEncryptedLevel2SaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Has the EndOperationDelegate signature. It calls End, which rethrows any fault, and the
        /// base class catches such an exception and reports it through e.Error instead of letting
        /// it escape.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result) {
            RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagensa10(result);
            // The single return value sits at index 0 of a one-element array, which is what the
            // completed event args are built from.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Also reached only through InvokeAsync's posted callback. It raises
        /// IssueEncryptedLevel2SaleMagensa10Completed when at least one handler is attached;
        /// otherwise the result is discarded.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagensa10Completed(object state) {
            if ((this.IssueEncryptedLevel2SaleMagensa10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // e.Results is the one-element array from OnEndIssueEncryptedLevel2SaleMagensa10
                // when the call succeeded; Error, Cancelled and UserState are copied across as
                // given.
                this.IssueEncryptedLevel2SaleMagensa10Completed(this, new IssueEncryptedLevel2SaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without userState; it forwards null, so UserState in the completed event will
        /// be null.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Event-based entry for the nineteen-argument operation. Each call starts an independent
        /// operation, and the cached delegates below are shared by all of them.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // The lazily created delegates bind this instance's OnBegin, OnEnd and Completed
            // methods; they are built once per client instance and then reused.
            if ((this.onBeginIssueEncryptedLevel2SaleMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagensa10);
            }
            if ((this.onEndIssueEncryptedLevel2SaleMagensa10Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagensa10);
            }
            if ((this.onIssueEncryptedLevel2SaleMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagensa10Completed);
            }
            // Packing order matches the index reads in OnBeginIssueEncryptedLevel2SaleMagensa10,
            // for example strName first at index 0 and strEntryMode last at index 18.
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
        /// Blocking form of the sixteen-argument sale. Masked tracks 1 to 3 and strDeviceSN replace
        /// the encrypted tracks and the four fields from strKSN through strCardHolder, while the
        /// return type stays RetailLevel2TransactionStatusInfo2.
        /// </summary>
        public RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedLevel2SaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Advanced Begin half for the sixteen-argument sale. It forwards to the channel's matching
        /// Begin operation with the caller's callback and asyncState unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedLevel2SaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// End half: pass it the IAsyncResult from BeginIssueEncryptedLevel2SaleMagensa20 to get
        /// the reply, or the rethrown fault.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedLevel2SaleMagensa20(result);
        }
        
        /// <summary>
        /// Unpacks the sixteen-element array built in IssueEncryptedLevel2SaleMagensa20Async,
        /// reading indices 0 through 15 in the same order they were packed.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            // Index 8 is strDeviceSN in this layout; the nineteen-element layouts keep strKSN in
            // this slot.
            string strDeviceSN = ((string)(inValues[8]));
            // strCustomerCode sits at index 9 here, against 12 in the nineteen-element layouts,
            // because this layout has one device field instead of four.
            string strCustomerCode = ((string)(inValues[9]));
            string strPurchaseOrderNumber = ((string)(inValues[10]));
            string strTaxAmount = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            string strRegisterNum = ((string)(inValues[13]));
            string strTransactionId = ((string)(inValues[14]));
            string strEntryMode = ((string)(inValues[15]));
            return this.BeginIssueEncryptedLevel2SaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Boxes the End result into a one-element array for the base class; a fault thrown by End
        /// ends up in e.Error of the completed event.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result) {
            RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedLevel2SaleMagensa20Completed only when a handler is attached; the
        /// cast holds because InvokeAsync always passes its own completed args to this callback.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagensa20Completed(object state) {
            if ((this.IssueEncryptedLevel2SaleMagensa20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedLevel2SaleMagensa20Completed(this, new IssueEncryptedLevel2SaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null userState overload for the sixteen-argument sale.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Non-blocking entry for the sixteen-argument sale; the result comes back through
        /// IssueEncryptedLevel2SaleMagensa20Completed on the captured synchronization context.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedLevel2SaleMagensa20Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagensa20);
            }
            if ((this.onEndIssueEncryptedLevel2SaleMagensa20Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagensa20);
            }
            if ((this.onIssueEncryptedLevel2SaleMagensa20CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagensa20Completed);
            }
            // The sixteen elements must stay in the order read by
            // OnBeginIssueEncryptedLevel2SaleMagensa20, with strEntryMode last at index 15.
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
        /// Same nineteen parameters and return type as IssueEncryptedLevel2SaleMagensa10, but it
        /// calls a different channel operation; the identical signatures do not make the two
        /// interchangeable.
        /// </summary>
        public RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedLevel2SaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Advanced Begin half for this nineteen-argument sale; callback and asyncState pass
        /// straight through to the channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedLevel2SaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Completes a call started by BeginIssueEncryptedLevel2SaleMagTek10; an IAsyncResult from
        /// a different operation's Begin does not belong here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedLevel2SaleMagTek10(result);
        }
        
        /// <summary>
        /// Rebuilds the nineteen named arguments from the array packed in
        /// IssueEncryptedLevel2SaleMagTek10Async, using the same index layout as the Magensa10
        /// adapter.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strEncTrack1 = ((string)(inValues[5]));
            string strEncTrack2 = ((string)(inValues[6]));
            string strEncTrack3 = ((string)(inValues[7]));
            // strKSN at index 8 and the three fields after it occupy the slots that the
            // sixteen-element layouts use for strDeviceSN and the shared trailing fields.
            string strKSN = ((string)(inValues[8]));
            string strMPData = ((string)(inValues[9]));
            string strMPStatus = ((string)(inValues[10]));
            string strCardHolder = ((string)(inValues[11]));
            // The shared trailing fields start here at index 12 and run to strEntryMode at 18.
            string strCustomerCode = ((string)(inValues[12]));
            string strPurchaseOrderNumber = ((string)(inValues[13]));
            string strTaxAmount = ((string)(inValues[14]));
            string strAllowDuplicates = ((string)(inValues[15]));
            string strRegisterNum = ((string)(inValues[16]));
            string strTransactionId = ((string)(inValues[17]));
            string strEntryMode = ((string)(inValues[18]));
            return this.BeginIssueEncryptedLevel2SaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the End result in a one-element array; the base class turns a fault thrown here
        /// into e.Error.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result) {
            RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagTek10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Fires IssueEncryptedLevel2SaleMagTek10Completed only when subscribed, passing through
        /// the boxed result, error, cancel flag and caller's userState.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagTek10Completed(object state) {
            if ((this.IssueEncryptedLevel2SaleMagTek10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedLevel2SaleMagTek10Completed(this, new IssueEncryptedLevel2SaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null userState overload for this nineteen-argument sale.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Starts this sale without blocking. The three cached delegates are created on first use,
        /// then InvokeAsync drives the Begin, End and completion steps in that order.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedLevel2SaleMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagTek10);
            }
            if ((this.onEndIssueEncryptedLevel2SaleMagTek10Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagTek10);
            }
            if ((this.onIssueEncryptedLevel2SaleMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagTek10Completed);
            }
            // Element order here defines the index layout read in
            // OnBeginIssueEncryptedLevel2SaleMagTek10; both sides must be edited together.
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
        /// Blocking form of this sixteen-argument sale, with the same parameters as
        /// IssueEncryptedLevel2SaleMagensa20 but a different channel operation. Arguments are sent
        /// unchanged.
        /// </summary>
        public RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedLevel2SaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Advanced Begin half; forwards all sixteen strings plus callback and asyncState to the
        /// channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedLevel2SaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Completes a call from BeginIssueEncryptedLevel2SaleMagTek20, returning the reply or
        /// rethrowing the call's fault.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedLevel2SaleMagTek20(result);
        }
        
        /// <summary>
        /// Reads indices 0 through 15 from the array built in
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
            // strDeviceSN at index 8, matching the Magensa20 layout rather than the
            // nineteen-element one.
            string strDeviceSN = ((string)(inValues[8]));
            // strCustomerCode at index 9; the remaining shared fields follow through strEntryMode
            // at 15.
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
        /// The one-element array returned here becomes e.Results for
        /// IssueEncryptedLevel2SaleMagTek20Completed.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result) {
            RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleMagTek20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Without a subscriber the completion, and any error it carries, is discarded.
        /// </summary>
        private void OnIssueEncryptedLevel2SaleMagTek20Completed(object state) {
            if ((this.IssueEncryptedLevel2SaleMagTek20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedLevel2SaleMagTek20Completed(this, new IssueEncryptedLevel2SaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null userState overload for this sixteen-argument sale.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueEncryptedLevel2SaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <summary>
        /// Event-based entry for this sixteen-argument sale; each call caches its three delegates
        /// on first use and reuses them afterwards.
        /// </summary>
        public void IssueEncryptedLevel2SaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueEncryptedLevel2SaleMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedLevel2SaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedLevel2SaleMagTek20);
            }
            if ((this.onEndIssueEncryptedLevel2SaleMagTek20Delegate == null)) {
                this.onEndIssueEncryptedLevel2SaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedLevel2SaleMagTek20);
            }
            if ((this.onIssueEncryptedLevel2SaleMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedLevel2SaleMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedLevel2SaleMagTek20Completed);
            }
            // Must mirror the index order read in OnBeginIssueEncryptedLevel2SaleMagTek20, from
            // strName at 0 to strEntryMode at 15.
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
        /// Blocking pre-authorization call with twelve arguments. It has no strCustomerCode,
        /// strPurchaseOrderNumber or strTaxAmount, and it returns RetailTransactionStatusInfo2
        /// rather than the Level2 status type used by the sales above.
        /// </summary>
        public RetailTransactionStatusInfo2 IssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            return base.Channel.IssueEncryptedPreAuthIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <summary>
        /// Advanced Begin half of the pre-authorization; forwards the twelve strings, callback and
        /// asyncState to the channel unchanged.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedPreAuthIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Pass it the IAsyncResult from BeginIssueEncryptedPreAuthIdTech; it returns the
        /// RetailTransactionStatusInfo2 reply or rethrows the call's fault.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthIdTech(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedPreAuthIdTech(result);
        }
    }
}
