namespace CaldeLix.UtilitiesWebService120000 {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="ConnectionsServerHelp", Namespace="http://escwebservices.ixvolor.example/")]
    [System.SerializableAttribute()]
    public partial class ConnectionsServerHelp : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class AddToLogRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="AddToLog", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.AddToLogRequestBody Body;
        
        public AddToLogRequest() {
        }
        
        public AddToLogRequest(CaldeLix.UtilitiesWebService120000.AddToLogRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class AddToLogRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string ticket;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string ServerID;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string Login;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string LocalTime;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=4)]
        public bool IsTech;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=5)]
        public eProducts Product;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string Verson;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string Browser;
        
        public AddToLogRequestBody() {
        }
        
        public AddToLogRequestBody(string ticket, string ServerID, string Login, string LocalTime, bool IsTech, eProducts Product, string Verson, string Browser) {
            this.ticket = ticket;
            this.ServerID = ServerID;
            this.Login = Login;
            this.LocalTime = LocalTime;
            this.IsTech = IsTech;
            this.Product = Product;
            this.Verson = Verson;
            this.Browser = Browser;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class AddToLogResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="AddToLogResponse", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.AddToLogResponseBody Body;
        
        public AddToLogResponse() {
        }
        
        public AddToLogResponse(CaldeLix.UtilitiesWebService120000.AddToLogResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class AddToLogResponseBody {
        
        public AddToLogResponseBody() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class LogFeatureRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="LogFeature", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.LogFeatureRequestBody Body;
        
        public LogFeatureRequest() {
        }
        
        public LogFeatureRequest(CaldeLix.UtilitiesWebService120000.LogFeatureRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class LogFeatureRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string ticket;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string ServerID;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string Feature;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Product;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Version;
        
        public LogFeatureRequestBody() {
        }
        
        public LogFeatureRequestBody(string ticket, string ServerID, string Feature, string Product, string Version) {
            this.ticket = ticket;
            this.ServerID = ServerID;
            this.Feature = Feature;
            this.Product = Product;
            this.Version = Version;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class LogFeatureResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="LogFeatureResponse", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.LogFeatureResponseBody Body;
        
        public LogFeatureResponse() {
        }
        
        public LogFeatureResponse(CaldeLix.UtilitiesWebService120000.LogFeatureResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class LogFeatureResponseBody {
        
        public LogFeatureResponseBody() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class GetConnectionsServerErrorLocationRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="GetConnectionsServerErrorLocation", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.GetConnectionsServerErrorLocationRequestBody Body;
        
        public GetConnectionsServerErrorLocationRequest() {
        }
        
        public GetConnectionsServerErrorLocationRequest(CaldeLix.UtilitiesWebService120000.GetConnectionsServerErrorLocationRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class GetConnectionsServerErrorLocationRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string ticket;
        
        public GetConnectionsServerErrorLocationRequestBody() {
        }
        
        public GetConnectionsServerErrorLocationRequestBody(string ticket) {
            this.ticket = ticket;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class GetConnectionsServerErrorLocationResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="GetConnectionsServerErrorLocationResponse", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.GetConnectionsServerErrorLocationResponseBody Body;
        
        public GetConnectionsServerErrorLocationResponse() {
        }
        
        public GetConnectionsServerErrorLocationResponse(CaldeLix.UtilitiesWebService120000.GetConnectionsServerErrorLocationResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class GetConnectionsServerErrorLocationResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public ConnectionsServerHelp[] GetConnectionsServerErrorLocationResult;
        
        public GetConnectionsServerErrorLocationResponseBody() {
        }
        
        public GetConnectionsServerErrorLocationResponseBody(ConnectionsServerHelp[] GetConnectionsServerErrorLocationResult) {
            this.GetConnectionsServerErrorLocationResult = GetConnectionsServerErrorLocationResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class GetSettingsRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="GetSettings", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.GetSettingsRequestBody Body;
        
        public GetSettingsRequest() {
        }
        
        public GetSettingsRequest(CaldeLix.UtilitiesWebService120000.GetSettingsRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class GetSettingsRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string ticket;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string KeyName;
        
        public GetSettingsRequestBody() {
        }
        
        public GetSettingsRequestBody(string ticket, string KeyName) {
            this.ticket = ticket;
            this.KeyName = KeyName;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class GetSettingsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="GetSettingsResponse", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.GetSettingsResponseBody Body;
        
        public GetSettingsResponse() {
        }
        
        public GetSettingsResponse(CaldeLix.UtilitiesWebService120000.GetSettingsResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class GetSettingsResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string GetSettingsResult;
        
        public GetSettingsResponseBody() {
        }
        
        public GetSettingsResponseBody(string GetSettingsResult) {
            this.GetSettingsResult = GetSettingsResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SendFollowUpEmailRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SendFollowUpEmail", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.SendFollowUpEmailRequestBody Body;
        
        public SendFollowUpEmailRequest() {
        }
        
        public SendFollowUpEmailRequest(CaldeLix.UtilitiesWebService120000.SendFollowUpEmailRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class SendFollowUpEmailRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string ticket;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string szBody;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public bool IsTest;
        
        public SendFollowUpEmailRequestBody() {
        }
        
        public SendFollowUpEmailRequestBody(string ticket, string szBody, bool IsTest) {
            this.ticket = ticket;
            this.szBody = szBody;
            this.IsTest = IsTest;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SendFollowUpEmailResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SendFollowUpEmailResponse", Namespace="http://escwebservices.ixvolor.example/", Order=0)]
        public CaldeLix.UtilitiesWebService120000.SendFollowUpEmailResponseBody Body;
        
        public SendFollowUpEmailResponse() {
        }
        
        public SendFollowUpEmailResponse(CaldeLix.UtilitiesWebService120000.SendFollowUpEmailResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://escwebservices.ixvolor.example/")]
    public partial class SendFollowUpEmailResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool SendFollowUpEmailResult;
        
        public SendFollowUpEmailResponseBody() {
        }
        
        public SendFollowUpEmailResponseBody(bool SendFollowUpEmailResult) {
            this.SendFollowUpEmailResult = SendFollowUpEmailResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class GetConnectionsServerErrorLocationCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public GetConnectionsServerErrorLocationCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public ConnectionsServerHelp[] Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((ConnectionsServerHelp[])(this.results[0]));
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class GetSettingsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public GetSettingsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public string Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((string)(this.results[0]));
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class SendFollowUpEmailCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public SendFollowUpEmailCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public bool Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }
}
