/*
 * Client-side proxy methods that turn flat string arguments into SOAP request messages for several
 * retail debit sale operations and pass them to the WCF channel. Each operation comes in three
 * forms: a blocking call, a Begin/End pair built on IAsyncResult, and an event-based Async method.
 * The Async path runs through ClientBase.InvokeAsync. It calls a private begin method with a
 * packed object array, then a private end method that wraps the result in a one-element array, and
 * finally posts a completion handler that raises the matching Completed event. The delegates for
 * that path are kept on the instance and built on first use. The positions in each packed array
 * must match the indexes its begin method reads.
 */
namespace CaldeLix.MWStaging {

    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {

        /// <summary>
        /// Event-based start of the batch operation. It returns at once and the outcome arrives
        /// through the completion delegate, with userState handed back so a caller can tell
        /// overlapping calls apart.
        /// </summary>
        public void IssueBatchAsync(string strName, string strSiteId, string strKey, object userState) {
            // Each of the three delegates is created only while still null and is then reused by
            // every later call on this client instance, so repeated calls don't build new delegate
            // objects.
            if ((this.onBeginIssueBatchDelegate == null)) {
                this.onBeginIssueBatchDelegate = new BeginOperationDelegate(this.OnBeginIssueBatch);
            }
            if ((this.onEndIssueBatchDelegate == null)) {
                this.onEndIssueBatchDelegate = new EndOperationDelegate(this.OnEndIssueBatch);
            }
            // The completion delegate is a SendOrPostCallback because InvokeAsync posts it through
            // the synchronization context captured when the call began; on a UI thread the event
            // is therefore raised on that thread.
            if ((this.onIssueBatchCompletedDelegate == null)) {
                this.onIssueBatchCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueBatchCompleted);
            }
            // InvokeAsync receives the arguments as an object array ordered strName, strSiteId,
            // strKey at positions 0, 1 and 2. The begin delegate reads them back by those
            // positions, so reordering this array changes which value lands in which request
            // field.
            base.InvokeAsync(this.onBeginIssueBatchDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey}, this.onEndIssueBatchDelegate, this.onIssueBatchCompletedDelegate, userState);
        }

        /// <summary>
        /// Explicit interface member that sends the already-built message through base.Channel, and
        /// a fault or communication error from the channel propagates to the caller unchanged. The
        /// attribute hides it from editor completion, which steers callers to the flat-argument
        /// overload.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueDebitSaleResponse TXRetail31Soap.IssueDebitSale(IssueDebitSaleRequest request) {
            return base.Channel.IssueDebitSale(request);
        }
        
        /// <summary>
        /// Blocking debit sale that takes thirteen strings. It builds the request envelope, sends
        /// it, and returns only the result object taken from the response body.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueDebitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            IssueDebitSaleRequest inValue = new IssueDebitSaleRequest();
            // Body must be assigned before any field is set, since every following line writes
            // through inValue.Body. None of the strings is checked or converted here, so null or
            // empty values are stored in the body as given.
            inValue.Body = new IssueDebitSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            // The interface cast reaches the explicit implementation above rather than this
            // overload, which has a different signature. The call blocks until the service
            // replies.
            IssueDebitSaleResponse retVal = ((TXRetail31Soap)(this)).IssueDebitSale(inValue);
            // Only the result member of the response body is returned; the response wrapper itself
            // is discarded.
            return retVal.Body.IssueDebitSaleResult;
        }

        /// <summary>
        /// Starts the prebuilt request on the channel without blocking. The returned IAsyncResult
        /// must later go to the matching End method to get the response.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueDebitSale(IssueDebitSaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueDebitSale(request, callback, asyncState);
        }
        
        /// <summary>
        /// Flat-argument Begin form that fills the request exactly as the blocking overload does.
        /// It then starts the call with the caller's callback and asyncState, which the channel
        /// hands back when the call finishes.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueDebitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            IssueDebitSaleRequest inValue = new IssueDebitSaleRequest();
            inValue.Body = new IssueDebitSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            return ((TXRetail31Soap)(this)).BeginIssueDebitSale(inValue, callback, asyncState);
        }

        /// <summary>
        /// Completes a call started by the interface Begin method and yields the whole response
        /// wrapper. The IAsyncResult passed in has to come from the matching Begin call of this
        /// same operation.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueDebitSaleResponse TXRetail31Soap.EndIssueDebitSale(System.IAsyncResult result) {
            return base.Channel.EndIssueDebitSale(result);
        }
        
        /// <summary>
        /// Pairs with the public Begin overload. If called before the reply arrives it waits for
        /// it, and any error from the remote call is raised here rather than in Begin.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueDebitSale(System.IAsyncResult result) {
            IssueDebitSaleResponse retVal = ((TXRetail31Soap)(this)).EndIssueDebitSale(result);
            return retVal.Body.IssueDebitSaleResult;
        }
        
        /// <summary>
        /// Begin step used by InvokeAsync. It unpacks the thirteen-element array built in the Async
        /// method and forwards the values to the public Begin overload. For example, index 4
        /// becomes strAmount and index 12 becomes strRegisterNum, and an array shorter than
        /// thirteen entries would throw IndexOutOfRangeException at the first missing index.
        /// </summary>
        private System.IAsyncResult OnBeginIssueDebitSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Each cast is to string. A null entry casts to null without error, so an omitted
            // argument reaches the request body as null.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strPINBlock = ((string)(inValues[6]));
            string strKeySerialNumber = ((string)(inValues[7]));
            string strCardHolder = ((string)(inValues[8]));
            string strSurchargeDetail = ((string)(inValues[9]));
            string strCashbackInfo = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            string strRegisterNum = ((string)(inValues[12]));
            // Callback and asyncState come from InvokeAsync and must reach the channel unchanged
            // so that InvokeAsync can drive the end step when the call completes.
            return this.BeginIssueDebitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// End step used by InvokeAsync. The single result is wrapped in a one-element array, which
        /// InvokeAsync exposes as Results on the completion arguments, so the result sits at
        /// position 0 of Results.
        /// </summary>
        private object[] OnEndIssueDebitSale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueDebitSale(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion handler posted by InvokeAsync. Its state is the InvokeAsyncCompletedEventArgs
        /// carrying Results, Error, Cancelled and UserState, and those values are passed into the
        /// operation's own event arguments.
        /// </summary>
        private void OnIssueDebitSaleCompleted(object state) {
            // With no subscriber the outcome is dropped silently, including any error. A handler
            // must be attached before the call completes to see it.
            if ((this.IssueDebitSaleCompleted != null)) {
                // An error raised during the begin or end step arrives here as e.Error instead of
                // being thrown to the code that called the Async method.
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueDebitSaleCompleted(this, new IssueDebitSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Convenience overload that passes a null userState. With it, overlapping calls raise the
        /// same event with nothing to tell them apart.
        /// </summary>
        public void IssueDebitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.IssueDebitSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Event-based debit sale that returns immediately and reports through
        /// IssueDebitSaleCompleted, with userState handed back unchanged in the event arguments.
        /// </summary>
        public void IssueDebitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            // The delegates are built on first use and cached on the instance, so every later call
            // reuses the same three objects.
            if ((this.onBeginIssueDebitSaleDelegate == null)) {
                this.onBeginIssueDebitSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueDebitSale);
            }
            if ((this.onEndIssueDebitSaleDelegate == null)) {
                this.onEndIssueDebitSaleDelegate = new EndOperationDelegate(this.OnEndIssueDebitSale);
            }
            if ((this.onIssueDebitSaleCompletedDelegate == null)) {
                this.onIssueDebitSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueDebitSaleCompleted);
            }
            // This array order is the contract with the index reads in the begin method. Adding,
            // removing or reordering a parameter needs the same change in both places, or values
            // shift into the wrong request fields with no compile-time error.
            base.InvokeAsync(this.onBeginIssueDebitSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strTrackData,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates,
                        strRegisterNum}, this.onEndIssueDebitSaleDelegate, this.onIssueDebitSaleCompletedDelegate, userState);
        }
        
        /// <summary>
        /// Explicit interface member for the encrypted-track debit sale that sends the prebuilt
        /// request straight through base.Channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedDebitSaleMagensa10Response TXRetail31Soap.IssueEncryptedDebitSaleMagensa10(IssueEncryptedDebitSaleMagensa10Request request) {
            return base.Channel.IssueEncryptedDebitSaleMagensa10(request);
        }
        
        /// <summary>
        /// Blocking encrypted debit sale with eighteen strings. Besides the plain debit fields it
        /// carries three encrypted track strings, strKSN, strMPData and strMPStatus, and it still
        /// keeps a separate strPINBlock and strKeySerialNumber pair.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            IssueEncryptedDebitSaleMagensa10Request inValue = new IssueEncryptedDebitSaleMagensa10Request();
            inValue.Body = new IssueEncryptedDebitSaleMagensa10RequestBody();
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
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            // Blocks until the reply arrives and returns just the result member of the response
            // body; channel faults propagate to the caller.
            IssueEncryptedDebitSaleMagensa10Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedDebitSaleMagensa10(inValue);
            return retVal.Body.IssueEncryptedDebitSaleMagensa10Result;
        }
        
        /// <summary>
        /// Starts the prebuilt encrypted request without blocking. Its IAsyncResult belongs to the
        /// matching interface End method.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedDebitSaleMagensa10(IssueEncryptedDebitSaleMagensa10Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedDebitSaleMagensa10(request, callback, asyncState);
        }
        
        /// <summary>
        /// Fills the same eighteen body fields as the blocking overload, in the same order, before
        /// starting the call. The two field lists must stay in step when fields are added.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            IssueEncryptedDebitSaleMagensa10Request inValue = new IssueEncryptedDebitSaleMagensa10Request();
            inValue.Body = new IssueEncryptedDebitSaleMagensa10RequestBody();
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
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedDebitSaleMagensa10(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Finishes the interface-level Begin call and returns the full response wrapper.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedDebitSaleMagensa10Response TXRetail31Soap.EndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedDebitSaleMagensa10(result);
        }
        
        /// <summary>
        /// Unwraps the result from the response body; errors from the remote call surface here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result) {
            IssueEncryptedDebitSaleMagensa10Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedDebitSaleMagensa10(result);
            return retVal.Body.IssueEncryptedDebitSaleMagensa10Result;
        }
        
        /// <summary>
        /// Unpacks the eighteen-element array from the Async overload by position and starts the
        /// call through the public Begin overload. For example, indexes 5 to 7 are the three
        /// encrypted tracks, 8 is strKSN and 17 is strRegisterNum.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            // strMPStatus sits at index 10 and strPINBlock at 11, which matches the packing order
            // in the Async overload.
            string strMPStatus = ((string)(inValues[10]));
            string strPINBlock = ((string)(inValues[11]));
            string strKeySerialNumber = ((string)(inValues[12]));
            string strCardHolder = ((string)(inValues[13]));
            string strSurchargeDetail = ((string)(inValues[14]));
            string strCashbackInfo = ((string)(inValues[15]));
            string strAllowDuplicates = ((string)(inValues[16]));
            string strRegisterNum = ((string)(inValues[17]));
            // The unpacked values go to the public Begin overload together with the callback and
            // state supplied by InvokeAsync, so the request is built in only one place for this
            // path.
            return this.BeginIssueEncryptedDebitSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the single result in a one-element array so it appears at position 0 of Results in
        /// the completion arguments.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagensa10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises this operation's completed event from the posted completion state. Nothing
        /// happens when no handler is attached, so the result and any error are then lost.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagensa10Completed(object state) {
            if ((this.IssueEncryptedDebitSaleMagensa10Completed != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedDebitSaleMagensa10Completed(this, new IssueEncryptedDebitSaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Overload without userState that forwards null, so concurrent calls can't be told apart
        /// in the completed event.
        /// </summary>
        public void IssueEncryptedDebitSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.IssueEncryptedDebitSaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Event-based encrypted debit sale. The three cached delegates are created on first use
        /// and shared by every later call on this instance.
        /// </summary>
        public void IssueEncryptedDebitSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            if ((this.onBeginIssueEncryptedDebitSaleMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedDebitSaleMagensa10Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagensa10);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagensa10Delegate == null)) {
                this.onEndIssueEncryptedDebitSaleMagensa10Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagensa10);
            }
            if ((this.onIssueEncryptedDebitSaleMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedDebitSaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagensa10Completed);
            }
            // Eighteen values are packed in the order the begin delegate reads them, from strName
            // at position 0 to strRegisterNum at position 17.
            base.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagensa10Delegate, new object[] {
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
                        strRegisterNum}, this.onEndIssueEncryptedDebitSaleMagensa10Delegate, this.onIssueEncryptedDebitSaleMagensa10CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Explicit interface member for the masked-track debit sale, which forwards the built
        /// request to base.Channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedDebitSaleMagensa20Response TXRetail31Soap.IssueEncryptedDebitSaleMagensa20(IssueEncryptedDebitSaleMagensa20Request request) {
            return base.Channel.IssueEncryptedDebitSaleMagensa20(request);
        }
        
        /// <summary>
        /// Blocking variant with fifteen strings. In place of encrypted tracks with strKSN and MP
        /// data it carries three masked track strings and strDeviceSN, and it has no strCardHolder
        /// field.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            IssueEncryptedDebitSaleMagensa20Request inValue = new IssueEncryptedDebitSaleMagensa20Request();
            inValue.Body = new IssueEncryptedDebitSaleMagensa20RequestBody();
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
            // Blocks for the reply and returns only the result from its body.
            IssueEncryptedDebitSaleMagensa20Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedDebitSaleMagensa20(inValue);
            return retVal.Body.IssueEncryptedDebitSaleMagensa20Result;
        }
        
        /// <summary>
        /// Starts the prebuilt masked-track request without blocking.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedDebitSaleMagensa20(IssueEncryptedDebitSaleMagensa20Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedDebitSaleMagensa20(request, callback, asyncState);
        }
        
        /// <summary>
        /// Builds the same fifteen-field body as the blocking overload and starts it with the
        /// caller's callback and state.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            IssueEncryptedDebitSaleMagensa20Request inValue = new IssueEncryptedDebitSaleMagensa20Request();
            inValue.Body = new IssueEncryptedDebitSaleMagensa20RequestBody();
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
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedDebitSaleMagensa20(inValue, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the interface-level call and returns the response wrapper.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedDebitSaleMagensa20Response TXRetail31Soap.EndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result) {
            return base.Channel.EndIssueEncryptedDebitSaleMagensa20(result);
        }
        
        /// <summary>
        /// Takes the result out of the response body; a failed call throws here.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result) {
            IssueEncryptedDebitSaleMagensa20Response retVal = ((TXRetail31Soap)(this)).EndIssueEncryptedDebitSaleMagensa20(result);
            return retVal.Body.IssueEncryptedDebitSaleMagensa20Result;
        }
        
        /// <summary>
        /// Reads fifteen entries by position. Indexes 5 to 7 are the masked tracks, 8 is
        /// strDeviceSN, 9 strPINBlock and 14 strRegisterNum. These indexes differ from the
        /// encrypted variants, so code copied from one of them needs its indexes redone.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            // strRegisterNum at index 14 is the last entry, so the packed array must hold at least
            // fifteen values.
            string strRegisterNum = ((string)(inValues[14]));
            return this.BeginIssueEncryptedDebitSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// One-element array so the result appears at position 0 of the completion Results.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises the masked-track completed event from the posted state, or does nothing when no
        /// handler is attached.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagensa20Completed(object state) {
            if ((this.IssueEncryptedDebitSaleMagensa20Completed != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedDebitSaleMagensa20Completed(this, new IssueEncryptedDebitSaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <summary>
        /// Forwards with a null userState, leaving overlapping calls indistinguishable in the
        /// event.
        /// </summary>
        public void IssueEncryptedDebitSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.IssueEncryptedDebitSaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <summary>
        /// Event-based masked-track sale. Its delegates are built once per instance on first use
        /// and reused afterwards.
        /// </summary>
        public void IssueEncryptedDebitSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState) {
            if ((this.onBeginIssueEncryptedDebitSaleMagensa20Delegate == null)) {
                this.onBeginIssueEncryptedDebitSaleMagensa20Delegate = new BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagensa20);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagensa20Delegate == null)) {
                this.onEndIssueEncryptedDebitSaleMagensa20Delegate = new EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagensa20);
            }
            if ((this.onIssueEncryptedDebitSaleMagensa20CompletedDelegate == null)) {
                this.onIssueEncryptedDebitSaleMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagensa20Completed);
            }
            // The fifteen values must stay in the order its begin delegate reads them. Inserting a
            // field here without updating those index reads shifts every later value into the
            // wrong request field.
            base.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagensa20Delegate, new object[] {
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
                        strRegisterNum}, this.onEndIssueEncryptedDebitSaleMagensa20Delegate, this.onIssueEncryptedDebitSaleMagensa20CompletedDelegate, userState);
        }
        
        /// <summary>
        /// Explicit interface member for the second encrypted-track sale, whose parameter list
        /// matches the earlier encrypted variant field for field. It forwards to base.Channel.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedDebitSaleMagTek10Response TXRetail31Soap.IssueEncryptedDebitSaleMagTek10(IssueEncryptedDebitSaleMagTek10Request request) {
            return base.Channel.IssueEncryptedDebitSaleMagTek10(request);
        }
        
        /// <summary>
        /// Blocking form with the same eighteen string fields, in the same order, as the earlier
        /// encrypted variant. It builds its own request type and reads its own result member.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            IssueEncryptedDebitSaleMagTek10Request inValue = new IssueEncryptedDebitSaleMagTek10Request();
            inValue.Body = new IssueEncryptedDebitSaleMagTek10RequestBody();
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
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            // Blocks for the reply and returns only the result member from the body.
            IssueEncryptedDebitSaleMagTek10Response retVal = ((TXRetail31Soap)(this)).IssueEncryptedDebitSaleMagTek10(inValue);
            return retVal.Body.IssueEncryptedDebitSaleMagTek10Result;
        }
        
        /// <summary>
        /// Starts the prebuilt request without blocking; pair it with the matching End method.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueEncryptedDebitSaleMagTek10(IssueEncryptedDebitSaleMagTek10Request request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueEncryptedDebitSaleMagTek10(request, callback, asyncState);
        }
        
        /// <summary>
        /// Fills the eighteen body fields and starts the call with the caller's callback and
        /// asyncState. The result has to be collected through the matching End method.
        /// </summary>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            IssueEncryptedDebitSaleMagTek10Request inValue = new IssueEncryptedDebitSaleMagTek10Request();
            inValue.Body = new IssueEncryptedDebitSaleMagTek10RequestBody();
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
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            // The interface cast selects the explicit Begin member, which sends the request
            // through base.Channel.
            return ((TXRetail31Soap)(this)).BeginIssueEncryptedDebitSaleMagTek10(inValue, callback, asyncState);
        }
    }
}
