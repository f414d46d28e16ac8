namespace SolveTia.ObleVio {
    using System.Xml.Serialization;
    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<SolveTia.ObleVio.TXRetail31Soap>, SolveTia.ObleVio.TXRetail31Soap {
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

        /// <remarks/>
        public event System.EventHandler<ApplyTipCompletedEventArgs> ApplyTipCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueBatchCompletedEventArgs> IssueBatchCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueDebitSaleCompletedEventArgs> IssueDebitSaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedDebitSaleMagensa10CompletedEventArgs> IssueEncryptedDebitSaleMagensa10Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedDebitSaleMagensa20CompletedEventArgs> IssueEncryptedDebitSaleMagensa20Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedDebitSaleMagTek10CompletedEventArgs> IssueEncryptedDebitSaleMagTek10Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedDebitSaleMagTek20CompletedEventArgs> IssueEncryptedDebitSaleMagTek20Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedLevel2SaleIdTechCompletedEventArgs> IssueEncryptedLevel2SaleIdTechCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedLevel2SaleMagensa10CompletedEventArgs> IssueEncryptedLevel2SaleMagensa10Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedLevel2SaleMagensa20CompletedEventArgs> IssueEncryptedLevel2SaleMagensa20Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedLevel2SaleMagTek10CompletedEventArgs> IssueEncryptedLevel2SaleMagTek10Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedLevel2SaleMagTek20CompletedEventArgs> IssueEncryptedLevel2SaleMagTek20Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedPreAuthIdTechCompletedEventArgs> IssueEncryptedPreAuthIdTechCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedPreAuthMagensa10CompletedEventArgs> IssueEncryptedPreAuthMagensa10Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedPreAuthMagensa20CompletedEventArgs> IssueEncryptedPreAuthMagensa20Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedPreAuthMagTek10CompletedEventArgs> IssueEncryptedPreAuthMagTek10Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedPreAuthMagTek20CompletedEventArgs> IssueEncryptedPreAuthMagTek20Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedSaleIdTechCompletedEventArgs> IssueEncryptedSaleIdTechCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedSaleMagensa10CompletedEventArgs> IssueEncryptedSaleMagensa10Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedSaleMagensa20CompletedEventArgs> IssueEncryptedSaleMagensa20Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedSaleMagTek10CompletedEventArgs> IssueEncryptedSaleMagTek10Completed;

        /// <remarks/>
        public event System.EventHandler<IssueEncryptedSaleMagTek20CompletedEventArgs> IssueEncryptedSaleMagTek20Completed;

        /// <remarks/>
        public event System.EventHandler<IssueKeyedEBTBalanceCheckCompletedEventArgs> IssueKeyedEBTBalanceCheckCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueKeyedEBTCashBenefitSaleCompletedEventArgs> IssueKeyedEBTCashBenefitSaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueKeyedEBTFoodStampRefundCompletedEventArgs> IssueKeyedEBTFoodStampRefundCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueKeyedEBTFoodStampSaleCompletedEventArgs> IssueKeyedEBTFoodStampSaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueKeyedForceCompletedEventArgs> IssueKeyedForceCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueKeyedLevel2SaleCompletedEventArgs> IssueKeyedLevel2SaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueKeyedPreAuthCompletedEventArgs> IssueKeyedPreAuthCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueKeyedSaleCompletedEventArgs> IssueKeyedSaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssuePostAuthCompletedEventArgs> IssuePostAuthCompleted;

        /// <remarks/>
        public event System.EventHandler<IssuePreAuthVoidCompletedEventArgs> IssuePreAuthVoidCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueRefundByReferenceCompletedEventArgs> IssueRefundByReferenceCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueRepeatSaleCompletedEventArgs> IssueRepeatSaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueSwipedEBTBalanceCheckCompletedEventArgs> IssueSwipedEBTBalanceCheckCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueSwipedEBTCashBenefitSaleCompletedEventArgs> IssueSwipedEBTCashBenefitSaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueSwipedEBTFoodStampRefundCompletedEventArgs> IssueSwipedEBTFoodStampRefundCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueSwipedEBTFoodStampSaleCompletedEventArgs> IssueSwipedEBTFoodStampSaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueSwipedLevel2SaleCompletedEventArgs> IssueSwipedLevel2SaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueSwipedPreAuthCompletedEventArgs> IssueSwipedPreAuthCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueSwipedSaleCompletedEventArgs> IssueSwipedSaleCompleted;

        /// <remarks/>
        public event System.EventHandler<IssueVoidCompletedEventArgs> IssueVoidCompleted;

        /// <remarks/>
        public TXRetail31SoapClient() {
        }

        /// <remarks/>
        public TXRetail31SoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }

        /// <remarks/>
        public TXRetail31SoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }

        /// <remarks/>
        public TXRetail31SoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }

        /// <remarks/>
        public TXRetail31SoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }

        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 ApplyTip(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount) {
            return base.Channel.ApplyTip(strName, strSiteId, strKey, strOriginalReferenceID, strTipAmount);
        }

        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginApplyTip(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginApplyTip(strName, strSiteId, strKey, strOriginalReferenceID, strTipAmount, callback, asyncState);
        }

        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndApplyTip(System.IAsyncResult result) {
            return base.Channel.EndApplyTip(result);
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
            SolveTia.ObleVio.RetailTransactionStatusInfo2 retVal = this.EndApplyTip(result);
            return new object[] {
                    retVal};
        }
        
        private void OnApplyTipCompleted(object state) {
            if ((this.ApplyTipCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.ApplyTipCompleted(this, new ApplyTipCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void ApplyTipAsync(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount) {
            this.ApplyTipAsync(strName, strSiteId, strKey, strOriginalReferenceID, strTipAmount, null);
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailBatchStatusInfo2 IssueBatch(string strName, string strSiteId, string strKey) {
            return base.Channel.IssueBatch(strName, strSiteId, strKey);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueBatch(string strName, string strSiteId, string strKey, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueBatch(strName, strSiteId, strKey, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailBatchStatusInfo2 EndIssueBatch(System.IAsyncResult result) {
            return base.Channel.EndIssueBatch(result);
        }
        
        private System.IAsyncResult OnBeginIssueBatch(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            return this.BeginIssueBatch(strName, strSiteId, strKey, callback, asyncState);
        }
        
        private object[] OnEndIssueBatch(System.IAsyncResult result) {
            SolveTia.ObleVio.RetailBatchStatusInfo2 retVal = this.EndIssueBatch(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueBatchCompleted(object state) {
            if ((this.IssueBatchCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueBatchCompleted(this, new IssueBatchCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        /// <remarks/>
        public void IssueBatchAsync(string strName, string strSiteId, string strKey) {
            this.IssueBatchAsync(strName, strSiteId, strKey, null);
        }
        
        /// <remarks/>
        public void IssueBatchAsync(string strName, string strSiteId, string strKey, object userState) {
            if ((this.onBeginIssueBatchDelegate == null)) {
                this.onBeginIssueBatchDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueBatch);
            }
            if ((this.onEndIssueBatchDelegate == null)) {
                this.onEndIssueBatchDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueBatch);
            }
            if ((this.onIssueBatchCompletedDelegate == null)) {
                this.onIssueBatchCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueBatchCompleted);
            }
            base.InvokeAsync(this.onBeginIssueBatchDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey}, this.onEndIssueBatchDelegate, this.onIssueBatchCompletedDelegate, userState);
        }
        
        /// <remarks/>
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueDebitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            return base.Channel.IssueDebitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueDebitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueDebitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
        
        /// <remarks/>
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueDebitSale(System.IAsyncResult result) {
            return base.Channel.EndIssueDebitSale(result);
        }
        
        private System.IAsyncResult OnBeginIssueDebitSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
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
            return this.BeginIssueDebitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, strRegisterNum, callback, asyncState);
        }
    }
}
