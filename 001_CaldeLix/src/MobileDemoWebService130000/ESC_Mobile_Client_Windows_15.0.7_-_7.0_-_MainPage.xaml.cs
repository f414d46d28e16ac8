namespace CaldeLix.MobileDemoWebService130000 {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class MobileDemoWebService130000SoapClient : System.ServiceModel.ClientBase<MobileDemoWebService130000Soap>, MobileDemoWebService130000Soap {
        
        private BeginOperationDelegate onBeginEchoDelegate;
        
        private EndOperationDelegate onEndEchoDelegate;
        
        private System.Threading.SendOrPostCallback onEchoCompletedDelegate;
        
        private BeginOperationDelegate onBeginCreateTechDelegate;
        
        private EndOperationDelegate onEndCreateTechDelegate;
        
        private System.Threading.SendOrPostCallback onCreateTechCompletedDelegate;
        
        public MobileDemoWebService130000SoapClient() {
        }
        
        public MobileDemoWebService130000SoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public MobileDemoWebService130000SoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public MobileDemoWebService130000SoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public MobileDemoWebService130000SoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public event System.EventHandler<EchoCompletedEventArgs> EchoCompleted;
        
        public event System.EventHandler<CreateTechCompletedEventArgs> CreateTechCompleted;
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        EchoResponse MobileDemoWebService130000Soap.Echo(EchoRequest request) {
            return base.Channel.Echo(request);
        }
        
        public string Echo(string s) {
            EchoRequest inValue = new EchoRequest();
            inValue.Body = new EchoRequestBody();
            inValue.Body.s = s;
            EchoResponse retVal = ((MobileDemoWebService130000Soap)(this)).Echo(inValue);
            return retVal.Body.EchoResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult MobileDemoWebService130000Soap.BeginEcho(EchoRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginEcho(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginEcho(string s, System.AsyncCallback callback, object asyncState) {
            EchoRequest inValue = new EchoRequest();
            inValue.Body = new EchoRequestBody();
            inValue.Body.s = s;
            return ((MobileDemoWebService130000Soap)(this)).BeginEcho(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        EchoResponse MobileDemoWebService130000Soap.EndEcho(System.IAsyncResult result) {
            return base.Channel.EndEcho(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string EndEcho(System.IAsyncResult result) {
            EchoResponse retVal = ((MobileDemoWebService130000Soap)(this)).EndEcho(result);
            return retVal.Body.EchoResult;
        }
        
        private System.IAsyncResult OnBeginEcho(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string s = ((string)(inValues[0]));
            return this.BeginEcho(s, callback, asyncState);
        }
        
        private object[] OnEndEcho(System.IAsyncResult result) {
            string retVal = this.EndEcho(result);
            return new object[] {
                    retVal};
        }
        
        private void OnEchoCompleted(object state) {
            if ((this.EchoCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.EchoCompleted(this, new EchoCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void EchoAsync(string s) {
            this.EchoAsync(s, null);
        }
        
        public void EchoAsync(string s, object userState) {
            if ((this.onBeginEchoDelegate == null)) {
                this.onBeginEchoDelegate = new BeginOperationDelegate(this.OnBeginEcho);
            }
            if ((this.onEndEchoDelegate == null)) {
                this.onEndEchoDelegate = new EndOperationDelegate(this.OnEndEcho);
            }
            if ((this.onEchoCompletedDelegate == null)) {
                this.onEchoCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnEchoCompleted);
            }
            base.InvokeAsync(this.onBeginEchoDelegate, new object[] {
                        s}, this.onEndEchoDelegate, this.onEchoCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CreateTechResponse MobileDemoWebService130000Soap.CreateTech(CreateTechRequest request) {
            return base.Channel.CreateTech(request);
        }
        
        public string CreateTech() {
            CreateTechRequest inValue = new CreateTechRequest();
            inValue.Body = new CreateTechRequestBody();
            CreateTechResponse retVal = ((MobileDemoWebService130000Soap)(this)).CreateTech(inValue);
            return retVal.Body.CreateTechResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult MobileDemoWebService130000Soap.BeginCreateTech(CreateTechRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginCreateTech(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginCreateTech(System.AsyncCallback callback, object asyncState) {
            CreateTechRequest inValue = new CreateTechRequest();
            inValue.Body = new CreateTechRequestBody();
            return ((MobileDemoWebService130000Soap)(this)).BeginCreateTech(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        CreateTechResponse MobileDemoWebService130000Soap.EndCreateTech(System.IAsyncResult result) {
            return base.Channel.EndCreateTech(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string EndCreateTech(System.IAsyncResult result) {
            CreateTechResponse retVal = ((MobileDemoWebService130000Soap)(this)).EndCreateTech(result);
            return retVal.Body.CreateTechResult;
        }
        
        private System.IAsyncResult OnBeginCreateTech(object[] inValues, System.AsyncCallback callback, object asyncState) {
            return this.BeginCreateTech(callback, asyncState);
        }
        
        private object[] OnEndCreateTech(System.IAsyncResult result) {
            string retVal = this.EndCreateTech(result);
            return new object[] {
                    retVal};
        }
        
        private void OnCreateTechCompleted(object state) {
            if ((this.CreateTechCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.CreateTechCompleted(this, new CreateTechCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void CreateTechAsync() {
            this.CreateTechAsync(null);
        }
        
        public void CreateTechAsync(object userState) {
            if ((this.onBeginCreateTechDelegate == null)) {
                this.onBeginCreateTechDelegate = new BeginOperationDelegate(this.OnBeginCreateTech);
            }
            if ((this.onEndCreateTechDelegate == null)) {
                this.onEndCreateTechDelegate = new EndOperationDelegate(this.OnEndCreateTech);
            }
            if ((this.onCreateTechCompletedDelegate == null)) {
                this.onCreateTechCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnCreateTechCompleted);
            }
            base.InvokeAsync(this.onBeginCreateTechDelegate, null, this.onEndCreateTechDelegate, this.onCreateTechCompletedDelegate, userState);
        }
    }
}
