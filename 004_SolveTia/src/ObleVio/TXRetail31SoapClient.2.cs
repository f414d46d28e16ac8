/*
 * Exposes a SOAP retail service's sale operations in up to three calling styles: blocking methods,
 * Begin/End pairs, and event-based Async methods. The blocking and Begin/End members pass every
 * argument straight to the channel held by ClientBase for the TXRetail31Soap contract. Each
 * event-based Async method packs its arguments into an object array and hands it, with three
 * delegates, to ClientBase.InvokeAsync. That machinery calls an OnBegin method to unpack the array
 * and start the Begin call, then an OnEnd method to finish it and wrap the reply in a one-element
 * array. It then runs an On...Completed method that raises the matching Completed event. The three
 * delegates are stored in fields on first use and reused by later calls on the same client.
 */
namespace SolveTia.ObleVio
{
    using System;
    
    
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap
    {
        
        /// <summary>
        /// End step for IssueDebitSaleAsync, run by ClientBase.InvokeAsync once the channel signals
        /// completion. It turns the typed reply into the object array that InvokeAsync stores as
        /// the Results of the completed-event arguments.
        /// </summary>
        private object[] OnEndIssueDebitSale(System.IAsyncResult result)
        {
            // EndIssueDebitSale rethrows any fault or communication failure from the call.
            // InvokeAsync catches that exception and reports it through Error instead of letting
            // it escape to the caller's thread.
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueDebitSale(result);
            // The reply is always at index 0 of a one-element array, because this operation has a
            // single return value and no out parameters.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion step for IssueDebitSaleAsync. InvokeAsync posts it through the
        /// synchronization context captured when the call started, so in a UI application the event
        /// handler runs on the thread that started the call.
        /// </summary>
        private void OnIssueDebitSaleCompleted(object state)
        {
            // When no handler is subscribed, nothing is raised, and the outcome is dropped,
            // including any error captured by the end step.
            if ((this.IssueDebitSaleCompleted != null))
            {
                // The state posted by InvokeAsync is always its InvokeAsyncCompletedEventArgs, so
                // this cast matches what ClientBase passes to a SendOrPostCallback built here.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Copies the four parts of the outcome into the operation's own event-argument
                // type. Results is the one-element array from OnEndIssueDebitSale, or null when
                // Error is set, and UserState is whatever object the caller passed to the Async
                // overload.
                this.IssueDebitSaleCompleted(this, new IssueDebitSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueDebitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Convenience overload that starts the call with a null user state. Callers who run
            // several of these calls at once and need to tell their Completed events apart should
            // use the overload that takes userState.
            this.IssueDebitSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <remarks/>
        public void IssueDebitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState)
        {
            // Each of the three delegates is created only on the first Async call and kept in a
            // field, so repeated calls reuse the same delegate objects instead of allocating new
            // ones.
            if ((this.onBeginIssueDebitSaleDelegate == null))
            {
                // Wraps OnBeginIssueDebitSale, which InvokeAsync calls with the argument array
                // built below to start the Begin half of the operation.
                this.onBeginIssueDebitSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueDebitSale);
            }
            // The end delegate must point at OnEndIssueDebitSale, because InvokeAsync uses
            // whatever array it returns as the Results seen by the Completed event.
            if ((this.onEndIssueDebitSaleDelegate == null))
            {
                this.onEndIssueDebitSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueDebitSale);
            }
            // The SendOrPostCallback is what InvokeAsync posts once the operation finishes,
            // whether it succeeds or fails.
            if ((this.onIssueDebitSaleCompletedDelegate == null))
            {
                this.onIssueDebitSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueDebitSaleCompleted);
            }
            // The array order must match the indices OnBeginIssueDebitSale reads. Here it follows
            // the parameter list, so strName is at index 0 and strRegisterNum is at index 12, 13
            // elements in all. The method returns at once, and the result arrives only through
            // IssueDebitSaleCompleted.
            this.InvokeAsync(this.onBeginIssueDebitSaleDelegate, new object[] {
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Blocking call that runs on the caller's thread until the service replies. Any fault
            // or transport exception from the channel propagates directly to the caller.
            return base.Channel.IssueEncryptedDebitSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState)
        {
            // Starts the same 18-argument operation without blocking. The caller must later pass
            // the returned IAsyncResult to EndIssueEncryptedDebitSaleMagensa10 to get the reply or
            // the exception.
            return base.Channel.BeginIssueEncryptedDebitSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result)
        {
            // Completes a call started by BeginIssueEncryptedDebitSaleMagensa10. It blocks if the
            // call is still running and rethrows any failure from it.
            return base.Channel.EndIssueEncryptedDebitSaleMagensa10(result);
        }
        
        /// <summary>
        /// Begin step used by IssueEncryptedDebitSaleMagensa10Async. It rebuilds the 18 typed
        /// arguments from the array that method packed and starts the non-blocking call, passing
        /// through the callback and state that InvokeAsync supplies.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagensa10(object[] inValues, System.AsyncCallback callback, object asyncState)
        {
            // Each index must line up with the position used when the array was built. A null
            // element casts to a null string, but an element of another type throws
            // InvalidCastException.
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
            // In this 18-element layout the PIN block sits at index 11, after the five card-data
            // strings at indices 5 through 10, and the key serial number follows at 12.
            string strPINBlock = ((string)(inValues[11]));
            string strKeySerialNumber = ((string)(inValues[12]));
            string strCardHolder = ((string)(inValues[13]));
            string strSurchargeDetail = ((string)(inValues[14]));
            string strCashbackInfo = ((string)(inValues[15]));
            string strAllowDuplicates = ((string)(inValues[16]));
            // strRegisterNum is the last element at index 17, so the array passed in must have 18
            // entries or this read throws IndexOutOfRangeException.
            string strRegisterNum = ((string)(inValues[17]));
            // Returns the IAsyncResult from the channel so InvokeAsync can wait on it and later
            // hand it to the end step.
            return this.BeginIssueEncryptedDebitSaleMagensa10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// Completes the non-blocking call and wraps the RetailTransactionStatusInfo2 reply so
        /// InvokeAsync can report it as the single result.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result)
        {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagensa10(result);
            // A single-element array, because InvokeAsync expects results as an object array even
            // when there is one return value.
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Posted by InvokeAsync on the captured synchronization context after the end step has run
        /// or failed.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagensa10Completed(object state)
        {
            // Without a subscriber the completion is dropped silently, including any captured
            // exception.
            if ((this.IssueEncryptedDebitSaleMagensa10Completed != null))
            {
                // Recovers the ClientBase completion data: results, error, cancellation flag and
                // the caller's user state.
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Repackages the outcome into the operation-specific event arguments and raises
                // IssueEncryptedDebitSaleMagensa10Completed, with this client as the sender.
                this.IssueEncryptedDebitSaleMagensa10Completed(this, new IssueEncryptedDebitSaleMagensa10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueEncryptedDebitSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Starts the call with a null user state by delegating to the full overload.
            this.IssueEncryptedDebitSaleMagensa10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <remarks/>
        public void IssueEncryptedDebitSaleMagensa10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState)
        {
            // The begin, end and completion delegates for this operation are created once per
            // client and reused, so concurrent calls share them.
            if ((this.onBeginIssueEncryptedDebitSaleMagensa10Delegate == null))
            {
                this.onBeginIssueEncryptedDebitSaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagensa10);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagensa10Delegate == null))
            {
                this.onEndIssueEncryptedDebitSaleMagensa10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagensa10);
            }
            if ((this.onIssueEncryptedDebitSaleMagensa10CompletedDelegate == null))
            {
                this.onIssueEncryptedDebitSaleMagensa10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagensa10Completed);
            }
            // Packs the 18 arguments in parameter order, matching the indices 0 to 17 read by
            // OnBeginIssueEncryptedDebitSaleMagensa10. The call returns before any network work
            // completes.
            this.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagensa10Delegate, new object[] {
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Blocking form of the 15-argument sale operation. It takes masked track strings and a
            // device serial number instead of encrypted tracks, KSN and MP fields, and has no
            // cardholder argument.
            return base.Channel.IssueEncryptedDebitSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState)
        {
            // Non-blocking start of the 15-argument operation. The IAsyncResult it returns must be
            // passed to EndIssueEncryptedDebitSaleMagensa20.
            return base.Channel.BeginIssueEncryptedDebitSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result)
        {
            // Blocks until the call started by the matching Begin method finishes, then returns
            // its reply or rethrows its failure.
            return base.Channel.EndIssueEncryptedDebitSaleMagensa20(result);
        }
        
        /// <summary>
        /// Begin step for IssueEncryptedDebitSaleMagensa20Async. It unpacks the 15-element array
        /// and starts the channel call.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagensa20(object[] inValues, System.AsyncCallback callback, object asyncState)
        {
            // Indices here follow the 15-parameter layout, not the 18-parameter one above. Reusing
            // the other operation's indices would pass values into the wrong arguments.
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strMaskTrack1 = ((string)(inValues[5]));
            string strMaskTrack2 = ((string)(inValues[6]));
            string strMaskTrack3 = ((string)(inValues[7]));
            string strDeviceSN = ((string)(inValues[8]));
            // In this layout strPINBlock is at index 9, directly after strDeviceSN at 8, compared
            // with index 11 in the 18-argument operations.
            string strPINBlock = ((string)(inValues[9]));
            string strKeySerialNumber = ((string)(inValues[10]));
            string strSurchargeDetail = ((string)(inValues[11]));
            string strCashbackInfo = ((string)(inValues[12]));
            string strAllowDuplicates = ((string)(inValues[13]));
            // strRegisterNum is at index 14, the last of 15 elements.
            string strRegisterNum = ((string)(inValues[14]));
            // Passes the InvokeAsync callback and state through unchanged so that ClientBase can
            // drive the end and completion steps.
            return this.BeginIssueEncryptedDebitSaleMagensa20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// End step for the 15-argument operation, returning its reply as the only result element.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result)
        {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagensa20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Completion step that raises IssueEncryptedDebitSaleMagensa20Completed on the
        /// synchronization context captured at start.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagensa20Completed(object state)
        {
            // Skipped entirely when nothing is subscribed, so the outcome and any error are then
            // lost.
            if ((this.IssueEncryptedDebitSaleMagensa20Completed != null))
            {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                // Results holds the one-element array from OnEndIssueEncryptedDebitSaleMagensa20.
                // Error is set instead when the end step threw.
                this.IssueEncryptedDebitSaleMagensa20Completed(this, new IssueEncryptedDebitSaleMagensa20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueEncryptedDebitSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Null user state overload of IssueEncryptedDebitSaleMagensa20Async.
            this.IssueEncryptedDebitSaleMagensa20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <remarks/>
        public void IssueEncryptedDebitSaleMagensa20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState)
        {
            // The delegates are created only on first use, so the first Async call on a client
            // does a little more work than later ones.
            if ((this.onBeginIssueEncryptedDebitSaleMagensa20Delegate == null))
            {
                this.onBeginIssueEncryptedDebitSaleMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagensa20);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagensa20Delegate == null))
            {
                this.onEndIssueEncryptedDebitSaleMagensa20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagensa20);
            }
            if ((this.onIssueEncryptedDebitSaleMagensa20CompletedDelegate == null))
            {
                this.onIssueEncryptedDebitSaleMagensa20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagensa20Completed);
            }
            // The 15 values are placed at indices 0 to 14 in parameter order, the same order
            // OnBeginIssueEncryptedDebitSaleMagensa20 reads them back.
            this.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagensa20Delegate, new object[] {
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Blocking form of the other 18-argument encrypted sale. Its parameter list has the
            // same layout as IssueEncryptedDebitSaleMagensa10, but it calls a different contract
            // operation.
            return base.Channel.IssueEncryptedDebitSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState)
        {
            // Starts the call without blocking. The IAsyncResult must be passed to
            // EndIssueEncryptedDebitSaleMagTek10 to get the outcome.
            return base.Channel.BeginIssueEncryptedDebitSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result)
        {
            // Returns the reply of a call started by BeginIssueEncryptedDebitSaleMagTek10, or
            // rethrows its exception.
            return base.Channel.EndIssueEncryptedDebitSaleMagTek10(result);
        }
        
        /// <summary>
        /// Begin step used by IssueEncryptedDebitSaleMagTek10Async. The index layout is the same
        /// 18-element one used by OnBeginIssueEncryptedDebitSaleMagensa10.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagTek10(object[] inValues, System.AsyncCallback callback, object asyncState)
        {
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
            // Indices 0 to 17 are read above in parameter order, so the array must be built by
            // IssueEncryptedDebitSaleMagTek10Async or another source with the same order.
            return this.BeginIssueEncryptedDebitSaleMagTek10(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// Wraps the reply into the single-element result array that ClientBase.InvokeAsync
        /// expects.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result)
        {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagTek10(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedDebitSaleMagTek10Completed once the end step has run, using the
        /// posted completion data.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagTek10Completed(object state)
        {
            if ((this.IssueEncryptedDebitSaleMagTek10Completed != null))
            {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedDebitSaleMagTek10Completed(this, new IssueEncryptedDebitSaleMagTek10CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueEncryptedDebitSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Delegates to the full overload with a null user state.
            this.IssueEncryptedDebitSaleMagTek10Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack1, strEncTrack2, strEncTrack3, strKSN, strMPData, strMPStatus, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <remarks/>
        public void IssueEncryptedDebitSaleMagTek10Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState)
        {
            // Creates and caches the three delegates for this operation on the first call only.
            if ((this.onBeginIssueEncryptedDebitSaleMagTek10Delegate == null))
            {
                this.onBeginIssueEncryptedDebitSaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagTek10);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagTek10Delegate == null))
            {
                this.onEndIssueEncryptedDebitSaleMagTek10Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagTek10);
            }
            if ((this.onIssueEncryptedDebitSaleMagTek10CompletedDelegate == null))
            {
                this.onIssueEncryptedDebitSaleMagTek10CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagTek10Completed);
            }
            // The array order here must match the reads in OnBeginIssueEncryptedDebitSaleMagTek10.
            // For example, strKSN at index 8 and strMPData at index 9 must not swap places.
            this.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagTek10Delegate, new object[] {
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Blocking form of the second 15-argument sale, with the same parameter layout as
            // IssueEncryptedDebitSaleMagensa20: masked tracks and a device serial number.
            return base.Channel.IssueEncryptedDebitSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState)
        {
            // Non-blocking start, and the matching End method must be called with the returned
            // IAsyncResult.
            return base.Channel.BeginIssueEncryptedDebitSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result)
        {
            // Blocks until the started call completes, then returns its
            // RetailTransactionStatusInfo2 or rethrows its failure.
            return base.Channel.EndIssueEncryptedDebitSaleMagTek20(result);
        }
        
        /// <summary>
        /// Begin step for IssueEncryptedDebitSaleMagTek20Async. It reads the 15 elements back at
        /// the same positions they were written.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedDebitSaleMagTek20(object[] inValues, System.AsyncCallback callback, object asyncState)
        {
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
            // strPINBlock at index 9 and strKeySerialNumber at 10 are passed in the same relative
            // order as the Begin method expects.
            return this.BeginIssueEncryptedDebitSaleMagTek20(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <summary>
        /// End step returning the reply as the single element of the Results array.
        /// </summary>
        private object[] OnEndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result)
        {
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndIssueEncryptedDebitSaleMagTek20(result);
            return new object[] {
                    retVal};
        }
        
        /// <summary>
        /// Raises IssueEncryptedDebitSaleMagTek20Completed when a handler is subscribed, on the
        /// context InvokeAsync captured.
        /// </summary>
        private void OnIssueEncryptedDebitSaleMagTek20Completed(object state)
        {
            if ((this.IssueEncryptedDebitSaleMagTek20Completed != null))
            {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueEncryptedDebitSaleMagTek20Completed(this, new IssueEncryptedDebitSaleMagTek20CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueEncryptedDebitSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            // Forwards to the full overload, passing null as the user state.
            this.IssueEncryptedDebitSaleMagTek20Async(strName, strSiteId, strKey, strOrderNumber, strAmount, strMaskTrack1, strMaskTrack2, strMaskTrack3, strDeviceSN, strPINBlock, strKeySerialNumber, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, null);
        }
        
        /// <remarks/>
        public void IssueEncryptedDebitSaleMagTek20Async(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, object userState)
        {
            // Lazy creation of the delegates keeps a single set per client for this operation.
            if ((this.onBeginIssueEncryptedDebitSaleMagTek20Delegate == null))
            {
                this.onBeginIssueEncryptedDebitSaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueEncryptedDebitSaleMagTek20);
            }
            if ((this.onEndIssueEncryptedDebitSaleMagTek20Delegate == null))
            {
                this.onEndIssueEncryptedDebitSaleMagTek20Delegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueEncryptedDebitSaleMagTek20);
            }
            if ((this.onIssueEncryptedDebitSaleMagTek20CompletedDelegate == null))
            {
                this.onIssueEncryptedDebitSaleMagTek20CompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueEncryptedDebitSaleMagTek20Completed);
            }
            // The 15 arguments are packed at indices 0 to 14 to match
            // OnBeginIssueEncryptedDebitSaleMagTek20.
            this.InvokeAsync(this.onBeginIssueEncryptedDebitSaleMagTek20Delegate, new object[] {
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            // Blocking Level2 sale. Unlike the debit sales above, it returns
            // RetailLevel2TransactionStatusInfo2 and takes a single encrypted track string plus
            // customer code, purchase order number and tax amount.
            return base.Channel.IssueEncryptedLevel2SaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState)
        {
            // Starts the Level2 call without blocking. The IAsyncResult must be passed to
            // EndIssueEncryptedLevel2SaleIdTech.
            return base.Channel.BeginIssueEncryptedLevel2SaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result)
        {
            // Completes the Level2 call, blocking if needed and rethrowing any failure.
            return base.Channel.EndIssueEncryptedLevel2SaleIdTech(result);
        }
        
        /// <summary>
        /// Begin step for the Level2 operation, unpacking its own 15-element layout, which differs
        /// from both 15-argument debit layouts above.
        /// </summary>
        private System.IAsyncResult OnBeginIssueEncryptedLevel2SaleIdTech(object[] inValues, System.AsyncCallback callback, object asyncState)
        {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            // In this layout index 5 holds the one encrypted track string, and the device serial
            // number and KSN follow at 6 and 7.
            string strEncTrack = ((string)(inValues[5]));
            string strDeviceSN = ((string)(inValues[6]));
            string strKSN = ((string)(inValues[7]));
            string strCustomerCode = ((string)(inValues[8]));
            string strPurchaseOrderNumber = ((string)(inValues[9]));
            string strTaxAmount = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            string strRegisterNum = ((string)(inValues[12]));
            string strTransactionId = ((string)(inValues[13]));
            // strEntryMode is the last element at index 14, after strTransactionId at 13.
            string strEntryMode = ((string)(inValues[14]));
            // Starts the channel call with the unpacked arguments and the callback and state
            // supplied by InvokeAsync.
            return this.BeginIssueEncryptedLevel2SaleIdTech(strName, strSiteId, strKey, strOrderNumber, strAmount, strEncTrack, strDeviceSN, strKSN, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        /// <summary>
        /// End step for the Level2 operation. It finishes the call and returns the
        /// RetailLevel2TransactionStatusInfo2 reply for InvokeAsync.
        /// </summary>
        private object[] OnEndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result)
        {
            SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueEncryptedLevel2SaleIdTech(result);
            // Wraps the reply as the only element, so the Results array at index 0 holds the
            // RetailLevel2TransactionStatusInfo2 returned by the service.
            return new object[] {
                    retVal};
        }
    }
}
