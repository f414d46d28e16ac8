#pragma warning disable 1591

namespace CaldeLix.UtilitiesWebService120000 {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class UtilitiesWebService120001SoapClient : System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>, UtilitiesWebService120001Soap {

        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate onBeginAddToLogDelegate;

        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate onEndAddToLogDelegate;

        private System.Threading.SendOrPostCallback onAddToLogCompletedDelegate;
        
        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate onBeginLogFeatureDelegate;
        
        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate onEndLogFeatureDelegate;
        
        private System.Threading.SendOrPostCallback onLogFeatureCompletedDelegate;
        
        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate onBeginGetConnectionsServerErrorLocationDelegate;
        
        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate onEndGetConnectionsServerErrorLocationDelegate;
        
        private System.Threading.SendOrPostCallback onGetConnectionsServerErrorLocationCompletedDelegate;
        
        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate onBeginGetSettingsDelegate;
        
        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate onEndGetSettingsDelegate;
        
        private System.Threading.SendOrPostCallback onGetSettingsCompletedDelegate;
        
        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate onBeginSendFollowUpEmailDelegate;
        
        private System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate onEndSendFollowUpEmailDelegate;
        
        private System.Threading.SendOrPostCallback onSendFollowUpEmailCompletedDelegate;
        
        public UtilitiesWebService120001SoapClient() {
        }
        
        public UtilitiesWebService120001SoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public UtilitiesWebService120001SoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public UtilitiesWebService120001SoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public UtilitiesWebService120001SoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }

        public event System.EventHandler<System.ComponentModel.AsyncCompletedEventArgs> AddToLogCompleted;

        public event System.EventHandler<System.ComponentModel.AsyncCompletedEventArgs> LogFeatureCompleted;

        public event System.EventHandler<GetConnectionsServerErrorLocationCompletedEventArgs> GetConnectionsServerErrorLocationCompleted;

        public event System.EventHandler<GetSettingsCompletedEventArgs> GetSettingsCompleted;

        public event System.EventHandler<SendFollowUpEmailCompletedEventArgs> SendFollowUpEmailCompleted;
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        AddToLogResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.AddToLog(AddToLogRequest request) {
            return base.Channel.AddToLog(request);
        }
        
        public void AddToLog(string ticket, string ServerID, string Login, string LocalTime, bool IsTech, eProducts Product, string Verson, string Browser) {
            AddToLogRequest inValue = new AddToLogRequest();
            inValue.Body = new AddToLogRequestBody();
            inValue.Body.ticket = ticket;
            inValue.Body.ServerID = ServerID;
            inValue.Body.Login = Login;
            inValue.Body.LocalTime = LocalTime;
            inValue.Body.IsTech = IsTech;
            inValue.Body.Product = Product;
            inValue.Body.Verson = Verson;
            inValue.Body.Browser = Browser;
            AddToLogResponse retVal = ((UtilitiesWebService120001Soap)(this)).AddToLog(inValue);
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult UtilitiesWebService120000.UtilitiesWebService120001Soap.BeginAddToLog(AddToLogRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginAddToLog(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginAddToLog(string ticket, string ServerID, string Login, string LocalTime, bool IsTech, eProducts Product, string Verson, string Browser, System.AsyncCallback callback, object asyncState) {
            AddToLogRequest inValue = new AddToLogRequest();
            inValue.Body = new AddToLogRequestBody();
            inValue.Body.ticket = ticket;
            inValue.Body.ServerID = ServerID;
            inValue.Body.Login = Login;
            inValue.Body.LocalTime = LocalTime;
            inValue.Body.IsTech = IsTech;
            inValue.Body.Product = Product;
            inValue.Body.Verson = Verson;
            inValue.Body.Browser = Browser;
            return ((UtilitiesWebService120001Soap)(this)).BeginAddToLog(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        UtilitiesWebService120000.AddToLogResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.EndAddToLog(System.IAsyncResult result) {
            return base.Channel.EndAddToLog(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public void EndAddToLog(System.IAsyncResult result) {
            ((UtilitiesWebService120001Soap)(this)).EndAddToLog(result);
        }
        
        private System.IAsyncResult OnBeginAddToLog(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string ticket = ((string)(inValues[0]));
            string ServerID = ((string)(inValues[1]));
            string Login = ((string)(inValues[2]));
            string LocalTime = ((string)(inValues[3]));
            bool IsTech = ((bool)(inValues[4]));
            eProducts Product = ((eProducts)(inValues[5]));
            string Verson = ((string)(inValues[6]));
            string Browser = ((string)(inValues[7]));
            return this.BeginAddToLog(ticket, ServerID, Login, LocalTime, IsTech, Product, Verson, Browser, callback, asyncState);
        }
        
        private object[] OnEndAddToLog(System.IAsyncResult result) {
            this.EndAddToLog(result);
            return null;
        }
        
        private void OnAddToLogCompleted(object state) {
            if ((this.AddToLogCompleted != null)) {
                System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.AddToLogCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void AddToLogAsync(string ticket, string ServerID, string Login, string LocalTime, bool IsTech, eProducts Product, string Verson, string Browser) {
            this.AddToLogAsync(ticket, ServerID, Login, LocalTime, IsTech, Product, Verson, Browser, null);
        }
        
        public void AddToLogAsync(string ticket, string ServerID, string Login, string LocalTime, bool IsTech, eProducts Product, string Verson, string Browser, object userState) {
            if ((this.onBeginAddToLogDelegate == null)) {
                this.onBeginAddToLogDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate(this.OnBeginAddToLog);
            }
            if ((this.onEndAddToLogDelegate == null)) {
                this.onEndAddToLogDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate(this.OnEndAddToLog);
            }
            if ((this.onAddToLogCompletedDelegate == null)) {
                this.onAddToLogCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnAddToLogCompleted);
            }
            base.InvokeAsync(this.onBeginAddToLogDelegate, new object[] {
                        ticket,
                        ServerID,
                        Login,
                        LocalTime,
                        IsTech,
                        Product,
                        Verson,
                        Browser}, this.onEndAddToLogDelegate, this.onAddToLogCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        LogFeatureResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.LogFeature(LogFeatureRequest request) {
            return base.Channel.LogFeature(request);
        }
        
        public void LogFeature(string ticket, string ServerID, string Feature, string Product, string Version) {
            LogFeatureRequest inValue = new LogFeatureRequest();
            inValue.Body = new LogFeatureRequestBody();
            inValue.Body.ticket = ticket;
            inValue.Body.ServerID = ServerID;
            inValue.Body.Feature = Feature;
            inValue.Body.Product = Product;
            inValue.Body.Version = Version;
            LogFeatureResponse retVal = ((UtilitiesWebService120001Soap)(this)).LogFeature(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult UtilitiesWebService120000.UtilitiesWebService120001Soap.BeginLogFeature(LogFeatureRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginLogFeature(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginLogFeature(string ticket, string ServerID, string Feature, string Product, string Version, System.AsyncCallback callback, object asyncState) {
            LogFeatureRequest inValue = new LogFeatureRequest();
            inValue.Body = new LogFeatureRequestBody();
            inValue.Body.ticket = ticket;
            inValue.Body.ServerID = ServerID;
            inValue.Body.Feature = Feature;
            inValue.Body.Product = Product;
            inValue.Body.Version = Version;
            return ((UtilitiesWebService120001Soap)(this)).BeginLogFeature(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        UtilitiesWebService120000.LogFeatureResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.EndLogFeature(System.IAsyncResult result) {
            return base.Channel.EndLogFeature(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public void EndLogFeature(System.IAsyncResult result) {
            ((UtilitiesWebService120001Soap)(this)).EndLogFeature(result);
        }
        
        private System.IAsyncResult OnBeginLogFeature(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string ticket = ((string)(inValues[0]));
            string ServerID = ((string)(inValues[1]));
            string Feature = ((string)(inValues[2]));
            string Product = ((string)(inValues[3]));
            string Version = ((string)(inValues[4]));
            return this.BeginLogFeature(ticket, ServerID, Feature, Product, Version, callback, asyncState);
        }
        
        private object[] OnEndLogFeature(System.IAsyncResult result) {
            this.EndLogFeature(result);
            return null;
        }
        
        private void OnLogFeatureCompleted(object state) {
            if ((this.LogFeatureCompleted != null)) {
                System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.LogFeatureCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void LogFeatureAsync(string ticket, string ServerID, string Feature, string Product, string Version) {
            this.LogFeatureAsync(ticket, ServerID, Feature, Product, Version, null);
        }
        
        public void LogFeatureAsync(string ticket, string ServerID, string Feature, string Product, string Version, object userState) {
            if ((this.onBeginLogFeatureDelegate == null)) {
                this.onBeginLogFeatureDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate(this.OnBeginLogFeature);
            }
            if ((this.onEndLogFeatureDelegate == null)) {
                this.onEndLogFeatureDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate(this.OnEndLogFeature);
            }
            if ((this.onLogFeatureCompletedDelegate == null)) {
                this.onLogFeatureCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnLogFeatureCompleted);
            }
            base.InvokeAsync(this.onBeginLogFeatureDelegate, new object[] {
                        ticket,
                        ServerID,
                        Feature,
                        Product,
                        Version}, this.onEndLogFeatureDelegate, this.onLogFeatureCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        GetConnectionsServerErrorLocationResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.GetConnectionsServerErrorLocation(GetConnectionsServerErrorLocationRequest request) {
            return base.Channel.GetConnectionsServerErrorLocation(request);
        }
        
        public ConnectionsServerHelp[] GetConnectionsServerErrorLocation(string ticket) {
            GetConnectionsServerErrorLocationRequest inValue = new GetConnectionsServerErrorLocationRequest();
            inValue.Body = new GetConnectionsServerErrorLocationRequestBody();
            inValue.Body.ticket = ticket;
            GetConnectionsServerErrorLocationResponse retVal = ((UtilitiesWebService120001Soap)(this)).GetConnectionsServerErrorLocation(inValue);
            return retVal.Body.GetConnectionsServerErrorLocationResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult UtilitiesWebService120000.UtilitiesWebService120001Soap.BeginGetConnectionsServerErrorLocation(GetConnectionsServerErrorLocationRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginGetConnectionsServerErrorLocation(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginGetConnectionsServerErrorLocation(string ticket, System.AsyncCallback callback, object asyncState) {
            GetConnectionsServerErrorLocationRequest inValue = new GetConnectionsServerErrorLocationRequest();
            inValue.Body = new GetConnectionsServerErrorLocationRequestBody();
            inValue.Body.ticket = ticket;
            return ((UtilitiesWebService120001Soap)(this)).BeginGetConnectionsServerErrorLocation(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        UtilitiesWebService120000.GetConnectionsServerErrorLocationResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.EndGetConnectionsServerErrorLocation(System.IAsyncResult result) {
            return base.Channel.EndGetConnectionsServerErrorLocation(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public ConnectionsServerHelp[] EndGetConnectionsServerErrorLocation(System.IAsyncResult result) {
            GetConnectionsServerErrorLocationResponse retVal = ((UtilitiesWebService120001Soap)(this)).EndGetConnectionsServerErrorLocation(result);
            return retVal.Body.GetConnectionsServerErrorLocationResult;
        }
        
        private System.IAsyncResult OnBeginGetConnectionsServerErrorLocation(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string ticket = ((string)(inValues[0]));
            return this.BeginGetConnectionsServerErrorLocation(ticket, callback, asyncState);
        }
        
        private object[] OnEndGetConnectionsServerErrorLocation(System.IAsyncResult result) {
            ConnectionsServerHelp[] retVal = this.EndGetConnectionsServerErrorLocation(result);
            return new object[] {
                    retVal};
        }
        
        private void OnGetConnectionsServerErrorLocationCompleted(object state) {
            if ((this.GetConnectionsServerErrorLocationCompleted != null)) {
                System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.GetConnectionsServerErrorLocationCompleted(this, new GetConnectionsServerErrorLocationCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void GetConnectionsServerErrorLocationAsync(string ticket) {
            this.GetConnectionsServerErrorLocationAsync(ticket, null);
        }
        
        public void GetConnectionsServerErrorLocationAsync(string ticket, object userState) {
            if ((this.onBeginGetConnectionsServerErrorLocationDelegate == null)) {
                this.onBeginGetConnectionsServerErrorLocationDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate(this.OnBeginGetConnectionsServerErrorLocation);
            }
            if ((this.onEndGetConnectionsServerErrorLocationDelegate == null)) {
                this.onEndGetConnectionsServerErrorLocationDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate(this.OnEndGetConnectionsServerErrorLocation);
            }
            if ((this.onGetConnectionsServerErrorLocationCompletedDelegate == null)) {
                this.onGetConnectionsServerErrorLocationCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnGetConnectionsServerErrorLocationCompleted);
            }
            base.InvokeAsync(this.onBeginGetConnectionsServerErrorLocationDelegate, new object[] {
                        ticket}, this.onEndGetConnectionsServerErrorLocationDelegate, this.onGetConnectionsServerErrorLocationCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        GetSettingsResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.GetSettings(GetSettingsRequest request) {
            return base.Channel.GetSettings(request);
        }
        
        public string GetSettings(string ticket, string KeyName) {
            GetSettingsRequest inValue = new GetSettingsRequest();
            inValue.Body = new GetSettingsRequestBody();
            inValue.Body.ticket = ticket;
            inValue.Body.KeyName = KeyName;
            GetSettingsResponse retVal = ((UtilitiesWebService120001Soap)(this)).GetSettings(inValue);
            return retVal.Body.GetSettingsResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult UtilitiesWebService120000.UtilitiesWebService120001Soap.BeginGetSettings(GetSettingsRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginGetSettings(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginGetSettings(string ticket, string KeyName, System.AsyncCallback callback, object asyncState) {
            GetSettingsRequest inValue = new GetSettingsRequest();
            inValue.Body = new GetSettingsRequestBody();
            inValue.Body.ticket = ticket;
            inValue.Body.KeyName = KeyName;
            return ((UtilitiesWebService120001Soap)(this)).BeginGetSettings(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        UtilitiesWebService120000.GetSettingsResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.EndGetSettings(System.IAsyncResult result) {
            return base.Channel.EndGetSettings(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string EndGetSettings(System.IAsyncResult result) {
            GetSettingsResponse retVal = ((UtilitiesWebService120001Soap)(this)).EndGetSettings(result);
            return retVal.Body.GetSettingsResult;
        }
        
        private System.IAsyncResult OnBeginGetSettings(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string ticket = ((string)(inValues[0]));
            string KeyName = ((string)(inValues[1]));
            return this.BeginGetSettings(ticket, KeyName, callback, asyncState);
        }
        
        private object[] OnEndGetSettings(System.IAsyncResult result) {
            string retVal = this.EndGetSettings(result);
            return new object[] {
                    retVal};
        }
        
        private void OnGetSettingsCompleted(object state) {
            if ((this.GetSettingsCompleted != null)) {
                System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.GetSettingsCompleted(this, new GetSettingsCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void GetSettingsAsync(string ticket, string KeyName) {
            this.GetSettingsAsync(ticket, KeyName, null);
        }
        
        public void GetSettingsAsync(string ticket, string KeyName, object userState) {
            if ((this.onBeginGetSettingsDelegate == null)) {
                this.onBeginGetSettingsDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate(this.OnBeginGetSettings);
            }
            if ((this.onEndGetSettingsDelegate == null)) {
                this.onEndGetSettingsDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate(this.OnEndGetSettings);
            }
            if ((this.onGetSettingsCompletedDelegate == null)) {
                this.onGetSettingsCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnGetSettingsCompleted);
            }
            base.InvokeAsync(this.onBeginGetSettingsDelegate, new object[] {
                        ticket,
                        KeyName}, this.onEndGetSettingsDelegate, this.onGetSettingsCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SendFollowUpEmailResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.SendFollowUpEmail(SendFollowUpEmailRequest request) {
            return base.Channel.SendFollowUpEmail(request);
        }
        
        public bool SendFollowUpEmail(string ticket, string szBody, bool IsTest) {
            SendFollowUpEmailRequest inValue = new SendFollowUpEmailRequest();
            inValue.Body = new SendFollowUpEmailRequestBody();
            inValue.Body.ticket = ticket;
            inValue.Body.szBody = szBody;
            inValue.Body.IsTest = IsTest;
            SendFollowUpEmailResponse retVal = ((UtilitiesWebService120001Soap)(this)).SendFollowUpEmail(inValue);
            return retVal.Body.SendFollowUpEmailResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult UtilitiesWebService120000.UtilitiesWebService120001Soap.BeginSendFollowUpEmail(SendFollowUpEmailRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginSendFollowUpEmail(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginSendFollowUpEmail(string ticket, string szBody, bool IsTest, System.AsyncCallback callback, object asyncState) {
            SendFollowUpEmailRequest inValue = new SendFollowUpEmailRequest();
            inValue.Body = new SendFollowUpEmailRequestBody();
            inValue.Body.ticket = ticket;
            inValue.Body.szBody = szBody;
            inValue.Body.IsTest = IsTest;
            return ((UtilitiesWebService120001Soap)(this)).BeginSendFollowUpEmail(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        UtilitiesWebService120000.SendFollowUpEmailResponse UtilitiesWebService120000.UtilitiesWebService120001Soap.EndSendFollowUpEmail(System.IAsyncResult result) {
            return base.Channel.EndSendFollowUpEmail(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool EndSendFollowUpEmail(System.IAsyncResult result) {
            SendFollowUpEmailResponse retVal = ((UtilitiesWebService120001Soap)(this)).EndSendFollowUpEmail(result);
            return retVal.Body.SendFollowUpEmailResult;
        }
        
        private System.IAsyncResult OnBeginSendFollowUpEmail(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string ticket = ((string)(inValues[0]));
            string szBody = ((string)(inValues[1]));
            bool IsTest = ((bool)(inValues[2]));
            return this.BeginSendFollowUpEmail(ticket, szBody, IsTest, callback, asyncState);
        }
        
        private object[] OnEndSendFollowUpEmail(System.IAsyncResult result) {
            bool retVal = this.EndSendFollowUpEmail(result);
            return new object[] {
                    retVal};
        }
        
        private void OnSendFollowUpEmailCompleted(object state) {
            if ((this.SendFollowUpEmailCompleted != null)) {
                System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.SendFollowUpEmailCompleted(this, new SendFollowUpEmailCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void SendFollowUpEmailAsync(string ticket, string szBody, bool IsTest) {
            this.SendFollowUpEmailAsync(ticket, szBody, IsTest, null);
        }
        
        public void SendFollowUpEmailAsync(string ticket, string szBody, bool IsTest, object userState) {
            if ((this.onBeginSendFollowUpEmailDelegate == null)) {
                this.onBeginSendFollowUpEmailDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.BeginOperationDelegate(this.OnBeginSendFollowUpEmail);
            }
            if ((this.onEndSendFollowUpEmailDelegate == null)) {
                this.onEndSendFollowUpEmailDelegate = new System.ServiceModel.ClientBase<UtilitiesWebService120001Soap>.EndOperationDelegate(this.OnEndSendFollowUpEmail);
            }
            if ((this.onSendFollowUpEmailCompletedDelegate == null)) {
                this.onSendFollowUpEmailCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnSendFollowUpEmailCompleted);
            }
            base.InvokeAsync(this.onBeginSendFollowUpEmailDelegate, new object[] {
                        ticket,
                        szBody,
                        IsTest}, this.onEndSendFollowUpEmailDelegate, this.onSendFollowUpEmailCompletedDelegate, userState);
        }
    }
}

#pragma warning restore 1591
