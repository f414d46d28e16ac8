namespace CaldeLix.MiddleTierWebService {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class MiddleTierWebService120100SoapClient : System.ServiceModel.ClientBase<MiddleTierWebService120100Soap>, MiddleTierWebService120100Soap {
        
        private BeginOperationDelegate onBeginTransactionDelegate;
        
        private EndOperationDelegate onEndTransactionDelegate;
        
        private System.Threading.SendOrPostCallback onTransactionCompletedDelegate;
        
        public MiddleTierWebService120100SoapClient() {
        }
        
        public MiddleTierWebService120100SoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public MiddleTierWebService120100SoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public MiddleTierWebService120100SoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public MiddleTierWebService120100SoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public event System.EventHandler<TransactionCompletedEventArgs> TransactionCompleted;
        
        public TransactionResp120000 Transaction(TransactionReq TransactionRequest) {
            return base.Channel.Transaction(TransactionRequest);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginTransaction(TransactionReq TransactionRequest, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginTransaction(TransactionRequest, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public TransactionResp120000 EndTransaction(System.IAsyncResult result) {
            return base.Channel.EndTransaction(result);
        }
        
        private System.IAsyncResult OnBeginTransaction(object[] inValues, System.AsyncCallback callback, object asyncState) {
            TransactionReq TransactionRequest = ((TransactionReq)(inValues[0]));
            return this.BeginTransaction(TransactionRequest, callback, asyncState);
        }
        
        private object[] OnEndTransaction(System.IAsyncResult result) {
            TransactionResp120000 retVal = this.EndTransaction(result);
            return new object[] {
                    retVal};
        }
        
        private void OnTransactionCompleted(object state) {
            if ((this.TransactionCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.TransactionCompleted(this, new TransactionCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void TransactionAsync(TransactionReq TransactionRequest) {
            this.TransactionAsync(TransactionRequest, null);
        }
        
        public void TransactionAsync(TransactionReq TransactionRequest, object userState) {
            if ((this.onBeginTransactionDelegate == null)) {
                this.onBeginTransactionDelegate = new BeginOperationDelegate(this.OnBeginTransaction);
            }
            if ((this.onEndTransactionDelegate == null)) {
                this.onEndTransactionDelegate = new EndOperationDelegate(this.OnEndTransaction);
            }
            if ((this.onTransactionCompletedDelegate == null)) {
                this.onTransactionCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnTransactionCompleted);
            }
            base.InvokeAsync(this.onBeginTransactionDelegate, new object[] {
                        TransactionRequest}, this.onEndTransactionDelegate, this.onTransactionCompletedDelegate, userState);
        }
    }
}
