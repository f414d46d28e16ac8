namespace SolveTia.MWIdTechRetail {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="CreditResponse4", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    [System.SerializableAttribute()]
    public partial class CreditResponse4 : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string ApprovalStatusField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string AuthorizationCodeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string AvsResponseField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CardholderField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CardNumberField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int CardTypeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CvResponseField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int EntryModeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string ErrorMessageField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TokenField;
        
        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string ApprovalStatus {
            get {
                return this.ApprovalStatusField;
            }
            set {
                if ((object.ReferenceEquals(this.ApprovalStatusField, value) != true)) {
                    this.ApprovalStatusField = value;
                    this.RaisePropertyChanged("ApprovalStatus");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string AuthorizationCode {
            get {
                return this.AuthorizationCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.AuthorizationCodeField, value) != true)) {
                    this.AuthorizationCodeField = value;
                    this.RaisePropertyChanged("AuthorizationCode");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string AvsResponse {
            get {
                return this.AvsResponseField;
            }
            set {
                if ((object.ReferenceEquals(this.AvsResponseField, value) != true)) {
                    this.AvsResponseField = value;
                    this.RaisePropertyChanged("AvsResponse");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Cardholder {
            get {
                return this.CardholderField;
            }
            set {
                if ((object.ReferenceEquals(this.CardholderField, value) != true)) {
                    this.CardholderField = value;
                    this.RaisePropertyChanged("Cardholder");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string CardNumber {
            get {
                return this.CardNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.CardNumberField, value) != true)) {
                    this.CardNumberField = value;
                    this.RaisePropertyChanged("CardNumber");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public int CardType {
            get {
                return this.CardTypeField;
            }
            set {
                if ((this.CardTypeField.Equals(value) != true)) {
                    this.CardTypeField = value;
                    this.RaisePropertyChanged("CardType");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string CvResponse {
            get {
                return this.CvResponseField;
            }
            set {
                if ((object.ReferenceEquals(this.CvResponseField, value) != true)) {
                    this.CvResponseField = value;
                    this.RaisePropertyChanged("CvResponse");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public int EntryMode {
            get {
                return this.EntryModeField;
            }
            set {
                if ((this.EntryModeField.Equals(value) != true)) {
                    this.EntryModeField = value;
                    this.RaisePropertyChanged("EntryMode");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string ErrorMessage {
            get {
                return this.ErrorMessageField;
            }
            set {
                if ((object.ReferenceEquals(this.ErrorMessageField, value) != true)) {
                    this.ErrorMessageField = value;
                    this.RaisePropertyChanged("ErrorMessage");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string Token {
            get {
                return this.TokenField;
            }
            set {
                if ((object.ReferenceEquals(this.TokenField, value) != true)) {
                    this.TokenField = value;
                    this.RaisePropertyChanged("Token");
                }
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="CreditLevel2Response4", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    [System.SerializableAttribute()]
    public partial class CreditLevel2Response4 : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="BatchResponse4", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    [System.SerializableAttribute()]
    public partial class BatchResponse4 : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="SignatureResponse4", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    [System.SerializableAttribute()]
    public partial class SignatureResponse4 : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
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
    public partial class ApplyTipRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ApplyTipRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.ApplyTipRequestBody Body;
        
        public ApplyTipRequest() {
        }
        
        public ApplyTipRequest(SolveTia.MWIdTechRetail.ApplyTipRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ApplyTipResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ApplyTipResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.ApplyTipResponseBody Body;
        
        public ApplyTipResponse() {
        }
        
        public ApplyTipResponse(SolveTia.MWIdTechRetail.ApplyTipResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class ApplyTipResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 ApplyTipResult;
        
        public ApplyTipResponseBody() {
        }
        
        public ApplyTipResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 ApplyTipResult) {
            this.ApplyTipResult = ApplyTipResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class CaptureSignatureTiffRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="CaptureSignatureTiffRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.CaptureSignatureTiffRequestBody Body;
        
        public CaptureSignatureTiffRequest() {
        }
        
        public CaptureSignatureTiffRequest(SolveTia.MWIdTechRetail.CaptureSignatureTiffRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class CaptureSignatureTiffResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="CaptureSignatureTiffResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.CaptureSignatureTiffResponseBody Body;
        
        public CaptureSignatureTiffResponse() {
        }
        
        public CaptureSignatureTiffResponse(SolveTia.MWIdTechRetail.CaptureSignatureTiffResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class CaptureSignatureTiffResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.SignatureResponse4 CaptureSignatureTiffResult;
        
        public CaptureSignatureTiffResponseBody() {
        }
        
        public CaptureSignatureTiffResponseBody(SolveTia.MWIdTechRetail.SignatureResponse4 CaptureSignatureTiffResult) {
            this.CaptureSignatureTiffResult = CaptureSignatureTiffResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class CaptureSignatureVectorRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="CaptureSignatureVectorRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.CaptureSignatureVectorRequestBody Body;
        
        public CaptureSignatureVectorRequest() {
        }
        
        public CaptureSignatureVectorRequest(SolveTia.MWIdTechRetail.CaptureSignatureVectorRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class CaptureSignatureVectorResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="CaptureSignatureVectorResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.CaptureSignatureVectorResponseBody Body;
        
        public CaptureSignatureVectorResponse() {
        }
        
        public CaptureSignatureVectorResponse(SolveTia.MWIdTechRetail.CaptureSignatureVectorResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class CaptureSignatureVectorResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.SignatureResponse4 CaptureSignatureVectorResult;
        
        public CaptureSignatureVectorResponseBody() {
        }
        
        public CaptureSignatureVectorResponseBody(SolveTia.MWIdTechRetail.SignatureResponse4 CaptureSignatureVectorResult) {
            this.CaptureSignatureVectorResult = CaptureSignatureVectorResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class DebitSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="DebitSaleRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.DebitSaleRequestBody Body;
        
        public DebitSaleRequest() {
        }
        
        public DebitSaleRequest(SolveTia.MWIdTechRetail.DebitSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class DebitSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="DebitSaleResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.DebitSaleResponseBody Body;
        
        public DebitSaleResponse() {
        }
        
        public DebitSaleResponse(SolveTia.MWIdTechRetail.DebitSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class DebitSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 DebitSaleResult;
        
        public DebitSaleResponseBody() {
        }
        
        public DebitSaleResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 DebitSaleResult) {
            this.DebitSaleResult = DebitSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ForceSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ForceSaleRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.ForceSaleRequestBody Body;
        
        public ForceSaleRequest() {
        }
        
        public ForceSaleRequest(SolveTia.MWIdTechRetail.ForceSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ForceSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ForceSaleResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.ForceSaleResponseBody Body;
        
        public ForceSaleResponse() {
        }
        
        public ForceSaleResponse(SolveTia.MWIdTechRetail.ForceSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class ForceSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 ForceSaleResult;
        
        public ForceSaleResponseBody() {
        }
        
        public ForceSaleResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 ForceSaleResult) {
            this.ForceSaleResult = ForceSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ForceSaleEncryptedRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ForceSaleEncryptedRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.ForceSaleEncryptedRequestBody Body;
        
        public ForceSaleEncryptedRequest() {
        }
        
        public ForceSaleEncryptedRequest(SolveTia.MWIdTechRetail.ForceSaleEncryptedRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ForceSaleEncryptedResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ForceSaleEncryptedResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.ForceSaleEncryptedResponseBody Body;
        
        public ForceSaleEncryptedResponse() {
        }
        
        public ForceSaleEncryptedResponse(SolveTia.MWIdTechRetail.ForceSaleEncryptedResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class ForceSaleEncryptedResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 ForceSaleEncryptedResult;
        
        public ForceSaleEncryptedResponseBody() {
        }
        
        public ForceSaleEncryptedResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 ForceSaleEncryptedResult) {
            this.ForceSaleEncryptedResult = ForceSaleEncryptedResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class Level2SaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="Level2SaleRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.Level2SaleRequestBody Body;
        
        public Level2SaleRequest() {
        }
        
        public Level2SaleRequest(SolveTia.MWIdTechRetail.Level2SaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class Level2SaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="Level2SaleResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.Level2SaleResponseBody Body;
        
        public Level2SaleResponse() {
        }
        
        public Level2SaleResponse(SolveTia.MWIdTechRetail.Level2SaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class Level2SaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2SaleResult;
        
        public Level2SaleResponseBody() {
        }
        
        public Level2SaleResponseBody(SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2SaleResult) {
            this.Level2SaleResult = Level2SaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class Level2SaleKeyedRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="Level2SaleKeyedRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.Level2SaleKeyedRequestBody Body;
        
        public Level2SaleKeyedRequest() {
        }
        
        public Level2SaleKeyedRequest(SolveTia.MWIdTechRetail.Level2SaleKeyedRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class Level2SaleKeyedResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="Level2SaleKeyedResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.Level2SaleKeyedResponseBody Body;
        
        public Level2SaleKeyedResponse() {
        }
        
        public Level2SaleKeyedResponse(SolveTia.MWIdTechRetail.Level2SaleKeyedResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class Level2SaleKeyedResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2SaleKeyedResult;
        
        public Level2SaleKeyedResponseBody() {
        }
        
        public Level2SaleKeyedResponseBody(SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2SaleKeyedResult) {
            this.Level2SaleKeyedResult = Level2SaleKeyedResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class Level2SaleKeyedEncryptedRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="Level2SaleKeyedEncryptedRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedRequestBody Body;
        
        public Level2SaleKeyedEncryptedRequest() {
        }
        
        public Level2SaleKeyedEncryptedRequest(SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class Level2SaleKeyedEncryptedResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="Level2SaleKeyedEncryptedResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedResponseBody Body;
        
        public Level2SaleKeyedEncryptedResponse() {
        }
        
        public Level2SaleKeyedEncryptedResponse(SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class Level2SaleKeyedEncryptedResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2SaleKeyedEncryptedResult;
        
        public Level2SaleKeyedEncryptedResponseBody() {
        }
        
        public Level2SaleKeyedEncryptedResponseBody(SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2SaleKeyedEncryptedResult) {
            this.Level2SaleKeyedEncryptedResult = Level2SaleKeyedEncryptedResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class PostAuthorizationRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="PostAuthorizationRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.PostAuthorizationRequestBody Body;
        
        public PostAuthorizationRequest() {
        }
        
        public PostAuthorizationRequest(SolveTia.MWIdTechRetail.PostAuthorizationRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class PostAuthorizationResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="PostAuthorizationResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.PostAuthorizationResponseBody Body;
        
        public PostAuthorizationResponse() {
        }
        
        public PostAuthorizationResponse(SolveTia.MWIdTechRetail.PostAuthorizationResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class PostAuthorizationResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 PostAuthorizationResult;
        
        public PostAuthorizationResponseBody() {
        }
        
        public PostAuthorizationResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 PostAuthorizationResult) {
            this.PostAuthorizationResult = PostAuthorizationResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class PreAuthorizationRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="PreAuthorizationRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.PreAuthorizationRequestBody Body;
        
        public PreAuthorizationRequest() {
        }
        
        public PreAuthorizationRequest(SolveTia.MWIdTechRetail.PreAuthorizationRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class PreAuthorizationResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="PreAuthorizationResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.PreAuthorizationResponseBody Body;
        
        public PreAuthorizationResponse() {
        }
        
        public PreAuthorizationResponse(SolveTia.MWIdTechRetail.PreAuthorizationResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class PreAuthorizationResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorizationResult;
        
        public PreAuthorizationResponseBody() {
        }
        
        public PreAuthorizationResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorizationResult) {
            this.PreAuthorizationResult = PreAuthorizationResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class PreAuthorizationKeyedRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="PreAuthorizationKeyedRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.PreAuthorizationKeyedRequestBody Body;
        
        public PreAuthorizationKeyedRequest() {
        }
        
        public PreAuthorizationKeyedRequest(SolveTia.MWIdTechRetail.PreAuthorizationKeyedRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class PreAuthorizationKeyedResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="PreAuthorizationKeyedResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.PreAuthorizationKeyedResponseBody Body;
        
        public PreAuthorizationKeyedResponse() {
        }
        
        public PreAuthorizationKeyedResponse(SolveTia.MWIdTechRetail.PreAuthorizationKeyedResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class PreAuthorizationKeyedResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorizationKeyedResult;
        
        public PreAuthorizationKeyedResponseBody() {
        }
        
        public PreAuthorizationKeyedResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorizationKeyedResult) {
            this.PreAuthorizationKeyedResult = PreAuthorizationKeyedResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class PreAuthorizationKeyedEncryptedRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="PreAuthorizationKeyedEncryptedRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedRequestBody Body;
        
        public PreAuthorizationKeyedEncryptedRequest() {
        }
        
        public PreAuthorizationKeyedEncryptedRequest(SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class PreAuthorizationKeyedEncryptedResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="PreAuthorizationKeyedEncryptedResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedResponseBody Body;
        
        public PreAuthorizationKeyedEncryptedResponse() {
        }
        
        public PreAuthorizationKeyedEncryptedResponse(SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class PreAuthorizationKeyedEncryptedResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorizationKeyedEncryptedResult;
        
        public PreAuthorizationKeyedEncryptedResponseBody() {
        }
        
        public PreAuthorizationKeyedEncryptedResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorizationKeyedEncryptedResult) {
            this.PreAuthorizationKeyedEncryptedResult = PreAuthorizationKeyedEncryptedResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class RefundRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="RefundRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.RefundRequestBody Body;
        
        public RefundRequest() {
        }
        
        public RefundRequest(SolveTia.MWIdTechRetail.RefundRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class RefundResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="RefundResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.RefundResponseBody Body;
        
        public RefundResponse() {
        }
        
        public RefundResponse(SolveTia.MWIdTechRetail.RefundResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class RefundResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 RefundResult;
        
        public RefundResponseBody() {
        }
        
        public RefundResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 RefundResult) {
            this.RefundResult = RefundResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class RepeatSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="RepeatSaleRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.RepeatSaleRequestBody Body;
        
        public RepeatSaleRequest() {
        }
        
        public RepeatSaleRequest(SolveTia.MWIdTechRetail.RepeatSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class RepeatSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="RepeatSaleResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.RepeatSaleResponseBody Body;
        
        public RepeatSaleResponse() {
        }
        
        public RepeatSaleResponse(SolveTia.MWIdTechRetail.RepeatSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class RepeatSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 RepeatSaleResult;
        
        public RepeatSaleResponseBody() {
        }
        
        public RepeatSaleResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 RepeatSaleResult) {
            this.RepeatSaleResult = RepeatSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SaleRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.SaleRequestBody Body;
        
        public SaleRequest() {
        }
        
        public SaleRequest(SolveTia.MWIdTechRetail.SaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SaleResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.SaleResponseBody Body;
        
        public SaleResponse() {
        }
        
        public SaleResponse(SolveTia.MWIdTechRetail.SaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class SaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 SaleResult;
        
        public SaleResponseBody() {
        }
        
        public SaleResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 SaleResult) {
            this.SaleResult = SaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SaleKeyedRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SaleKeyedRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.SaleKeyedRequestBody Body;
        
        public SaleKeyedRequest() {
        }
        
        public SaleKeyedRequest(SolveTia.MWIdTechRetail.SaleKeyedRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SaleKeyedResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SaleKeyedResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.SaleKeyedResponseBody Body;
        
        public SaleKeyedResponse() {
        }
        
        public SaleKeyedResponse(SolveTia.MWIdTechRetail.SaleKeyedResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class SaleKeyedResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 SaleKeyedResult;
        
        public SaleKeyedResponseBody() {
        }
        
        public SaleKeyedResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 SaleKeyedResult) {
            this.SaleKeyedResult = SaleKeyedResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SaleKeyedEncryptedRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SaleKeyedEncryptedRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.SaleKeyedEncryptedRequestBody Body;
        
        public SaleKeyedEncryptedRequest() {
        }
        
        public SaleKeyedEncryptedRequest(SolveTia.MWIdTechRetail.SaleKeyedEncryptedRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SaleKeyedEncryptedResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SaleKeyedEncryptedResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.SaleKeyedEncryptedResponseBody Body;
        
        public SaleKeyedEncryptedResponse() {
        }
        
        public SaleKeyedEncryptedResponse(SolveTia.MWIdTechRetail.SaleKeyedEncryptedResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class SaleKeyedEncryptedResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 SaleKeyedEncryptedResult;
        
        public SaleKeyedEncryptedResponseBody() {
        }
        
        public SaleKeyedEncryptedResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 SaleKeyedEncryptedResult) {
            this.SaleKeyedEncryptedResult = SaleKeyedEncryptedResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SettleBatchRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SettleBatchRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.SettleBatchRequestBody Body;
        
        public SettleBatchRequest() {
        }
        
        public SettleBatchRequest(SolveTia.MWIdTechRetail.SettleBatchRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class SettleBatchResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SettleBatchResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.SettleBatchResponseBody Body;
        
        public SettleBatchResponse() {
        }
        
        public SettleBatchResponse(SolveTia.MWIdTechRetail.SettleBatchResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class SettleBatchResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.BatchResponse4 SettleBatchResult;
        
        public SettleBatchResponseBody() {
        }
        
        public SettleBatchResponseBody(SolveTia.MWIdTechRetail.BatchResponse4 SettleBatchResult) {
            this.SettleBatchResult = SettleBatchResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class VoidPreAuthorizationRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="VoidPreAuthorizationRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.VoidPreAuthorizationRequestBody Body;
        
        public VoidPreAuthorizationRequest() {
        }
        
        public VoidPreAuthorizationRequest(SolveTia.MWIdTechRetail.VoidPreAuthorizationRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class VoidPreAuthorizationResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="VoidPreAuthorizationResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.VoidPreAuthorizationResponseBody Body;
        
        public VoidPreAuthorizationResponse() {
        }
        
        public VoidPreAuthorizationResponse(SolveTia.MWIdTechRetail.VoidPreAuthorizationResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class VoidPreAuthorizationResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 VoidPreAuthorizationResult;
        
        public VoidPreAuthorizationResponseBody() {
        }
        
        public VoidPreAuthorizationResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 VoidPreAuthorizationResult) {
            this.VoidPreAuthorizationResult = VoidPreAuthorizationResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class VoidRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="VoidRequest", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.VoidRequestBody Body;
        
        public VoidRequest() {
        }
        
        public VoidRequest(SolveTia.MWIdTechRetail.VoidRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class VoidResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="VoidResponse", Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", Order=0)]
        public SolveTia.MWIdTechRetail.VoidResponseBody Body;
        
        public VoidResponse() {
        }
        
        public VoidResponse(SolveTia.MWIdTechRetail.VoidResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/")]
    public partial class VoidResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWIdTechRetail.CreditResponse4 VoidResult;
        
        public VoidResponseBody() {
        }
        
        public VoidResponseBody(SolveTia.MWIdTechRetail.CreditResponse4 VoidResult) {
            this.VoidResult = VoidResult;
        }
    }
}
