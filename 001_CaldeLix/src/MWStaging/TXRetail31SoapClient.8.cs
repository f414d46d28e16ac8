/*
 * Adapts a SOAP service contract into typed calls that send one request per card or reference
 * operation and return the status object in the response body. Every operation comes in the same
 * set of shapes. A synchronous call and a Begin call copy their loose string arguments into a
 * request message. The matching End call and the sync call pull the result out of the response
 * body. For the event-based Async variant, the arguments are packed into an object array, the base
 * client unpacks them by position through cached delegates, and a Completed event is raised once
 * the call finishes. Across all shapes, the only instance state is those lazily created delegate
 * fields and the event handlers.
 */
namespace CaldeLix.MWStaging {
    
    
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {

        /// <summary>
        /// Builds the same request body as the other shapes and starts the call without blocking.
        /// The returned IAsyncResult must later be passed to EndIssueKeyedLevel2Sale on this client
        /// to get the result or see any failure. The Advanced attribute only hides the member from
        /// default editor completion lists.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            // The body object is created and attached before any field is set, because every
            // following line writes through inValue.Body.
            IssueKeyedLevel2SaleRequest inValue = new IssueKeyedLevel2SaleRequest();
            inValue.Body = new IssueKeyedLevel2SaleRequestBody();
            // Each argument is copied unchanged, with no trimming, parsing or null check. Amount,
            // expiry date and tax amount therefore travel as text exactly as the caller formatted
            // them.
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            inValue.Body.strCVCode = strCVCode;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // The cast is needed because the message-level Begin member is reached only through
            // the interface. No public overload takes an IssueKeyedLevel2SaleRequest, so the call
            // cannot bind without it.
            return ((TXRetail31Soap)(this)).BeginIssueKeyedLevel2Sale(inValue, callback, asyncState);
        }

        /// <summary>
        /// Explicit interface member that hands the IAsyncResult straight to the channel and
        /// returns the whole response message, envelope and body included.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedLevel2SaleResponse TXRetail31Soap.EndIssueKeyedLevel2Sale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedLevel2Sale(result);
        }

        /// <summary>
        /// Finishes the call begun by BeginIssueKeyedLevel2Sale and returns only the result field
        /// of the response body. In the usual asynchronous pattern, an error from the remote call
        /// surfaces here as an exception rather than at Begin time.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 EndIssueKeyedLevel2Sale(System.IAsyncResult result) {
            return ((TXRetail31Soap)(this)).EndIssueKeyedLevel2Sale(result).Body.IssueKeyedLevel2SaleResult;
        }

        /// <summary>
        /// Called by the base client's InvokeAsync with the array built in
        /// IssueKeyedLevel2SaleAsync. Values are read purely by position, so the order here must
        /// match that array exactly. For example, slot 11 is the customer code in this 17-slot
        /// layout, while in the 14-slot keyed sale layout slot 11 is the duplicates flag.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedLevel2Sale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strCardHolder = ((string)(inValues[7]));
            string strAVSStreetAddress = ((string)(inValues[8]));
            string strAVSZipCode = ((string)(inValues[9]));
            string strCVCode = ((string)(inValues[10]));
            string strCustomerCode = ((string)(inValues[11]));
            string strPurchaseOrderNumber = ((string)(inValues[12]));
            string strTaxAmount = ((string)(inValues[13]));
            string strAllowDuplicates = ((string)(inValues[14]));
            string strRegisterNum = ((string)(inValues[15]));
            // Slot 16 is the last one read, so a shorter array would throw
            // IndexOutOfRangeException. A non-string element would throw InvalidCastException at
            // its cast.
            string strTransactionId = ((string)(inValues[16]));
            return this.BeginIssueKeyedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }

        /// <summary>
        /// Wraps the single result in a one-element array, because the base client hands completion
        /// results around as object arrays. That array becomes e.Results in the completed handler
        /// below.
        /// </summary>
        private object[] OnEndIssueKeyedLevel2Sale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueKeyedLevel2Sale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs as the SendOrPostCallback that InvokeAsync posts after the End step. In the
        /// event-based pattern, this normally happens on the synchronization context that was
        /// current when the Async method was called.
        /// </summary>
        private void OnIssueKeyedLevel2SaleCompleted(object state) {
            // With no subscriber the completion is dropped silently, including any error captured
            // from the End step.
            if ((this.IssueKeyedLevel2SaleCompleted != null)) {
                // The state posted by the base client is its own completed-event arguments.
                // Results, Error, Cancelled and UserState are copied into the operation-specific
                // event args without change.
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedLevel2SaleCompleted(this, new IssueKeyedLevel2SaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload that starts the call with a null user state. Callers that start
        /// several overlapping calls cannot tell their completions apart by UserState this way.
        /// </summary>
        public void IssueKeyedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssueKeyedLevel2SaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Starts the operation through the base client's event-based machinery and returns at
        /// once. The outcome arrives only through the IssueKeyedLevel2SaleCompleted event.
        /// </summary>
        public void IssueKeyedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            // Each of the three delegates is created on first use and stored in a field, so later
            // calls reuse the same instances instead of allocating new ones.
            if ((this.onBeginIssueKeyedLevel2SaleDelegate == null)) {
                this.onBeginIssueKeyedLevel2SaleDelegate = new BeginOperationDelegate(this.OnBeginIssueKeyedLevel2Sale);
            }
            if ((this.onEndIssueKeyedLevel2SaleDelegate == null)) {
                this.onEndIssueKeyedLevel2SaleDelegate = new EndOperationDelegate(this.OnEndIssueKeyedLevel2Sale);
            }
            if ((this.onIssueKeyedLevel2SaleCompletedDelegate == null)) {
                this.onIssueKeyedLevel2SaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedLevel2SaleCompleted);
            }
            // Argument order in this array defines the slot numbers that
            // OnBeginIssueKeyedLevel2Sale reads. Inserting, removing or reordering an entry here
            // requires the same change there.
            base.InvokeAsync(this.onBeginIssueKeyedLevel2SaleDelegate, new object[] {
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
                        strCustomerCode,
                        strPurchaseOrderNumber,
                        strTaxAmount,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssueKeyedLevel2SaleDelegate, this.onIssueKeyedLevel2SaleCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Synchronous message-level call that blocks on the channel until the response message
        /// arrives or the call fails.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedPreAuthResponse TXRetail31Soap.IssueKeyedPreAuth(IssueKeyedPreAuthRequest request) {
            return base.Channel.IssueKeyedPreAuth(request);
        }
        
        /// <summary>
        /// Flattened synchronous form: it copies 14 strings into a new request body and blocks
        /// until the service answers. Compared with the level 2 call, it carries no customer code,
        /// purchase order number or tax amount.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            IssueKeyedPreAuthRequest inValue = new IssueKeyedPreAuthRequest();
            inValue.Body = new IssueKeyedPreAuthRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            inValue.Body.strCVCode = strCVCode;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // Goes through the interface cast to reach the explicit member above, then returns
            // only Body.IssueKeyedPreAuthResult from the response.
            return ((TXRetail31Soap)(this)).IssueKeyedPreAuth(inValue).Body.IssueKeyedPreAuthResult;
        }
        
        /// <summary>
        /// Forwards the request, callback and state to the channel unchanged. The channel invokes
        /// the callback when the call completes.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueKeyedPreAuth(IssueKeyedPreAuthRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedPreAuth(request, callback, asyncState);
        }
        
        /// <summary>
        /// Non-blocking counterpart of IssueKeyedPreAuth that builds an identical body. Pair it
        /// with EndIssueKeyedPreAuth on the same client, passing the IAsyncResult returned here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            IssueKeyedPreAuthRequest inValue = new IssueKeyedPreAuthRequest();
            inValue.Body = new IssueKeyedPreAuthRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            inValue.Body.strCVCode = strCVCode;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // The interface cast selects the message-level Begin, whose IAsyncResult comes
            // straight from the channel.
            return ((TXRetail31Soap)(this)).BeginIssueKeyedPreAuth(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the full response message from the channel for the IAsyncResult produced by the
        /// matching Begin call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedPreAuthResponse TXRetail31Soap.EndIssueKeyedPreAuth(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedPreAuth(result);
        }
        
        /// <summary>
        /// Unwraps the response body's result field, so callers of the flattened API never see the
        /// message envelope.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueKeyedPreAuth(System.IAsyncResult result) {
            return ((TXRetail31Soap)(this)).EndIssueKeyedPreAuth(result).Body.IssueKeyedPreAuthResult;
        }
        
        /// <summary>
        /// Reads a 14-slot array in the order built by IssueKeyedPreAuthAsync. Slots 0 to 10 line
        /// up with the level 2 layout, but slot 11 here is the duplicates flag, register number is
        /// 12 and transaction id is 13.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedPreAuth(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strCardHolder = ((string)(inValues[7]));
            string strAVSStreetAddress = ((string)(inValues[8]));
            string strAVSZipCode = ((string)(inValues[9]));
            string strCVCode = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            string strRegisterNum = ((string)(inValues[12]));
            string strTransactionId = ((string)(inValues[13]));
            return this.BeginIssueKeyedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Packs the single pre-auth result into the one-element array that the base client passes
        /// on as Results.
        /// </summary>
        private object[] OnEndIssueKeyedPreAuth(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueKeyedPreAuth(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueKeyedPreAuthCompleted only when a handler is attached. Otherwise the result
        /// or error is discarded.
        /// </summary>
        private void OnIssueKeyedPreAuthCompleted(object state) {
            if ((this.IssueKeyedPreAuthCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedPreAuthCompleted(this, new IssueKeyedPreAuthCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Starts the pre-auth with a null user state. Results arrive only through
        /// IssueKeyedPreAuthCompleted.
        /// </summary>
        public void IssueKeyedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssueKeyedPreAuthAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Lazily creates and caches the begin, end and completion delegates for this operation,
        /// then queues the call through InvokeAsync.
        /// </summary>
        public void IssueKeyedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssueKeyedPreAuthDelegate == null)) {
                this.onBeginIssueKeyedPreAuthDelegate = new BeginOperationDelegate(this.OnBeginIssueKeyedPreAuth);
            }
            if ((this.onEndIssueKeyedPreAuthDelegate == null)) {
                this.onEndIssueKeyedPreAuthDelegate = new EndOperationDelegate(this.OnEndIssueKeyedPreAuth);
            }
            if ((this.onIssueKeyedPreAuthCompletedDelegate == null)) {
                this.onIssueKeyedPreAuthCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedPreAuthCompleted);
            }
            // The array order fixes the slot numbers read back by OnBeginIssueKeyedPreAuth. Both
            // lists must change together.
            base.InvokeAsync(this.onBeginIssueKeyedPreAuthDelegate, new object[] {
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
                        strTransactionId}, this.onEndIssueKeyedPreAuthDelegate, this.onIssueKeyedPreAuthCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Message-level synchronous sale call that passes the request directly to the channel and
        /// blocks for the response.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedSaleResponse TXRetail31Soap.IssueKeyedSale(IssueKeyedSaleRequest request) {
            return base.Channel.IssueKeyedSale(request);
        }
        
        /// <summary>
        /// Takes the same 14 strings as the pre-auth call, in the same order, but sends them in a
        /// sale request. The response is unwrapped to Body.IssueKeyedSaleResult.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            IssueKeyedSaleRequest inValue = new IssueKeyedSaleRequest();
            inValue.Body = new IssueKeyedSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            inValue.Body.strCVCode = strCVCode;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // The cast routes through the explicit interface member, because the public overloads
            // here all take flattened strings rather than a request message.
            return ((TXRetail31Soap)(this)).IssueKeyedSale(inValue).Body.IssueKeyedSaleResult;
        }
        
        /// <summary>
        /// Starts the sale on the channel. The callback fires when it finishes, and the
        /// IAsyncResult must go to EndIssueKeyedSale.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueKeyedSale(IssueKeyedSaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedSale(request, callback, asyncState);
        }
        
        /// <summary>
        /// Builds the sale body exactly as the synchronous IssueKeyedSale does but returns
        /// immediately. Any error is reported only by the matching End call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            IssueKeyedSaleRequest inValue = new IssueKeyedSaleRequest();
            inValue.Body = new IssueKeyedSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            inValue.Body.strCVCode = strCVCode;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            return ((TXRetail31Soap)(this)).BeginIssueKeyedSale(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Hands the IAsyncResult to the channel and returns the full sale response message.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedSaleResponse TXRetail31Soap.EndIssueKeyedSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedSale(result);
        }
        
        /// <summary>
        /// Completes a sale started by BeginIssueKeyedSale and yields only the result object from
        /// the response body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueKeyedSale(System.IAsyncResult result) {
            return ((TXRetail31Soap)(this)).EndIssueKeyedSale(result).Body.IssueKeyedSaleResult;
        }
        
        /// <summary>
        /// Positional unpacking for the sale uses the same 14-slot layout as the pre-auth. The list
        /// must stay in step with the array built in IssueKeyedSaleAsync.
        /// </summary>
        private System.IAsyncResult OnBeginIssueKeyedSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strCardHolder = ((string)(inValues[7]));
            string strAVSStreetAddress = ((string)(inValues[8]));
            string strAVSZipCode = ((string)(inValues[9]));
            string strCVCode = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            string strRegisterNum = ((string)(inValues[12]));
            string strTransactionId = ((string)(inValues[13]));
            return this.BeginIssueKeyedSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the sale result as element 0 of a new array for the base client's completion
        /// plumbing.
        /// </summary>
        private object[] OnEndIssueKeyedSale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueKeyedSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Converts the base client's completion state into sale-specific event args and raises
        /// IssueKeyedSaleCompleted, if any handler exists.
        /// </summary>
        private void OnIssueKeyedSaleCompleted(object state) {
            if ((this.IssueKeyedSaleCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedSaleCompleted(this, new IssueKeyedSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Null user state overload. With several sales in flight at once, handlers receive no
        /// token to match each completion to its call.
        /// </summary>
        public void IssueKeyedSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssueKeyedSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strCardHolder, strAVSStreetAddress, strAVSZipCode, strCVCode, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Sets up the three cached delegates on first use, then queues the sale through the base
        /// client. The method returns before the service is contacted.
        /// </summary>
        public void IssueKeyedSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssueKeyedSaleDelegate == null)) {
                this.onBeginIssueKeyedSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueKeyedSale);
            }
            if ((this.onEndIssueKeyedSaleDelegate == null)) {
                this.onEndIssueKeyedSaleDelegate = new EndOperationDelegate(this.OnEndIssueKeyedSale);
            }
            if ((this.onIssueKeyedSaleCompletedDelegate == null)) {
                this.onIssueKeyedSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedSaleCompleted);
            }
            // The 14 values are packed in the order OnBeginIssueKeyedSale reads them back. For
            // example, strCVCode sits at index 10 and strAllowDuplicates at 11.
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
        /// Message-level post-auth call that forwards the request to the channel and waits for the
        /// reply.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssuePostAuthResponse TXRetail31Soap.IssuePostAuth(IssuePostAuthRequest request) {
            return base.Channel.IssuePostAuth(request);
        }
        
        /// <summary>
        /// Sends no card number, expiry or address data. It sends strOriginalReferenceID plus an
        /// amount, so the service gets the value to match against from the caller rather than from
        /// this client.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssuePostAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            IssuePostAuthRequest inValue = new IssuePostAuthRequest();
            inValue.Body = new IssuePostAuthRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // Unwraps Body.IssuePostAuthResult after the blocking call returns. A failed call
            // throws before this point.
            return ((TXRetail31Soap)(this)).IssuePostAuth(inValue).Body.IssuePostAuthResult;
        }
        
        /// <summary>
        /// Starts the post-auth request on the channel without waiting.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssuePostAuth(IssuePostAuthRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssuePostAuth(request, callback, asyncState);
        }
        
        /// <summary>
        /// Non-blocking flattened post-auth. It fills the same nine body fields as the synchronous
        /// form and returns the channel's IAsyncResult.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssuePostAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            IssuePostAuthRequest inValue = new IssuePostAuthRequest();
            inValue.Body = new IssuePostAuthRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            return ((TXRetail31Soap)(this)).BeginIssuePostAuth(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the raw post-auth response message for a call started by BeginIssuePostAuth.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssuePostAuthResponse TXRetail31Soap.EndIssuePostAuth(System.IAsyncResult result) {
            return base.Channel.EndIssuePostAuth(result);
        }
        
        /// <summary>
        /// Strips the message envelope and returns only the post-auth result from the body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssuePostAuth(System.IAsyncResult result) {
            return ((TXRetail31Soap)(this)).EndIssuePostAuth(result).Body.IssuePostAuthResult;
        }
        
        /// <summary>
        /// Nine-slot layout: reference id is slot 4 and amount is slot 5. Here the amount follows
        /// the reference rather than the order number, unlike the keyed calls where amount is slot
        /// 4.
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
            string strTransactionId = ((string)(inValues[8]));
            return this.BeginIssuePostAuth(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strAmount, strAllowDuplicates, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        /// <summary>
        /// Puts the post-auth result into a one-element array for the base client to deliver as
        /// Results.
        /// </summary>
        private object[] OnEndIssuePostAuth(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssuePostAuth(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssuePostAuthCompleted with the copied results, error, cancel flag and user
        /// state, but only when a handler is attached.
        /// </summary>
        private void OnIssuePostAuthCompleted(object state) {
            if ((this.IssuePostAuthCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssuePostAuthCompleted(this, new IssuePostAuthCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Starts the post-auth with no user state. Completion is observed only through
        /// IssuePostAuthCompleted.
        /// </summary>
        public void IssuePostAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.IssuePostAuthAsync(strName, strSiteId, strKey, strOrderNumber, strOriginalReferenceID, strAmount, strAllowDuplicates, strRegisterNum, strTransactionId, null);
        }
        
        /// <summary>
        /// Creates the three delegates for post-auth once and reuses them, then queues the call
        /// through InvokeAsync.
        /// </summary>
        public void IssuePostAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssuePostAuthDelegate == null)) {
                this.onBeginIssuePostAuthDelegate = new BeginOperationDelegate(this.OnBeginIssuePostAuth);
            }
            if ((this.onEndIssuePostAuthDelegate == null)) {
                this.onEndIssuePostAuthDelegate = new EndOperationDelegate(this.OnEndIssuePostAuth);
            }
            if ((this.onIssuePostAuthCompletedDelegate == null)) {
                this.onIssuePostAuthCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssuePostAuthCompleted);
            }
            // These nine entries must stay in the order OnBeginIssuePostAuth unpacks them.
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
        /// Message-level void call that blocks on the channel for the response.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssuePreAuthVoidResponse TXRetail31Soap.IssuePreAuthVoid(IssuePreAuthVoidRequest request) {
            return base.Channel.IssuePreAuthVoid(request);
        }
        
        /// <summary>
        /// Carries only seven fields. It has no order number or duplicates flag, and it identifies
        /// the earlier transaction by strOriginalReferenceID together with strOriginalAmount.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssuePreAuthVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId) {
            IssuePreAuthVoidRequest inValue = new IssuePreAuthVoidRequest();
            inValue.Body = new IssuePreAuthVoidRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOriginalAmount = strOriginalAmount;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            // Returns just Body.IssuePreAuthVoidResult once the synchronous call completes.
            return ((TXRetail31Soap)(this)).IssuePreAuthVoid(inValue).Body.IssuePreAuthVoidResult;
        }
        
        /// <summary>
        /// Forwards the void request, callback and state directly to the channel to begin the call.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssuePreAuthVoid(IssuePreAuthVoidRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssuePreAuthVoid(request, callback, asyncState);
        }
        
        /// <summary>
        /// Builds the seven-field void body and starts the call without blocking. The IAsyncResult
        /// it returns is the one EndIssuePreAuthVoid needs.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssuePreAuthVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            IssuePreAuthVoidRequest inValue = new IssuePreAuthVoidRequest();
            inValue.Body = new IssuePreAuthVoidRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOriginalAmount = strOriginalAmount;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            return ((TXRetail31Soap)(this)).BeginIssuePreAuthVoid(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Returns the void response message for the matching Begin call's IAsyncResult.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssuePreAuthVoidResponse TXRetail31Soap.EndIssuePreAuthVoid(System.IAsyncResult result) {
            return base.Channel.EndIssuePreAuthVoid(result);
        }
        
        /// <summary>
        /// Finishes a void started by BeginIssuePreAuthVoid and returns only the result field of
        /// the response body.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssuePreAuthVoid(System.IAsyncResult result) {
            return ((TXRetail31Soap)(this)).EndIssuePreAuthVoid(result).Body.IssuePreAuthVoidResult;
        }
    }
}
