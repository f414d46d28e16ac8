namespace CaldeLix.MiddleTierWebService {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://escwebservices.ixvolor.com/", ConfigurationName="CaldeLix.MiddleTierWebService.MiddleTierWebService120100Soap")]
    public interface MiddleTierWebService120100Soap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://escwebservices.ixvolor.com/Transaction", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(TransactionResp))]
        TransactionResp120000 Transaction(TransactionReq TransactionRequest);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://escwebservices.ixvolor.com/Transaction", ReplyAction="*")]
        System.IAsyncResult BeginTransaction(TransactionReq TransactionRequest, System.AsyncCallback callback, object asyncState);
        
        TransactionResp120000 EndTransaction(System.IAsyncResult result);
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://escwebservices.ixvolor.com/")]
    public partial class TransactionReq : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string waitForField;
        
        private Envelope envelopeField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string WaitFor {
            get {
                return this.waitForField;
            }
            set {
                this.waitForField = value;
                this.RaisePropertyChanged("WaitFor");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public Envelope Envelope {
            get {
                return this.envelopeField;
            }
            set {
                this.envelopeField = value;
                this.RaisePropertyChanged("Envelope");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://escwebservices.ixvolor.com/")]
    public partial class Envelope : object, System.ComponentModel.INotifyPropertyChanged {
        
        private bool autoConnectField;
        
        private int clientTypeField;
        
        private string fromClientIDField;
        
        private string toClientIDField;
        
        private string toServerIDField;
        
        private string escmsgField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public bool AutoConnect {
            get {
                return this.autoConnectField;
            }
            set {
                this.autoConnectField = value;
                this.RaisePropertyChanged("AutoConnect");
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int ClientType {
            get {
                return this.clientTypeField;
            }
            set {
                this.clientTypeField = value;
                this.RaisePropertyChanged("ClientType");
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string FromClientID {
            get {
                return this.fromClientIDField;
            }
            set {
                this.fromClientIDField = value;
                this.RaisePropertyChanged("FromClientID");
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ToClientID {
            get {
                return this.toClientIDField;
            }
            set {
                this.toClientIDField = value;
                this.RaisePropertyChanged("ToClientID");
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ToServerID {
            get {
                return this.toServerIDField;
            }
            set {
                this.toServerIDField = value;
                this.RaisePropertyChanged("ToServerID");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string escmsg {
            get {
                return this.escmsgField;
            }
            set {
                this.escmsgField = value;
                this.RaisePropertyChanged("escmsg");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://escwebservices.ixvolor.com/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TransactionResp120000))]
    public partial class TransactionResp : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string xmlField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string Xml {
            get {
                return this.xmlField;
            }
            set {
                this.xmlField = value;
                this.RaisePropertyChanged("Xml");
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
    public partial class TransactionCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public TransactionCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public TransactionResp120000 Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((TransactionResp120000)(this.results[0]));
            }
        }
    }
}
