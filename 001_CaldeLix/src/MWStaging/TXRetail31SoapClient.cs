namespace CaldeLix.MWStaging {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginApplyTipDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndApplyTipDelegate;
        
        private System.Threading.SendOrPostCallback onApplyTipCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueBatchDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueBatchDelegate;
        
        private System.Threading.SendOrPostCallback onIssueBatchCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueDebitSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueDebitSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueDebitSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedDebitSaleMagensa10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedDebitSaleMagensa10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedDebitSaleMagensa10CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedDebitSaleMagensa20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedDebitSaleMagensa20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedDebitSaleMagensa20CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedDebitSaleMagTek10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedDebitSaleMagTek10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedDebitSaleMagTek10CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedDebitSaleMagTek20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedDebitSaleMagTek20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedDebitSaleMagTek20CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedLevel2SaleIdTechDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedLevel2SaleIdTechDelegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedLevel2SaleIdTechCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedLevel2SaleMagensa10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedLevel2SaleMagensa10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedLevel2SaleMagensa10CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedLevel2SaleMagensa20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedLevel2SaleMagensa20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedLevel2SaleMagensa20CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedLevel2SaleMagTek10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedLevel2SaleMagTek10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedLevel2SaleMagTek10CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedLevel2SaleMagTek20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedLevel2SaleMagTek20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedLevel2SaleMagTek20CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedPreAuthIdTechDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedPreAuthIdTechDelegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedPreAuthIdTechCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedPreAuthMagensa10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedPreAuthMagensa10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedPreAuthMagensa10CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedPreAuthMagensa20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedPreAuthMagensa20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedPreAuthMagensa20CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedPreAuthMagTek10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedPreAuthMagTek10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedPreAuthMagTek10CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedPreAuthMagTek20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedPreAuthMagTek20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedPreAuthMagTek20CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedSaleIdTechDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedSaleIdTechDelegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedSaleIdTechCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedSaleMagensa10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedSaleMagensa10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedSaleMagensa10CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedSaleMagensa20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedSaleMagensa20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedSaleMagensa20CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedSaleMagTek10Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedSaleMagTek10Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedSaleMagTek10CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueEncryptedSaleMagTek20Delegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueEncryptedSaleMagTek20Delegate;
        
        private System.Threading.SendOrPostCallback onIssueEncryptedSaleMagTek20CompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueKeyedEBTBalanceCheckDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueKeyedEBTBalanceCheckDelegate;
        
        private System.Threading.SendOrPostCallback onIssueKeyedEBTBalanceCheckCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueKeyedEBTCashBenefitSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueKeyedEBTCashBenefitSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueKeyedEBTCashBenefitSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueKeyedEBTFoodStampRefundDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueKeyedEBTFoodStampRefundDelegate;
        
        private System.Threading.SendOrPostCallback onIssueKeyedEBTFoodStampRefundCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueKeyedEBTFoodStampSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueKeyedEBTFoodStampSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueKeyedEBTFoodStampSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueKeyedForceDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueKeyedForceDelegate;
        
        private System.Threading.SendOrPostCallback onIssueKeyedForceCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueKeyedLevel2SaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueKeyedLevel2SaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueKeyedLevel2SaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueKeyedPreAuthDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueKeyedPreAuthDelegate;
        
        private System.Threading.SendOrPostCallback onIssueKeyedPreAuthCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueKeyedSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueKeyedSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueKeyedSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssuePostAuthDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssuePostAuthDelegate;
        
        private System.Threading.SendOrPostCallback onIssuePostAuthCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssuePreAuthVoidDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssuePreAuthVoidDelegate;
        
        private System.Threading.SendOrPostCallback onIssuePreAuthVoidCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueRefundByReferenceDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueRefundByReferenceDelegate;
        
        private System.Threading.SendOrPostCallback onIssueRefundByReferenceCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueRepeatSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueRepeatSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueRepeatSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedEBTBalanceCheckDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedEBTBalanceCheckDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedEBTBalanceCheckCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedEBTCashBenefitSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedEBTCashBenefitSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedEBTCashBenefitSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedEBTFoodStampRefundDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedEBTFoodStampRefundDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedEBTFoodStampRefundCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedEBTFoodStampSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedEBTFoodStampSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedEBTFoodStampSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedLevel2SaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedLevel2SaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedLevel2SaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedPreAuthDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedPreAuthDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedPreAuthCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueVoidDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueVoidDelegate;
        
        private System.Threading.SendOrPostCallback onIssueVoidCompletedDelegate;
        
        public TXRetail31SoapClient() {
        }
        
        public TXRetail31SoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public TXRetail31SoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public TXRetail31SoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public TXRetail31SoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public event System.EventHandler<ApplyTipCompletedEventArgs> ApplyTipCompleted;
        
        public event System.EventHandler<IssueBatchCompletedEventArgs> IssueBatchCompleted;
        
        public event System.EventHandler<IssueDebitSaleCompletedEventArgs> IssueDebitSaleCompleted;
        
        public event System.EventHandler<IssueEncryptedDebitSaleMagensa10CompletedEventArgs> IssueEncryptedDebitSaleMagensa10Completed;
        
        public event System.EventHandler<IssueEncryptedDebitSaleMagensa20CompletedEventArgs> IssueEncryptedDebitSaleMagensa20Completed;
        
        public event System.EventHandler<IssueEncryptedDebitSaleMagTek10CompletedEventArgs> IssueEncryptedDebitSaleMagTek10Completed;
        
        public event System.EventHandler<IssueEncryptedDebitSaleMagTek20CompletedEventArgs> IssueEncryptedDebitSaleMagTek20Completed;
        
        public event System.EventHandler<IssueEncryptedLevel2SaleIdTechCompletedEventArgs> IssueEncryptedLevel2SaleIdTechCompleted;
        
        public event System.EventHandler<IssueEncryptedLevel2SaleMagensa10CompletedEventArgs> IssueEncryptedLevel2SaleMagensa10Completed;
        
        public event System.EventHandler<IssueEncryptedLevel2SaleMagensa20CompletedEventArgs> IssueEncryptedLevel2SaleMagensa20Completed;
        
        public event System.EventHandler<IssueEncryptedLevel2SaleMagTek10CompletedEventArgs> IssueEncryptedLevel2SaleMagTek10Completed;
        
        public event System.EventHandler<IssueEncryptedLevel2SaleMagTek20CompletedEventArgs> IssueEncryptedLevel2SaleMagTek20Completed;
        
        public event System.EventHandler<IssueEncryptedPreAuthIdTechCompletedEventArgs> IssueEncryptedPreAuthIdTechCompleted;
        
        public event System.EventHandler<IssueEncryptedPreAuthMagensa10CompletedEventArgs> IssueEncryptedPreAuthMagensa10Completed;
        
        public event System.EventHandler<IssueEncryptedPreAuthMagensa20CompletedEventArgs> IssueEncryptedPreAuthMagensa20Completed;
        
        public event System.EventHandler<IssueEncryptedPreAuthMagTek10CompletedEventArgs> IssueEncryptedPreAuthMagTek10Completed;
        
        public event System.EventHandler<IssueEncryptedPreAuthMagTek20CompletedEventArgs> IssueEncryptedPreAuthMagTek20Completed;
        
        public event System.EventHandler<IssueEncryptedSaleIdTechCompletedEventArgs> IssueEncryptedSaleIdTechCompleted;
        
        public event System.EventHandler<IssueEncryptedSaleMagensa10CompletedEventArgs> IssueEncryptedSaleMagensa10Completed;
        
        public event System.EventHandler<IssueEncryptedSaleMagensa20CompletedEventArgs> IssueEncryptedSaleMagensa20Completed;
        
        public event System.EventHandler<IssueEncryptedSaleMagTek10CompletedEventArgs> IssueEncryptedSaleMagTek10Completed;
        
        public event System.EventHandler<IssueEncryptedSaleMagTek20CompletedEventArgs> IssueEncryptedSaleMagTek20Completed;
        
        public event System.EventHandler<IssueKeyedEBTBalanceCheckCompletedEventArgs> IssueKeyedEBTBalanceCheckCompleted;
        
        public event System.EventHandler<IssueKeyedEBTCashBenefitSaleCompletedEventArgs> IssueKeyedEBTCashBenefitSaleCompleted;
        
        public event System.EventHandler<IssueKeyedEBTFoodStampRefundCompletedEventArgs> IssueKeyedEBTFoodStampRefundCompleted;
        
        public event System.EventHandler<IssueKeyedEBTFoodStampSaleCompletedEventArgs> IssueKeyedEBTFoodStampSaleCompleted;
        
        public event System.EventHandler<IssueKeyedForceCompletedEventArgs> IssueKeyedForceCompleted;
        
        public event System.EventHandler<IssueKeyedLevel2SaleCompletedEventArgs> IssueKeyedLevel2SaleCompleted;
        
        public event System.EventHandler<IssueKeyedPreAuthCompletedEventArgs> IssueKeyedPreAuthCompleted;
        
        public event System.EventHandler<IssueKeyedSaleCompletedEventArgs> IssueKeyedSaleCompleted;
        
        public event System.EventHandler<IssuePostAuthCompletedEventArgs> IssuePostAuthCompleted;
        
        public event System.EventHandler<IssuePreAuthVoidCompletedEventArgs> IssuePreAuthVoidCompleted;
        
        public event System.EventHandler<IssueRefundByReferenceCompletedEventArgs> IssueRefundByReferenceCompleted;
        
        public event System.EventHandler<IssueRepeatSaleCompletedEventArgs> IssueRepeatSaleCompleted;
        
        public event System.EventHandler<IssueSwipedEBTBalanceCheckCompletedEventArgs> IssueSwipedEBTBalanceCheckCompleted;
        
        public event System.EventHandler<IssueSwipedEBTCashBenefitSaleCompletedEventArgs> IssueSwipedEBTCashBenefitSaleCompleted;
        
        public event System.EventHandler<IssueSwipedEBTFoodStampRefundCompletedEventArgs> IssueSwipedEBTFoodStampRefundCompleted;
        
        public event System.EventHandler<IssueSwipedEBTFoodStampSaleCompletedEventArgs> IssueSwipedEBTFoodStampSaleCompleted;
        
        public event System.EventHandler<IssueSwipedLevel2SaleCompletedEventArgs> IssueSwipedLevel2SaleCompleted;
        
        public event System.EventHandler<IssueSwipedPreAuthCompletedEventArgs> IssueSwipedPreAuthCompleted;
        
        public event System.EventHandler<IssueSwipedSaleCompletedEventArgs> IssueSwipedSaleCompleted;
        
        public event System.EventHandler<IssueVoidCompletedEventArgs> IssueVoidCompleted;
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        ApplyTipResponse TXRetail31Soap.ApplyTip(ApplyTipRequest request) {
            return base.Channel.ApplyTip(request);
        }
        
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 ApplyTip(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount) {
            ApplyTipRequest inValue = new ApplyTipRequest();
            inValue.Body = new ApplyTipRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strTipAmount = strTipAmount;
            ApplyTipResponse retVal = ((TXRetail31Soap)(this)).ApplyTip(inValue);
            return retVal.Body.ApplyTipResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginApplyTip(ApplyTipRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginApplyTip(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginApplyTip(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount, System.AsyncCallback callback, object asyncState) {
            ApplyTipRequest inValue = new ApplyTipRequest();
            inValue.Body = new ApplyTipRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strTipAmount = strTipAmount;
            return ((TXRetail31Soap)(this)).BeginApplyTip(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        ApplyTipResponse TXRetail31Soap.EndApplyTip(System.IAsyncResult result) {
            return base.Channel.EndApplyTip(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndApplyTip(System.IAsyncResult result) {
            ApplyTipResponse retVal = ((TXRetail31Soap)(this)).EndApplyTip(result);
            return retVal.Body.ApplyTipResult;
        }
        
        private System.IAsyncResult OnBeginApplyTip(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOriginalReferenceID = ((string)(inValues[3]));
            string strTipAmount = ((string)(inValues[4]));
            return this.BeginApplyTip(strName, strSiteId, strKey, strOriginalReferenceID, strTipAmount, callback, asyncState);
        }
        
        private object[] OnEndApplyTip(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndApplyTip(result);
            return new object[] {
                    retVal};
        }
        
        private void OnApplyTipCompleted(object state) {
            if ((this.ApplyTipCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.ApplyTipCompleted(this, new ApplyTipCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void ApplyTipAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount) {
            this.ApplyTipAsync(strName, strSiteId, strKey, strOriginalReferenceID, strTipAmount, null);
        }
        
        public void ApplyTipAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount, object userState) {
            if ((this.onBeginApplyTipDelegate == null)) {
                this.onBeginApplyTipDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginApplyTip);
            }
            if ((this.onEndApplyTipDelegate == null)) {
                this.onEndApplyTipDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndApplyTip);
            }
            if ((this.onApplyTipCompletedDelegate == null)) {
                this.onApplyTipCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnApplyTipCompleted);
            }
            base.InvokeAsync(this.onBeginApplyTipDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOriginalReferenceID,
                        strTipAmount}, this.onEndApplyTipDelegate, this.onApplyTipCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueBatchResponse TXRetail31Soap.IssueBatch(IssueBatchRequest request) {
            return base.Channel.IssueBatch(request);
        }
        
        public SolveTia.MWStaging.RetailBatchStatusInfo2 IssueBatch(string strName, string strSiteId, string strKey) {
            IssueBatchRequest inValue = new IssueBatchRequest();
            inValue.Body = new IssueBatchRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            IssueBatchResponse retVal = ((TXRetail31Soap)(this)).IssueBatch(inValue);
            return retVal.Body.IssueBatchResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueBatch(IssueBatchRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueBatch(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueBatch(string strName, string strSiteId, string strKey, System.AsyncCallback callback, object asyncState) {
            IssueBatchRequest inValue = new IssueBatchRequest();
            inValue.Body = new IssueBatchRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            return ((TXRetail31Soap)(this)).BeginIssueBatch(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueBatchResponse TXRetail31Soap.EndIssueBatch(System.IAsyncResult result) {
            return base.Channel.EndIssueBatch(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailBatchStatusInfo2 EndIssueBatch(System.IAsyncResult result) {
            IssueBatchResponse retVal = ((TXRetail31Soap)(this)).EndIssueBatch(result);
            return retVal.Body.IssueBatchResult;
        }
        
        private System.IAsyncResult OnBeginIssueBatch(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            return this.BeginIssueBatch(strName, strSiteId, strKey, callback, asyncState);
        }
        
        private object[] OnEndIssueBatch(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailBatchStatusInfo2 retVal = this.EndIssueBatch(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueBatchCompleted(object state) {
            if ((this.IssueBatchCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueBatchCompleted(this, new IssueBatchCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueBatchAsync(string strName, string strSiteId, string strKey) {
            this.IssueBatchAsync(strName, strSiteId, strKey, null);
        }
    }
}
