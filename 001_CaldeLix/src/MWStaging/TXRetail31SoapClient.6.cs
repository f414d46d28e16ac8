/*
 * Sends card transactions to the TXRetail31Soap service and returns each reply as a
 * SolveTia.MWStaging.RetailTransactionStatusInfo2. Every operation follows one chain. A public
 * method takes loose string arguments, copies them into a Request object's Body, and calls the
 * explicit TXRetail31Soap member through an interface cast. That member forwards the request to
 * base.Channel, and the reply's Body result field is handed back. Begin/End pairs split the same
 * call into the IAsyncResult pattern, and the ...Async methods run on top of them through
 * ClientBase.InvokeAsync. The only state kept between calls is one lazily created Begin, End and
 * completion delegate per operation.
 */
namespace CaldeLix.MWStaging {
    
    
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        /// <summary>
        /// Start step that IssueEncryptedPreAuthMagTek10Async hands to ClientBase.InvokeAsync. It
        /// stays null until that method first runs, which binds it to
        /// OnBeginIssueEncryptedPreAuthMagTek10; every later call on this client reuses the same
        /// instance.
        /// </summary>
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedPreAuthMagTek10Delegate;
        
        /// <summary>
        /// Finish step for the same asynchronous call, bound to OnEndIssueEncryptedPreAuthMagTek10.
        /// InvokeAsync calls it once the channel completes, to turn the IAsyncResult into the
        /// one-element object array it reports as Results.
        /// </summary>
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedPreAuthMagTek10Delegate;
        
        /// <summary>
        /// Completion callback that InvokeAsync posts, with an InvokeAsyncCompletedEventArgs as its
        /// state, to the synchronization context captured at the start. It is bound to
        /// OnIssueEncryptedPreAuthMagTek10Completed, which raises the public event.
        /// </summary>
        private System.Threading.SendOrPostCallback onIssueEncryptedPreAuthMagTek10CompletedDelegate;
        
        /// <summary>
        /// Start, finish and completion delegates for IssueEncryptedPreAuthMagTek20Async, filled on
        /// its first call like the set above. The argument array that this operation passes through
        /// InvokeAsync holds 13 strings instead of 16.
        /// </summary>
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedPreAuthMagTek20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedPreAuthMagTek20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedPreAuthMagTek20CompletedDelegate;
        
        /// <summary>
        /// Delegate set for IssueEncryptedSaleIdTechAsync, created on first use. This operation
        /// carries 12 strings, with a single strEncTrack in place of three track fields.
        /// </summary>
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedSaleIdTechDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedSaleIdTechDelegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedSaleIdTechCompletedDelegate;
        
        /// <summary>
        /// Delegate set for IssueEncryptedSaleMagensa10Async, created on first use. Its 16-string
        /// argument layout matches IssueEncryptedPreAuthMagTek10 position for position.
        /// </summary>
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedSaleMagensa10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedSaleMagensa10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedSaleMagensa10CompletedDelegate;
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result) {
            // The cast to TXRetail31Soap selects the explicit interface
            // EndIssueEncryptedPreAuthMagTek10, which returns the whole response wrapper. Without
            // the cast the call would resolve to this same public method and recurse. The result
            // passed in must come from BeginIssueEncryptedPreAuthMagTek10 on this client.
            CaldeLix.MWStaging.IssueEncryptedPreAuthMagTek10Response retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).EndIssueEncryptedPreAuthMagTek10(result);
            // Only the Body's result field reaches the caller; the rest of the response wrapper is
            // dropped here.
            return retVal.Body.IssueEncryptedPreAuthMagTek10Result;
        }

        /// <summary>
        /// Adapter that InvokeAsync calls with the object array built in
        /// IssueEncryptedPreAuthMagTek10Async. It unpacks the values by position and restarts the
        /// call through the typed BeginIssueEncryptedPreAuthMagTek10.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            // Indexes 0 to 15 must match the array order exactly. Every slot is a string, so a
            // swapped order still casts without error and silently sends, for example, strKSN from
            // index 8 where strMPData at index 9 belongs.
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
            // callback and asyncState are supplied by InvokeAsync and must be passed on unchanged,
            // because InvokeAsync relies on them to run the End delegate and post the completion.
            return this.BeginIssueEncryptedPreAuthMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Runs inside InvokeAsync after the channel finishes. A fault thrown by
        /// EndIssueEncryptedPreAuthMagTek10 leaves this method and is reported by InvokeAsync as
        /// the Error of the completed event, in place of Results.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagTek10(result);
            // The status object sits at index 0, the only slot. The completed event arguments are
            // built from this array.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Runs on the context captured when InvokeAsync started, so a caller with a UI
        /// synchronization context receives the event on its own thread. With no subscriber, the
        /// result, any error and the cancellation flag are all discarded.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagTek10Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagTek10Completed != null)) {
                // The state is the InvokeAsyncCompletedEventArgs that InvokeAsync built. Its
                // Results, Error, Cancelled and UserState are copied unchanged into the
                // operation's own event arguments.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagTek10Completed(this, new IssueEncryptedPreAuthMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueEncryptedPreAuthMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // This overload passes a null userState. Handlers then see UserState as null and
            // cannot use it to tell overlapping calls apart.
            this.IssueEncryptedPreAuthMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <remarks/>
        public void IssueEncryptedPreAuthMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each delegate is created once, on the first call, and kept in its field, so repeated
            // calls do not allocate new delegates.
            if ((this.onBeginIssueEncryptedPreAuthMagTek10Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagTek10);
            }
            if ((this.onEndIssueEncryptedPreAuthMagTek10Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagTek10);
            }
            if ((this.onIssueEncryptedPreAuthMagTek10CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagTek10Completed);
            }
            // The order of this array fixes the indexes that OnBeginIssueEncryptedPreAuthMagTek10
            // reads back. InvokeAsync returns once the call has started, and the outcome arrives
            // only through IssueEncryptedPreAuthMagTek10Completed.
            base.InvokeAsync(this.onBeginIssueEncryptedPreAuthMagTek10Delegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedPreAuthMagTek10Delegate, this.onIssueEncryptedPreAuthMagTek10CompletedDelegate, userState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedPreAuthMagTek20Response CaldeLix.MWStaging.TXRetail31Soap.IssueEncryptedPreAuthMagTek20(IssueEncryptedPreAuthMagTek20Request request) {
            // Explicit interface member that forwards the wrapped request to base.Channel, the
            // contract channel held by ClientBase. The public string overloads reach it only
            // through a cast to TXRetail31Soap.
            return base.Channel.IssueEncryptedPreAuthMagTek20(request);
        }
        
        /// <summary>
        /// Synchronous form, which blocks until the service replies. Faults or transport errors
        /// raised by the channel propagate straight to the caller, and no retry happens here.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedPreAuthMagTek20Request inValue = new IssueEncryptedPreAuthMagTek20Request();
            // A new Body is attached before any field is filled. Each argument is copied into the
            // Body field of the same name with no checks, so null or empty strings pass through
            // unchanged.
            inValue.Body = new IssueEncryptedPreAuthMagTek20RequestBody();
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
            // The cast is needed because the overload taking a Request is an explicit interface
            // member and cannot be called through this as a class reference.
            CaldeLix.MWStaging.IssueEncryptedPreAuthMagTek20Response retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).IssueEncryptedPreAuthMagTek20(inValue);
            // The reply is unwrapped to its Body result, giving the same type the asynchronous End
            // method returns.
            return retVal.Body.IssueEncryptedPreAuthMagTek20Result;
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult CaldeLix.MWStaging.TXRetail31Soap.BeginIssueEncryptedPreAuthMagTek20(IssueEncryptedPreAuthMagTek20Request request, System.AsyncCallback callback, object asyncState) {
            // callback and asyncState go straight to the channel, which invokes callback once the
            // reply or fault arrives and exposes asyncState on the returned IAsyncResult.
            return base.Channel.BeginIssueEncryptedPreAuthMagTek20(request, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // Builds the same request as the synchronous IssueEncryptedPreAuthMagTek20 but returns
            // without waiting. The returned IAsyncResult must later go to
            // EndIssueEncryptedPreAuthMagTek20 on this client to collect the status or rethrow the
            // fault.
            IssueEncryptedPreAuthMagTek20Request inValue = new IssueEncryptedPreAuthMagTek20Request();
            inValue.Body = new IssueEncryptedPreAuthMagTek20RequestBody();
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
            // Routed through the interface cast so that the explicit Begin member, which takes the
            // request object, does the channel call.
            return ((CaldeLix.MWStaging.TXRetail31Soap)(this)).BeginIssueEncryptedPreAuthMagTek20(inValue, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CaldeLix.MWStaging.IssueEncryptedPreAuthMagTek20Response CaldeLix.MWStaging.TXRetail31Soap.EndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result) {
            // Completes the channel call and returns the full response wrapper; any fault from the
            // service surfaces here instead of in Begin.
            return base.Channel.EndIssueEncryptedPreAuthMagTek20(result);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result) {
            // As with the other End wrappers, the cast avoids resolving to this public method
            // itself, which has the same parameter list.
            CaldeLix.MWStaging.IssueEncryptedPreAuthMagTek20Response retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).EndIssueEncryptedPreAuthMagTek20(result);
            return retVal.Body.IssueEncryptedPreAuthMagTek20Result;
        }

        /// <summary>
        /// Reads the 13 strings packed by IssueEncryptedPreAuthMagTek20Async. strDeviceSN is at
        /// index 8 and strEntryMode at index 12, so adding or reordering an argument means changing
        /// both places together.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedPreAuthMagTek20(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            // This call passes through the same request-building path as a direct
            // BeginIssueEncryptedPreAuthMagTek20 call, so the event-based and IAsyncResult callers
            // send identical requests.
            return this.BeginIssueEncryptedPreAuthMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Any fault from EndIssueEncryptedPreAuthMagTek20 escapes to InvokeAsync, which turns it
        /// into the Error of IssueEncryptedPreAuthMagTek20Completed.
        /// </summary>
        private object[] OnEndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedPreAuthMagTek20(result);
            // The array has exactly one element, the status object, at index 0.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedPreAuthMagTek20Completed only when a handler is attached; otherwise
        /// the outcome of the call is lost.
        /// </summary>
        private void OnIssueEncryptedPreAuthMagTek20Completed(object state) {
            if ((this.IssueEncryptedPreAuthMagTek20Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedPreAuthMagTek20Completed(this, new IssueEncryptedPreAuthMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueEncryptedPreAuthMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Forwards with a null userState, so every call made through this overload carries the
            // same UserState.
            this.IssueEncryptedPreAuthMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <remarks/>
        public void IssueEncryptedPreAuthMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Lazily creates the three delegates on first use and reuses them for every later call
            // on this client instance.
            if ((this.onBeginIssueEncryptedPreAuthMagTek20Delegate == null)) {
                this.onBeginIssueEncryptedPreAuthMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedPreAuthMagTek20);
            }
            if ((this.onEndIssueEncryptedPreAuthMagTek20Delegate == null)) {
                this.onEndIssueEncryptedPreAuthMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedPreAuthMagTek20);
            }
            if ((this.onIssueEncryptedPreAuthMagTek20CompletedDelegate == null)) {
                this.onIssueEncryptedPreAuthMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedPreAuthMagTek20Completed);
            }
            // The 13 strings are boxed into the array in parameter order;
            // OnBeginIssueEncryptedPreAuthMagTek20 depends on that order to rebuild the call.
            base.InvokeAsync(this.onBeginIssueEncryptedPreAuthMagTek20Delegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedPreAuthMagTek20Delegate, this.onIssueEncryptedPreAuthMagTek20CompletedDelegate, userState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedSaleIdTechResponse CaldeLix.MWStaging.TXRetail31Soap.IssueEncryptedSaleIdTech(IssueEncryptedSaleIdTechRequest request) {
            // Forwards the wrapped IssueEncryptedSaleIdTech request to base.Channel and returns
            // the reply wrapper unchanged.
            return base.Channel.IssueEncryptedSaleIdTech(request);
        }
        
        /// <summary>
        /// Synchronous sale call taking 12 strings. A single strEncTrack stands in place of the
        /// three track fields used by the other operations, and strDeviceSN and strKSN follow it.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedSaleIdTechRequest inValue = new IssueEncryptedSaleIdTechRequest();
            // The Body is created fresh for each call, so no values carry over from an earlier
            // request made on this client.
            inValue.Body = new IssueEncryptedSaleIdTechRequestBody();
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
            // The interface cast picks the explicit member; the call blocks, and a fault from the
            // channel propagates out of this method.
            CaldeLix.MWStaging.IssueEncryptedSaleIdTechResponse retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).IssueEncryptedSaleIdTech(inValue);
            return retVal.Body.IssueEncryptedSaleIdTechResult;
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult CaldeLix.MWStaging.TXRetail31Soap.BeginIssueEncryptedSaleIdTech(IssueEncryptedSaleIdTechRequest request, System.AsyncCallback callback, object asyncState) {
            // Starts the channel call without waiting; the reply is collected by
            // EndIssueEncryptedSaleIdTech with the returned IAsyncResult.
            return base.Channel.BeginIssueEncryptedSaleIdTech(request, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // Fills the request exactly as the synchronous IssueEncryptedSaleIdTech does, then
            // hands it to the explicit Begin member.
            IssueEncryptedSaleIdTechRequest inValue = new IssueEncryptedSaleIdTechRequest();
            inValue.Body = new IssueEncryptedSaleIdTechRequestBody();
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
            // callback fires when the channel finishes; the caller must then call
            // EndIssueEncryptedSaleIdTech to read the result or receive the fault.
            return ((CaldeLix.MWStaging.TXRetail31Soap)(this)).BeginIssueEncryptedSaleIdTech(inValue, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CaldeLix.MWStaging.IssueEncryptedSaleIdTechResponse CaldeLix.MWStaging.TXRetail31Soap.EndIssueEncryptedSaleIdTech(System.IAsyncResult result) {
            // Returns the full response wrapper for the IAsyncResult produced by
            // BeginIssueEncryptedSaleIdTech on this client.
            return base.Channel.EndIssueEncryptedSaleIdTech(result);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedSaleIdTech(System.IAsyncResult result) {
            // The cast prevents this public End method from calling itself, since both members
            // share the IAsyncResult parameter list.
            CaldeLix.MWStaging.IssueEncryptedSaleIdTechResponse retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).EndIssueEncryptedSaleIdTech(result);
            return retVal.Body.IssueEncryptedSaleIdTechResult;
        }

        /// <summary>
        /// Unpacks 12 strings. For this operation strDeviceSN is at index 6 and strKSN at index 7,
        /// which differs from the 16-slot layouts, where strKSN sits at index 8.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleIdTech(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            return this.BeginIssueEncryptedSaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Called by InvokeAsync once the call is done; wraps the status object so InvokeAsync can
        /// report it as Results.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleIdTech(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleIdTech(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Copies the completion details into IssueEncryptedSaleIdTechCompletedEventArgs and raises
        /// the event on the captured context, provided a handler is attached.
        /// </summary>
        private void OnIssueEncryptedSaleIdTechCompleted(object state) {
            if ((this.IssueEncryptedSaleIdTechCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleIdTechCompleted(this, new IssueEncryptedSaleIdTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueEncryptedSaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Overload that passes a null userState to the full IssueEncryptedSaleIdTechAsync.
            this.IssueEncryptedSaleIdTechAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <remarks/>
        public void IssueEncryptedSaleIdTechAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Each delegate field is filled once here and reused for the life of the client.
            if ((this.onBeginIssueEncryptedSaleIdTechDelegate == null)) {
                this.onBeginIssueEncryptedSaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleIdTech);
            }
            if ((this.onEndIssueEncryptedSaleIdTechDelegate == null)) {
                this.onEndIssueEncryptedSaleIdTechDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleIdTech);
            }
            if ((this.onIssueEncryptedSaleIdTechCompletedDelegate == null)) {
                this.onIssueEncryptedSaleIdTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleIdTechCompleted);
            }
            // The slot order must stay in step with OnBeginIssueEncryptedSaleIdTech, which reads
            // strName from index 0 through strEntryMode at index 11.
            base.InvokeAsync(this.onBeginIssueEncryptedSaleIdTechDelegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedSaleIdTechDelegate, this.onIssueEncryptedSaleIdTechCompletedDelegate, userState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedSaleMagensa10Response CaldeLix.MWStaging.TXRetail31Soap.IssueEncryptedSaleMagensa10(IssueEncryptedSaleMagensa10Request request) {
            // Explicit member that sends the IssueEncryptedSaleMagensa10 request over
            // base.Channel.
            return base.Channel.IssueEncryptedSaleMagensa10(request);
        }
        
        /// <summary>
        /// Synchronous sale taking the same 16 strings, in the same order, as
        /// IssueEncryptedPreAuthMagTek10, including three encrypted tracks plus strKSN, strMPData,
        /// strMPStatus and strCardHolder.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedSaleMagensa10Request inValue = new IssueEncryptedSaleMagensa10Request();
            inValue.Body = new IssueEncryptedSaleMagensa10RequestBody();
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
            // Blocks until the reply or fault arrives from the channel.
            CaldeLix.MWStaging.IssueEncryptedSaleMagensa10Response retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).IssueEncryptedSaleMagensa10(inValue);
            // Only the Body result is returned to the caller.
            return retVal.Body.IssueEncryptedSaleMagensa10Result;
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult CaldeLix.MWStaging.TXRetail31Soap.BeginIssueEncryptedSaleMagensa10(IssueEncryptedSaleMagensa10Request request, System.AsyncCallback callback, object asyncState) {
            // Hands the request, callback and asyncState to the channel and returns its
            // IAsyncResult at once.
            return base.Channel.BeginIssueEncryptedSaleMagensa10(request, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            // Builds the request the same way as the synchronous IssueEncryptedSaleMagensa10, so
            // both paths send identical bodies for identical arguments.
            IssueEncryptedSaleMagensa10Request inValue = new IssueEncryptedSaleMagensa10Request();
            inValue.Body = new IssueEncryptedSaleMagensa10RequestBody();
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
            // The returned IAsyncResult must later be passed to EndIssueEncryptedSaleMagensa10 on
            // this client.
            return ((CaldeLix.MWStaging.TXRetail31Soap)(this)).BeginIssueEncryptedSaleMagensa10(inValue, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CaldeLix.MWStaging.IssueEncryptedSaleMagensa10Response CaldeLix.MWStaging.TXRetail31Soap.EndIssueEncryptedSaleMagensa10(System.IAsyncResult result) {
            // Ends the channel call; a service fault is rethrown here.
            return base.Channel.EndIssueEncryptedSaleMagensa10(result);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagensa10(System.IAsyncResult result) {
            // The cast to the interface selects the explicit End member, which returns the
            // wrapper; calling it without the cast would recurse into this method.
            CaldeLix.MWStaging.IssueEncryptedSaleMagensa10Response retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).EndIssueEncryptedSaleMagensa10(result);
            return retVal.Body.IssueEncryptedSaleMagensa10Result;
        }

        /// <summary>
        /// Reads back the 16 strings packed by IssueEncryptedSaleMagensa10Async, from strName at
        /// index 0 to strEntryMode at index 15.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedSaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // Indexes 5 to 7 hold the three encrypted tracks in order, and index 8 holds strKSN.
            // All slots are strings, so a shift in either list would mis-route values without any
            // cast error.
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
            return this.BeginIssueEncryptedSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// Runs after completion; wraps the status object for InvokeAsync, while a fault thrown
        /// here becomes the event's Error.
        /// </summary>
        private object[] OnEndIssueEncryptedSaleMagensa10(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedSaleMagensa10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedSaleMagensa10Completed on the captured context when a handler is
        /// present; otherwise the outcome is dropped.
        /// </summary>
        private void OnIssueEncryptedSaleMagensa10Completed(object state) {
            if ((this.IssueEncryptedSaleMagensa10Completed != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedSaleMagensa10Completed(this, new IssueEncryptedSaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueEncryptedSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            // Overload with no userState, so the completed event reports a null UserState.
            this.IssueEncryptedSaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strCardHolder, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        /// <remarks/>
        public void IssueEncryptedSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            // Creates and caches the three delegates on the first call only.
            if ((this.onBeginIssueEncryptedSaleMagensa10Delegate == null)) {
                this.onBeginIssueEncryptedSaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedSaleMagensa10);
            }
            if ((this.onEndIssueEncryptedSaleMagensa10Delegate == null)) {
                this.onEndIssueEncryptedSaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedSaleMagensa10);
            }
            if ((this.onIssueEncryptedSaleMagensa10CompletedDelegate == null)) {
                this.onIssueEncryptedSaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedSaleMagensa10Completed);
            }
            // The order in this array is the contract with OnBeginIssueEncryptedSaleMagensa10;
            // InvokeAsync returns once the call is started.
            base.InvokeAsync(this.onBeginIssueEncryptedSaleMagensa10Delegate, new object[] {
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
                        strEntryMode}, this.onEndIssueEncryptedSaleMagensa10Delegate, this.onIssueEncryptedSaleMagensa10CompletedDelegate, userState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueEncryptedSaleMagensa20Response CaldeLix.MWStaging.TXRetail31Soap.IssueEncryptedSaleMagensa20(IssueEncryptedSaleMagensa20Request request) {
            // Forwards the IssueEncryptedSaleMagensa20 request to base.Channel and returns the
            // reply wrapper.
            return base.Channel.IssueEncryptedSaleMagensa20(request);
        }
        
        /// <summary>
        /// Synchronous sale taking the same 13 strings as IssueEncryptedPreAuthMagTek20: three
        /// masked tracks and strDeviceSN in place of encrypted tracks and strKSN.
        /// </summary>
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueEncryptedSaleMagensa20Request inValue = new IssueEncryptedSaleMagensa20Request();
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
            // The interface cast reaches the explicit member; the call blocks until the channel
            // returns or throws.
            CaldeLix.MWStaging.IssueEncryptedSaleMagensa20Response retVal = ((CaldeLix.MWStaging.TXRetail31Soap)(this)).IssueEncryptedSaleMagensa20(inValue);
            // The reply is unwrapped to its Body result.
            return retVal.Body.IssueEncryptedSaleMagensa20Result;
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult CaldeLix.MWStaging.TXRetail31Soap.BeginIssueEncryptedSaleMagensa20(IssueEncryptedSaleMagensa20Request request, System.AsyncCallback callback, object asyncState) {
            // Starts the IssueEncryptedSaleMagensa20 channel call without waiting. callback and
            // asyncState pass through unchanged to the channel.
            return base.Channel.BeginIssueEncryptedSaleMagensa20(request, callback, asyncState);
        }
    }
}
