namespace SolveTia.MWStaging {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="RetailTransactionStatusInfo2", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    [System.SerializableAttribute()]
    public partial class RetailTransactionStatusInfo2 : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string ReferenceIDField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string OrderNumberField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TXDateField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string ApprovalStatusField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string AuthCodeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CardHolderField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string AmountField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int TypeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CardNumberField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int CardTypeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string AVSResponseField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CVResponseField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int POSEntryTypeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string ExtDataField;
        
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
        public string ReferenceID {
            get {
                return this.ReferenceIDField;
            }
            set {
                if ((object.ReferenceEquals(this.ReferenceIDField, value) != true)) {
                    this.ReferenceIDField = value;
                    this.RaisePropertyChanged("ReferenceID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string OrderNumber {
            get {
                return this.OrderNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.OrderNumberField, value) != true)) {
                    this.OrderNumberField = value;
                    this.RaisePropertyChanged("OrderNumber");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string TXDate {
            get {
                return this.TXDateField;
            }
            set {
                if ((object.ReferenceEquals(this.TXDateField, value) != true)) {
                    this.TXDateField = value;
                    this.RaisePropertyChanged("TXDate");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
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
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string AuthCode {
            get {
                return this.AuthCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.AuthCodeField, value) != true)) {
                    this.AuthCodeField = value;
                    this.RaisePropertyChanged("AuthCode");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string CardHolder {
            get {
                return this.CardHolderField;
            }
            set {
                if ((object.ReferenceEquals(this.CardHolderField, value) != true)) {
                    this.CardHolderField = value;
                    this.RaisePropertyChanged("CardHolder");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string Amount {
            get {
                return this.AmountField;
            }
            set {
                if ((object.ReferenceEquals(this.AmountField, value) != true)) {
                    this.AmountField = value;
                    this.RaisePropertyChanged("Amount");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public int Type {
            get {
                return this.TypeField;
            }
            set {
                if ((this.TypeField.Equals(value) != true)) {
                    this.TypeField = value;
                    this.RaisePropertyChanged("Type");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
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
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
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
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string AVSResponse {
            get {
                return this.AVSResponseField;
            }
            set {
                if ((object.ReferenceEquals(this.AVSResponseField, value) != true)) {
                    this.AVSResponseField = value;
                    this.RaisePropertyChanged("AVSResponse");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string CVResponse {
            get {
                return this.CVResponseField;
            }
            set {
                if ((object.ReferenceEquals(this.CVResponseField, value) != true)) {
                    this.CVResponseField = value;
                    this.RaisePropertyChanged("CVResponse");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public int POSEntryType {
            get {
                return this.POSEntryTypeField;
            }
            set {
                if ((this.POSEntryTypeField.Equals(value) != true)) {
                    this.POSEntryTypeField = value;
                    this.RaisePropertyChanged("POSEntryType");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string ExtData {
            get {
                return this.ExtDataField;
            }
            set {
                if ((object.ReferenceEquals(this.ExtDataField, value) != true)) {
                    this.ExtDataField = value;
                    this.RaisePropertyChanged("ExtData");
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
    [System.Runtime.Serialization.DataContractAttribute(Name="RetailLevel2TransactionStatusInfo2", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    [System.SerializableAttribute()]
    public partial class RetailLevel2TransactionStatusInfo2 : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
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
    [System.Runtime.Serialization.DataContractAttribute(Name="RetailEBTStatusInfo1", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    [System.SerializableAttribute()]
    public partial class RetailEBTStatusInfo1 : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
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
    [System.Runtime.Serialization.DataContractAttribute(Name="RetailBatchStatusInfo2", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    [System.SerializableAttribute()]
    public partial class RetailBatchStatusInfo2 : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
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
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ApplyTip", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.ApplyTipRequestBody Body;
        
        public ApplyTipRequest() {
        }
        
        public ApplyTipRequest(SolveTia.MWStaging.ApplyTipRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class ApplyTipRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOriginalReferenceID;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strTipAmount;
        
        public ApplyTipRequestBody() {
        }
        
        public ApplyTipRequestBody(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOriginalReferenceID = strOriginalReferenceID;
            this.strTipAmount = strTipAmount;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ApplyTipResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ApplyTipResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.ApplyTipResponseBody Body;
        
        public ApplyTipResponse() {
        }
        
        public ApplyTipResponse(SolveTia.MWStaging.ApplyTipResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class ApplyTipResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 ApplyTipResult;
        
        public ApplyTipResponseBody() {
        }
        
        public ApplyTipResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 ApplyTipResult) {
            this.ApplyTipResult = ApplyTipResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueBatchRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueBatch", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueBatchRequestBody Body;
        
        public IssueBatchRequest() {
        }
        
        public IssueBatchRequest(SolveTia.MWStaging.IssueBatchRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueBatchRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        public IssueBatchRequestBody() {
        }
        
        public IssueBatchRequestBody(string strName, string strSiteId, string strKey) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueBatchResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueBatchResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueBatchResponseBody Body;
        
        public IssueBatchResponse() {
        }
        
        public IssueBatchResponse(SolveTia.MWStaging.IssueBatchResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueBatchResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailBatchStatusInfo2 IssueBatchResult;
        
        public IssueBatchResponseBody() {
        }
        
        public IssueBatchResponseBody(SolveTia.MWStaging.RetailBatchStatusInfo2 IssueBatchResult) {
            this.IssueBatchResult = IssueBatchResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueDebitSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueDebitSale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueDebitSaleRequestBody Body;
        
        public IssueDebitSaleRequest() {
        }
        
        public IssueDebitSaleRequest(SolveTia.MWStaging.IssueDebitSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueDebitSaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strTrackData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strCashbackInfo;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strRegisterNum;
        
        public IssueDebitSaleRequestBody() {
        }
        
        public IssueDebitSaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strTrackData = strTrackData;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strCardHolder = strCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strCashbackInfo = strCashbackInfo;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueDebitSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueDebitSaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueDebitSaleResponseBody Body;
        
        public IssueDebitSaleResponse() {
        }
        
        public IssueDebitSaleResponse(SolveTia.MWStaging.IssueDebitSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueDebitSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueDebitSaleResult;
        
        public IssueDebitSaleResponseBody() {
        }
        
        public IssueDebitSaleResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueDebitSaleResult) {
            this.IssueDebitSaleResult = IssueDebitSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedDebitSaleMagensa10Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedDebitSaleMagensa10", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10RequestBody Body;
        
        public IssueEncryptedDebitSaleMagensa10Request() {
        }
        
        public IssueEncryptedDebitSaleMagensa10Request(SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedDebitSaleMagensa10RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strEncTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strEncTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strMPData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strMPStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strCashbackInfo;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=16)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=17)]
        public string strRegisterNum;
        
        public IssueEncryptedDebitSaleMagensa10RequestBody() {
        }
        
        public IssueEncryptedDebitSaleMagensa10RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack1 = strEncTrack1;
            this.strEncTrack2 = strEncTrack2;
            this.strEncTrack3 = strEncTrack3;
            this.strKSN = strKSN;
            this.strMPData = strMPData;
            this.strMPStatus = strMPStatus;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strCardHolder = strCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strCashbackInfo = strCashbackInfo;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedDebitSaleMagensa10Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedDebitSaleMagensa10Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10ResponseBody Body;
        
        public IssueEncryptedDebitSaleMagensa10Response() {
        }
        
        public IssueEncryptedDebitSaleMagensa10Response(SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedDebitSaleMagensa10ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa10Result;
        
        public IssueEncryptedDebitSaleMagensa10ResponseBody() {
        }
        
        public IssueEncryptedDebitSaleMagensa10ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa10Result) {
            this.IssueEncryptedDebitSaleMagensa10Result = IssueEncryptedDebitSaleMagensa10Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedDebitSaleMagensa20Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedDebitSaleMagensa20", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20RequestBody Body;
        
        public IssueEncryptedDebitSaleMagensa20Request() {
        }
        
        public IssueEncryptedDebitSaleMagensa20Request(SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedDebitSaleMagensa20RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strMaskTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strMaskTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strMaskTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strCashbackInfo;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strRegisterNum;
        
        public IssueEncryptedDebitSaleMagensa20RequestBody() {
        }
        
        public IssueEncryptedDebitSaleMagensa20RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strMaskTrack1 = strMaskTrack1;
            this.strMaskTrack2 = strMaskTrack2;
            this.strMaskTrack3 = strMaskTrack3;
            this.strDeviceSN = strDeviceSN;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strCashbackInfo = strCashbackInfo;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedDebitSaleMagensa20Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedDebitSaleMagensa20Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20ResponseBody Body;
        
        public IssueEncryptedDebitSaleMagensa20Response() {
        }
        
        public IssueEncryptedDebitSaleMagensa20Response(SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedDebitSaleMagensa20ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa20Result;
        
        public IssueEncryptedDebitSaleMagensa20ResponseBody() {
        }
        
        public IssueEncryptedDebitSaleMagensa20ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa20Result) {
            this.IssueEncryptedDebitSaleMagensa20Result = IssueEncryptedDebitSaleMagensa20Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedDebitSaleMagTek10Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedDebitSaleMagTek10", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10RequestBody Body;
        
        public IssueEncryptedDebitSaleMagTek10Request() {
        }
        
        public IssueEncryptedDebitSaleMagTek10Request(SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedDebitSaleMagTek10RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strEncTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strEncTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strMPData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strMPStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strCashbackInfo;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=16)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=17)]
        public string strRegisterNum;
        
        public IssueEncryptedDebitSaleMagTek10RequestBody() {
        }
        
        public IssueEncryptedDebitSaleMagTek10RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack1 = strEncTrack1;
            this.strEncTrack2 = strEncTrack2;
            this.strEncTrack3 = strEncTrack3;
            this.strKSN = strKSN;
            this.strMPData = strMPData;
            this.strMPStatus = strMPStatus;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strCardHolder = strCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strCashbackInfo = strCashbackInfo;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedDebitSaleMagTek10Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedDebitSaleMagTek10Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10ResponseBody Body;
        
        public IssueEncryptedDebitSaleMagTek10Response() {
        }
        
        public IssueEncryptedDebitSaleMagTek10Response(SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedDebitSaleMagTek10ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek10Result;
        
        public IssueEncryptedDebitSaleMagTek10ResponseBody() {
        }
        
        public IssueEncryptedDebitSaleMagTek10ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek10Result) {
            this.IssueEncryptedDebitSaleMagTek10Result = IssueEncryptedDebitSaleMagTek10Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedDebitSaleMagTek20Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedDebitSaleMagTek20", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20RequestBody Body;
        
        public IssueEncryptedDebitSaleMagTek20Request() {
        }
        
        public IssueEncryptedDebitSaleMagTek20Request(SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedDebitSaleMagTek20RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strMaskTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strMaskTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strMaskTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strCashbackInfo;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strRegisterNum;
        
        public IssueEncryptedDebitSaleMagTek20RequestBody() {
        }
        
        public IssueEncryptedDebitSaleMagTek20RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strMaskTrack1 = strMaskTrack1;
            this.strMaskTrack2 = strMaskTrack2;
            this.strMaskTrack3 = strMaskTrack3;
            this.strDeviceSN = strDeviceSN;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strCashbackInfo = strCashbackInfo;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedDebitSaleMagTek20Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedDebitSaleMagTek20Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20ResponseBody Body;
        
        public IssueEncryptedDebitSaleMagTek20Response() {
        }
        
        public IssueEncryptedDebitSaleMagTek20Response(SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedDebitSaleMagTek20ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek20Result;
        
        public IssueEncryptedDebitSaleMagTek20ResponseBody() {
        }
        
        public IssueEncryptedDebitSaleMagTek20ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek20Result) {
            this.IssueEncryptedDebitSaleMagTek20Result = IssueEncryptedDebitSaleMagTek20Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleIdTechRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleIdTech", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechRequestBody Body;
        
        public IssueEncryptedLevel2SaleIdTechRequest() {
        }
        
        public IssueEncryptedLevel2SaleIdTechRequest(SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleIdTechRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strCustomerCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strPurchaseOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strTaxAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strEntryMode;
        
        public IssueEncryptedLevel2SaleIdTechRequestBody() {
        }
        
        public IssueEncryptedLevel2SaleIdTechRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack = strEncTrack;
            this.strDeviceSN = strDeviceSN;
            this.strKSN = strKSN;
            this.strCustomerCode = strCustomerCode;
            this.strPurchaseOrderNumber = strPurchaseOrderNumber;
            this.strTaxAmount = strTaxAmount;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleIdTechResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleIdTechResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechResponseBody Body;
        
        public IssueEncryptedLevel2SaleIdTechResponse() {
        }
        
        public IssueEncryptedLevel2SaleIdTechResponse(SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleIdTechResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleIdTechResult;
        
        public IssueEncryptedLevel2SaleIdTechResponseBody() {
        }
        
        public IssueEncryptedLevel2SaleIdTechResponseBody(SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleIdTechResult) {
            this.IssueEncryptedLevel2SaleIdTechResult = IssueEncryptedLevel2SaleIdTechResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleMagensa10Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleMagensa10", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10RequestBody Body;
        
        public IssueEncryptedLevel2SaleMagensa10Request() {
        }
        
        public IssueEncryptedLevel2SaleMagensa10Request(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleMagensa10RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strEncTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strEncTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strMPData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strMPStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strCustomerCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strPurchaseOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strTaxAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=16)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=17)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=18)]
        public string strEntryMode;
        
        public IssueEncryptedLevel2SaleMagensa10RequestBody() {
        }
        
        public IssueEncryptedLevel2SaleMagensa10RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack1 = strEncTrack1;
            this.strEncTrack2 = strEncTrack2;
            this.strEncTrack3 = strEncTrack3;
            this.strKSN = strKSN;
            this.strMPData = strMPData;
            this.strMPStatus = strMPStatus;
            this.strCardHolder = strCardHolder;
            this.strCustomerCode = strCustomerCode;
            this.strPurchaseOrderNumber = strPurchaseOrderNumber;
            this.strTaxAmount = strTaxAmount;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleMagensa10Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleMagensa10Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10ResponseBody Body;
        
        public IssueEncryptedLevel2SaleMagensa10Response() {
        }
        
        public IssueEncryptedLevel2SaleMagensa10Response(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleMagensa10ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa10Result;
        
        public IssueEncryptedLevel2SaleMagensa10ResponseBody() {
        }
        
        public IssueEncryptedLevel2SaleMagensa10ResponseBody(SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa10Result) {
            this.IssueEncryptedLevel2SaleMagensa10Result = IssueEncryptedLevel2SaleMagensa10Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleMagensa20Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleMagensa20", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20RequestBody Body;
        
        public IssueEncryptedLevel2SaleMagensa20Request() {
        }
        
        public IssueEncryptedLevel2SaleMagensa20Request(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleMagensa20RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strMaskTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strMaskTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strMaskTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strCustomerCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strPurchaseOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strTaxAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strEntryMode;
        
        public IssueEncryptedLevel2SaleMagensa20RequestBody() {
        }
        
        public IssueEncryptedLevel2SaleMagensa20RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strMaskTrack1 = strMaskTrack1;
            this.strMaskTrack2 = strMaskTrack2;
            this.strMaskTrack3 = strMaskTrack3;
            this.strDeviceSN = strDeviceSN;
            this.strCustomerCode = strCustomerCode;
            this.strPurchaseOrderNumber = strPurchaseOrderNumber;
            this.strTaxAmount = strTaxAmount;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleMagensa20Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleMagensa20Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20ResponseBody Body;
        
        public IssueEncryptedLevel2SaleMagensa20Response() {
        }
        
        public IssueEncryptedLevel2SaleMagensa20Response(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleMagensa20ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa20Result;
        
        public IssueEncryptedLevel2SaleMagensa20ResponseBody() {
        }
        
        public IssueEncryptedLevel2SaleMagensa20ResponseBody(SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa20Result) {
            this.IssueEncryptedLevel2SaleMagensa20Result = IssueEncryptedLevel2SaleMagensa20Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleMagTek10Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleMagTek10", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10RequestBody Body;
        
        public IssueEncryptedLevel2SaleMagTek10Request() {
        }
        
        public IssueEncryptedLevel2SaleMagTek10Request(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleMagTek10RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strEncTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strEncTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strMPData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strMPStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strCustomerCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strPurchaseOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strTaxAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=16)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=17)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=18)]
        public string strEntryMode;
        
        public IssueEncryptedLevel2SaleMagTek10RequestBody() {
        }
        
        public IssueEncryptedLevel2SaleMagTek10RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack1 = strEncTrack1;
            this.strEncTrack2 = strEncTrack2;
            this.strEncTrack3 = strEncTrack3;
            this.strKSN = strKSN;
            this.strMPData = strMPData;
            this.strMPStatus = strMPStatus;
            this.strCardHolder = strCardHolder;
            this.strCustomerCode = strCustomerCode;
            this.strPurchaseOrderNumber = strPurchaseOrderNumber;
            this.strTaxAmount = strTaxAmount;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleMagTek10Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleMagTek10Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10ResponseBody Body;
        
        public IssueEncryptedLevel2SaleMagTek10Response() {
        }
        
        public IssueEncryptedLevel2SaleMagTek10Response(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleMagTek10ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek10Result;
        
        public IssueEncryptedLevel2SaleMagTek10ResponseBody() {
        }
        
        public IssueEncryptedLevel2SaleMagTek10ResponseBody(SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek10Result) {
            this.IssueEncryptedLevel2SaleMagTek10Result = IssueEncryptedLevel2SaleMagTek10Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleMagTek20Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleMagTek20", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20RequestBody Body;
        
        public IssueEncryptedLevel2SaleMagTek20Request() {
        }
        
        public IssueEncryptedLevel2SaleMagTek20Request(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleMagTek20RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strMaskTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strMaskTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strMaskTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strCustomerCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strPurchaseOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strTaxAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strEntryMode;
        
        public IssueEncryptedLevel2SaleMagTek20RequestBody() {
        }
        
        public IssueEncryptedLevel2SaleMagTek20RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strMaskTrack1 = strMaskTrack1;
            this.strMaskTrack2 = strMaskTrack2;
            this.strMaskTrack3 = strMaskTrack3;
            this.strDeviceSN = strDeviceSN;
            this.strCustomerCode = strCustomerCode;
            this.strPurchaseOrderNumber = strPurchaseOrderNumber;
            this.strTaxAmount = strTaxAmount;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedLevel2SaleMagTek20Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedLevel2SaleMagTek20Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20ResponseBody Body;
        
        public IssueEncryptedLevel2SaleMagTek20Response() {
        }
        
        public IssueEncryptedLevel2SaleMagTek20Response(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedLevel2SaleMagTek20ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek20Result;
        
        public IssueEncryptedLevel2SaleMagTek20ResponseBody() {
        }
        
        public IssueEncryptedLevel2SaleMagTek20ResponseBody(SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek20Result) {
            this.IssueEncryptedLevel2SaleMagTek20Result = IssueEncryptedLevel2SaleMagTek20Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthIdTechRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthIdTech", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthIdTechRequestBody Body;
        
        public IssueEncryptedPreAuthIdTechRequest() {
        }
        
        public IssueEncryptedPreAuthIdTechRequest(SolveTia.MWStaging.IssueEncryptedPreAuthIdTechRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthIdTechRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strEntryMode;
        
        public IssueEncryptedPreAuthIdTechRequestBody() {
        }
        
        public IssueEncryptedPreAuthIdTechRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack = strEncTrack;
            this.strDeviceSN = strDeviceSN;
            this.strKSN = strKSN;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthIdTechResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthIdTechResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthIdTechResponseBody Body;
        
        public IssueEncryptedPreAuthIdTechResponse() {
        }
        
        public IssueEncryptedPreAuthIdTechResponse(SolveTia.MWStaging.IssueEncryptedPreAuthIdTechResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthIdTechResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthIdTechResult;
        
        public IssueEncryptedPreAuthIdTechResponseBody() {
        }
        
        public IssueEncryptedPreAuthIdTechResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthIdTechResult) {
            this.IssueEncryptedPreAuthIdTechResult = IssueEncryptedPreAuthIdTechResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthMagensa10Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthMagensa10", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10RequestBody Body;
        
        public IssueEncryptedPreAuthMagensa10Request() {
        }
        
        public IssueEncryptedPreAuthMagensa10Request(SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthMagensa10RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strEncTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strEncTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strMPData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strMPStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strEntryMode;
        
        public IssueEncryptedPreAuthMagensa10RequestBody() {
        }
        
        public IssueEncryptedPreAuthMagensa10RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack1 = strEncTrack1;
            this.strEncTrack2 = strEncTrack2;
            this.strEncTrack3 = strEncTrack3;
            this.strKSN = strKSN;
            this.strMPData = strMPData;
            this.strMPStatus = strMPStatus;
            this.strCardHolder = strCardHolder;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthMagensa10Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthMagensa10Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10ResponseBody Body;
        
        public IssueEncryptedPreAuthMagensa10Response() {
        }
        
        public IssueEncryptedPreAuthMagensa10Response(SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthMagensa10ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa10Result;
        
        public IssueEncryptedPreAuthMagensa10ResponseBody() {
        }
        
        public IssueEncryptedPreAuthMagensa10ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa10Result) {
            this.IssueEncryptedPreAuthMagensa10Result = IssueEncryptedPreAuthMagensa10Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthMagensa20Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthMagensa20", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20RequestBody Body;
        
        public IssueEncryptedPreAuthMagensa20Request() {
        }
        
        public IssueEncryptedPreAuthMagensa20Request(SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthMagensa20RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strMaskTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strMaskTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strMaskTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strEntryMode;
        
        public IssueEncryptedPreAuthMagensa20RequestBody() {
        }
        
        public IssueEncryptedPreAuthMagensa20RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strMaskTrack1 = strMaskTrack1;
            this.strMaskTrack2 = strMaskTrack2;
            this.strMaskTrack3 = strMaskTrack3;
            this.strDeviceSN = strDeviceSN;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthMagensa20Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthMagensa20Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20ResponseBody Body;
        
        public IssueEncryptedPreAuthMagensa20Response() {
        }
        
        public IssueEncryptedPreAuthMagensa20Response(SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthMagensa20ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa20Result;
        
        public IssueEncryptedPreAuthMagensa20ResponseBody() {
        }
        
        public IssueEncryptedPreAuthMagensa20ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa20Result) {
            this.IssueEncryptedPreAuthMagensa20Result = IssueEncryptedPreAuthMagensa20Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthMagTek10Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthMagTek10", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10RequestBody Body;
        
        public IssueEncryptedPreAuthMagTek10Request() {
        }
        
        public IssueEncryptedPreAuthMagTek10Request(SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthMagTek10RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strEncTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strEncTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strMPData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strMPStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strEntryMode;
        
        public IssueEncryptedPreAuthMagTek10RequestBody() {
        }
        
        public IssueEncryptedPreAuthMagTek10RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack1 = strEncTrack1;
            this.strEncTrack2 = strEncTrack2;
            this.strEncTrack3 = strEncTrack3;
            this.strKSN = strKSN;
            this.strMPData = strMPData;
            this.strMPStatus = strMPStatus;
            this.strCardHolder = strCardHolder;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthMagTek10Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthMagTek10Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10ResponseBody Body;
        
        public IssueEncryptedPreAuthMagTek10Response() {
        }
        
        public IssueEncryptedPreAuthMagTek10Response(SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthMagTek10ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek10Result;
        
        public IssueEncryptedPreAuthMagTek10ResponseBody() {
        }
        
        public IssueEncryptedPreAuthMagTek10ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek10Result) {
            this.IssueEncryptedPreAuthMagTek10Result = IssueEncryptedPreAuthMagTek10Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthMagTek20Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthMagTek20", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20RequestBody Body;
        
        public IssueEncryptedPreAuthMagTek20Request() {
        }
        
        public IssueEncryptedPreAuthMagTek20Request(SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthMagTek20RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strMaskTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strMaskTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strMaskTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strEntryMode;
        
        public IssueEncryptedPreAuthMagTek20RequestBody() {
        }
        
        public IssueEncryptedPreAuthMagTek20RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strMaskTrack1 = strMaskTrack1;
            this.strMaskTrack2 = strMaskTrack2;
            this.strMaskTrack3 = strMaskTrack3;
            this.strDeviceSN = strDeviceSN;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedPreAuthMagTek20Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedPreAuthMagTek20Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20ResponseBody Body;
        
        public IssueEncryptedPreAuthMagTek20Response() {
        }
        
        public IssueEncryptedPreAuthMagTek20Response(SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedPreAuthMagTek20ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek20Result;
        
        public IssueEncryptedPreAuthMagTek20ResponseBody() {
        }
        
        public IssueEncryptedPreAuthMagTek20ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek20Result) {
            this.IssueEncryptedPreAuthMagTek20Result = IssueEncryptedPreAuthMagTek20Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleIdTechRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleIdTech", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleIdTechRequestBody Body;
        
        public IssueEncryptedSaleIdTechRequest() {
        }
        
        public IssueEncryptedSaleIdTechRequest(SolveTia.MWStaging.IssueEncryptedSaleIdTechRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleIdTechRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strEntryMode;
        
        public IssueEncryptedSaleIdTechRequestBody() {
        }
        
        public IssueEncryptedSaleIdTechRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack = strEncTrack;
            this.strDeviceSN = strDeviceSN;
            this.strKSN = strKSN;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleIdTechResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleIdTechResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleIdTechResponseBody Body;
        
        public IssueEncryptedSaleIdTechResponse() {
        }
        
        public IssueEncryptedSaleIdTechResponse(SolveTia.MWStaging.IssueEncryptedSaleIdTechResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleIdTechResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleIdTechResult;
        
        public IssueEncryptedSaleIdTechResponseBody() {
        }
        
        public IssueEncryptedSaleIdTechResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleIdTechResult) {
            this.IssueEncryptedSaleIdTechResult = IssueEncryptedSaleIdTechResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleMagensa10Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleMagensa10", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleMagensa10RequestBody Body;
        
        public IssueEncryptedSaleMagensa10Request() {
        }
        
        public IssueEncryptedSaleMagensa10Request(SolveTia.MWStaging.IssueEncryptedSaleMagensa10RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleMagensa10RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strEncTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strEncTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strMPData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strMPStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strEntryMode;
        
        public IssueEncryptedSaleMagensa10RequestBody() {
        }
        
        public IssueEncryptedSaleMagensa10RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack1 = strEncTrack1;
            this.strEncTrack2 = strEncTrack2;
            this.strEncTrack3 = strEncTrack3;
            this.strKSN = strKSN;
            this.strMPData = strMPData;
            this.strMPStatus = strMPStatus;
            this.strCardHolder = strCardHolder;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleMagensa10Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleMagensa10Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleMagensa10ResponseBody Body;
        
        public IssueEncryptedSaleMagensa10Response() {
        }
        
        public IssueEncryptedSaleMagensa10Response(SolveTia.MWStaging.IssueEncryptedSaleMagensa10ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleMagensa10ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa10Result;
        
        public IssueEncryptedSaleMagensa10ResponseBody() {
        }
        
        public IssueEncryptedSaleMagensa10ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa10Result) {
            this.IssueEncryptedSaleMagensa10Result = IssueEncryptedSaleMagensa10Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleMagensa20Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleMagensa20", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleMagensa20RequestBody Body;
        
        public IssueEncryptedSaleMagensa20Request() {
        }
        
        public IssueEncryptedSaleMagensa20Request(SolveTia.MWStaging.IssueEncryptedSaleMagensa20RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleMagensa20RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strMaskTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strMaskTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strMaskTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strEntryMode;
        
        public IssueEncryptedSaleMagensa20RequestBody() {
        }
        
        public IssueEncryptedSaleMagensa20RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strMaskTrack1 = strMaskTrack1;
            this.strMaskTrack2 = strMaskTrack2;
            this.strMaskTrack3 = strMaskTrack3;
            this.strDeviceSN = strDeviceSN;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleMagensa20Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleMagensa20Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleMagensa20ResponseBody Body;
        
        public IssueEncryptedSaleMagensa20Response() {
        }
        
        public IssueEncryptedSaleMagensa20Response(SolveTia.MWStaging.IssueEncryptedSaleMagensa20ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleMagensa20ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa20Result;
        
        public IssueEncryptedSaleMagensa20ResponseBody() {
        }
        
        public IssueEncryptedSaleMagensa20ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa20Result) {
            this.IssueEncryptedSaleMagensa20Result = IssueEncryptedSaleMagensa20Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleMagTek10Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleMagTek10", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleMagTek10RequestBody Body;
        
        public IssueEncryptedSaleMagTek10Request() {
        }
        
        public IssueEncryptedSaleMagTek10Request(SolveTia.MWStaging.IssueEncryptedSaleMagTek10RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleMagTek10RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strEncTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strEncTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strEncTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strMPData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strMPStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strEntryMode;
        
        public IssueEncryptedSaleMagTek10RequestBody() {
        }
        
        public IssueEncryptedSaleMagTek10RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strEncTrack1 = strEncTrack1;
            this.strEncTrack2 = strEncTrack2;
            this.strEncTrack3 = strEncTrack3;
            this.strKSN = strKSN;
            this.strMPData = strMPData;
            this.strMPStatus = strMPStatus;
            this.strCardHolder = strCardHolder;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleMagTek10Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleMagTek10Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleMagTek10ResponseBody Body;
        
        public IssueEncryptedSaleMagTek10Response() {
        }
        
        public IssueEncryptedSaleMagTek10Response(SolveTia.MWStaging.IssueEncryptedSaleMagTek10ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleMagTek10ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek10Result;
        
        public IssueEncryptedSaleMagTek10ResponseBody() {
        }
        
        public IssueEncryptedSaleMagTek10ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek10Result) {
            this.IssueEncryptedSaleMagTek10Result = IssueEncryptedSaleMagTek10Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleMagTek20Request {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleMagTek20", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleMagTek20RequestBody Body;
        
        public IssueEncryptedSaleMagTek20Request() {
        }
        
        public IssueEncryptedSaleMagTek20Request(SolveTia.MWStaging.IssueEncryptedSaleMagTek20RequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleMagTek20RequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strMaskTrack1;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strMaskTrack2;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strMaskTrack3;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strDeviceSN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strEntryMode;
        
        public IssueEncryptedSaleMagTek20RequestBody() {
        }
        
        public IssueEncryptedSaleMagTek20RequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strMaskTrack1 = strMaskTrack1;
            this.strMaskTrack2 = strMaskTrack2;
            this.strMaskTrack3 = strMaskTrack3;
            this.strDeviceSN = strDeviceSN;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueEncryptedSaleMagTek20Response {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueEncryptedSaleMagTek20Response", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueEncryptedSaleMagTek20ResponseBody Body;
        
        public IssueEncryptedSaleMagTek20Response() {
        }
        
        public IssueEncryptedSaleMagTek20Response(SolveTia.MWStaging.IssueEncryptedSaleMagTek20ResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueEncryptedSaleMagTek20ResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek20Result;
        
        public IssueEncryptedSaleMagTek20ResponseBody() {
        }
        
        public IssueEncryptedSaleMagTek20ResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek20Result) {
            this.IssueEncryptedSaleMagTek20Result = IssueEncryptedSaleMagTek20Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedEBTBalanceCheckRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedEBTBalanceCheck", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedEBTBalanceCheckRequestBody Body;
        
        public IssueKeyedEBTBalanceCheckRequest() {
        }
        
        public IssueKeyedEBTBalanceCheckRequest(SolveTia.MWStaging.IssueKeyedEBTBalanceCheckRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedEBTBalanceCheckRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strPAN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strBasisType;
        
        public IssueKeyedEBTBalanceCheckRequestBody() {
        }
        
        public IssueKeyedEBTBalanceCheckRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strPAN = strPAN;
            this.strExpDate = strExpDate;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strBasisType = strBasisType;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedEBTBalanceCheckResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedEBTBalanceCheckResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedEBTBalanceCheckResponseBody Body;
        
        public IssueKeyedEBTBalanceCheckResponse() {
        }
        
        public IssueKeyedEBTBalanceCheckResponse(SolveTia.MWStaging.IssueKeyedEBTBalanceCheckResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedEBTBalanceCheckResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTBalanceCheckResult;
        
        public IssueKeyedEBTBalanceCheckResponseBody() {
        }
        
        public IssueKeyedEBTBalanceCheckResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTBalanceCheckResult) {
            this.IssueKeyedEBTBalanceCheckResult = IssueKeyedEBTBalanceCheckResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedEBTCashBenefitSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedEBTCashBenefitSale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleRequestBody Body;
        
        public IssueKeyedEBTCashBenefitSaleRequest() {
        }
        
        public IssueKeyedEBTCashBenefitSaleRequest(SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedEBTCashBenefitSaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strPAN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strCashbackInfo;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strAllowDuplicates;
        
        public IssueKeyedEBTCashBenefitSaleRequestBody() {
        }
        
        public IssueKeyedEBTCashBenefitSaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strPAN = strPAN;
            this.strExpDate = strExpDate;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strCardHolder = strCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strCashbackInfo = strCashbackInfo;
            this.strAllowDuplicates = strAllowDuplicates;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedEBTCashBenefitSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedEBTCashBenefitSaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleResponseBody Body;
        
        public IssueKeyedEBTCashBenefitSaleResponse() {
        }
        
        public IssueKeyedEBTCashBenefitSaleResponse(SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedEBTCashBenefitSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSaleResult;
        
        public IssueKeyedEBTCashBenefitSaleResponseBody() {
        }
        
        public IssueKeyedEBTCashBenefitSaleResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSaleResult) {
            this.IssueKeyedEBTCashBenefitSaleResult = IssueKeyedEBTCashBenefitSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedEBTFoodStampRefundRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedEBTFoodStampRefund", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundRequestBody Body;
        
        public IssueKeyedEBTFoodStampRefundRequest() {
        }
        
        public IssueKeyedEBTFoodStampRefundRequest(SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedEBTFoodStampRefundRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strPAN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strSurchargeDetail;
        
        public IssueKeyedEBTFoodStampRefundRequestBody() {
        }
        
        public IssueKeyedEBTFoodStampRefundRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strPAN = strPAN;
            this.strExpDate = strExpDate;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strCardHolder = strCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedEBTFoodStampRefundResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedEBTFoodStampRefundResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundResponseBody Body;
        
        public IssueKeyedEBTFoodStampRefundResponse() {
        }
        
        public IssueKeyedEBTFoodStampRefundResponse(SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedEBTFoodStampRefundResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefundResult;
        
        public IssueKeyedEBTFoodStampRefundResponseBody() {
        }
        
        public IssueKeyedEBTFoodStampRefundResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefundResult) {
            this.IssueKeyedEBTFoodStampRefundResult = IssueKeyedEBTFoodStampRefundResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedEBTFoodStampSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedEBTFoodStampSale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleRequestBody Body;
        
        public IssueKeyedEBTFoodStampSaleRequest() {
        }
        
        public IssueKeyedEBTFoodStampSaleRequest(SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedEBTFoodStampSaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strPAN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strAllowDuplicates;
        
        public IssueKeyedEBTFoodStampSaleRequestBody() {
        }
        
        public IssueKeyedEBTFoodStampSaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strPAN = strPAN;
            this.strExpDate = strExpDate;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strCardHolder = strCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strAllowDuplicates = strAllowDuplicates;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedEBTFoodStampSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedEBTFoodStampSaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleResponseBody Body;
        
        public IssueKeyedEBTFoodStampSaleResponse() {
        }
        
        public IssueKeyedEBTFoodStampSaleResponse(SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedEBTFoodStampSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSaleResult;
        
        public IssueKeyedEBTFoodStampSaleResponseBody() {
        }
        
        public IssueKeyedEBTFoodStampSaleResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSaleResult) {
            this.IssueKeyedEBTFoodStampSaleResult = IssueKeyedEBTFoodStampSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedForceRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedForce", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedForceRequestBody Body;
        
        public IssueKeyedForceRequest() {
        }
        
        public IssueKeyedForceRequest(SolveTia.MWStaging.IssueKeyedForceRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedForceRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAuthCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strPAN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strTransactionId;
        
        public IssueKeyedForceRequestBody() {
        }
        
        public IssueKeyedForceRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAuthCode = strAuthCode;
            this.strAmount = strAmount;
            this.strPAN = strPAN;
            this.strExpDate = strExpDate;
            this.strCardHolder = strCardHolder;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedForceResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedForceResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedForceResponseBody Body;
        
        public IssueKeyedForceResponse() {
        }
        
        public IssueKeyedForceResponse(SolveTia.MWStaging.IssueKeyedForceResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedForceResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedForceResult;
        
        public IssueKeyedForceResponseBody() {
        }
        
        public IssueKeyedForceResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedForceResult) {
            this.IssueKeyedForceResult = IssueKeyedForceResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedLevel2SaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedLevel2Sale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedLevel2SaleRequestBody Body;
        
        public IssueKeyedLevel2SaleRequest() {
        }
        
        public IssueKeyedLevel2SaleRequest(SolveTia.MWStaging.IssueKeyedLevel2SaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedLevel2SaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strPAN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strAVSStreetAddress;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAVSZipCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strCVCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strCustomerCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strPurchaseOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strTaxAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=14)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=15)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=16)]
        public string strTransactionId;
        
        public IssueKeyedLevel2SaleRequestBody() {
        }
        
        public IssueKeyedLevel2SaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strPAN = strPAN;
            this.strExpDate = strExpDate;
            this.strCardHolder = strCardHolder;
            this.strAVSStreetAddress = strAVSStreetAddress;
            this.strAVSZipCode = strAVSZipCode;
            this.strCVCode = strCVCode;
            this.strCustomerCode = strCustomerCode;
            this.strPurchaseOrderNumber = strPurchaseOrderNumber;
            this.strTaxAmount = strTaxAmount;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedLevel2SaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedLevel2SaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedLevel2SaleResponseBody Body;
        
        public IssueKeyedLevel2SaleResponse() {
        }
        
        public IssueKeyedLevel2SaleResponse(SolveTia.MWStaging.IssueKeyedLevel2SaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedLevel2SaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueKeyedLevel2SaleResult;
        
        public IssueKeyedLevel2SaleResponseBody() {
        }
        
        public IssueKeyedLevel2SaleResponseBody(SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueKeyedLevel2SaleResult) {
            this.IssueKeyedLevel2SaleResult = IssueKeyedLevel2SaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedPreAuthRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedPreAuth", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedPreAuthRequestBody Body;
        
        public IssueKeyedPreAuthRequest() {
        }
        
        public IssueKeyedPreAuthRequest(SolveTia.MWStaging.IssueKeyedPreAuthRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedPreAuthRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strPAN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strAVSStreetAddress;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAVSZipCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strCVCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strTransactionId;
        
        public IssueKeyedPreAuthRequestBody() {
        }
        
        public IssueKeyedPreAuthRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strPAN = strPAN;
            this.strExpDate = strExpDate;
            this.strCardHolder = strCardHolder;
            this.strAVSStreetAddress = strAVSStreetAddress;
            this.strAVSZipCode = strAVSZipCode;
            this.strCVCode = strCVCode;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedPreAuthResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedPreAuthResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedPreAuthResponseBody Body;
        
        public IssueKeyedPreAuthResponse() {
        }
        
        public IssueKeyedPreAuthResponse(SolveTia.MWStaging.IssueKeyedPreAuthResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedPreAuthResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedPreAuthResult;
        
        public IssueKeyedPreAuthResponseBody() {
        }
        
        public IssueKeyedPreAuthResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedPreAuthResult) {
            this.IssueKeyedPreAuthResult = IssueKeyedPreAuthResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedSale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedSaleRequestBody Body;
        
        public IssueKeyedSaleRequest() {
        }
        
        public IssueKeyedSaleRequest(SolveTia.MWStaging.IssueKeyedSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedSaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strPAN;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strAVSStreetAddress;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAVSZipCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strCVCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string strTransactionId;
        
        public IssueKeyedSaleRequestBody() {
        }
        
        public IssueKeyedSaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strPAN = strPAN;
            this.strExpDate = strExpDate;
            this.strCardHolder = strCardHolder;
            this.strAVSStreetAddress = strAVSStreetAddress;
            this.strAVSZipCode = strAVSZipCode;
            this.strCVCode = strCVCode;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueKeyedSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueKeyedSaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueKeyedSaleResponseBody Body;
        
        public IssueKeyedSaleResponse() {
        }
        
        public IssueKeyedSaleResponse(SolveTia.MWStaging.IssueKeyedSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueKeyedSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedSaleResult;
        
        public IssueKeyedSaleResponseBody() {
        }
        
        public IssueKeyedSaleResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedSaleResult) {
            this.IssueKeyedSaleResult = IssueKeyedSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssuePostAuthRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssuePostAuth", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssuePostAuthRequestBody Body;
        
        public IssuePostAuthRequest() {
        }
        
        public IssuePostAuthRequest(SolveTia.MWStaging.IssuePostAuthRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssuePostAuthRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strOriginalReferenceID;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strTransactionId;
        
        public IssuePostAuthRequestBody() {
        }
        
        public IssuePostAuthRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strOriginalReferenceID = strOriginalReferenceID;
            this.strAmount = strAmount;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssuePostAuthResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssuePostAuthResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssuePostAuthResponseBody Body;
        
        public IssuePostAuthResponse() {
        }
        
        public IssuePostAuthResponse(SolveTia.MWStaging.IssuePostAuthResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssuePostAuthResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssuePostAuthResult;
        
        public IssuePostAuthResponseBody() {
        }
        
        public IssuePostAuthResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssuePostAuthResult) {
            this.IssuePostAuthResult = IssuePostAuthResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssuePreAuthVoidRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssuePreAuthVoid", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssuePreAuthVoidRequestBody Body;
        
        public IssuePreAuthVoidRequest() {
        }
        
        public IssuePreAuthVoidRequest(SolveTia.MWStaging.IssuePreAuthVoidRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssuePreAuthVoidRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOriginalReferenceID;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strOriginalAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strTransactionId;
        
        public IssuePreAuthVoidRequestBody() {
        }
        
        public IssuePreAuthVoidRequestBody(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOriginalReferenceID = strOriginalReferenceID;
            this.strOriginalAmount = strOriginalAmount;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssuePreAuthVoidResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssuePreAuthVoidResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssuePreAuthVoidResponseBody Body;
        
        public IssuePreAuthVoidResponse() {
        }
        
        public IssuePreAuthVoidResponse(SolveTia.MWStaging.IssuePreAuthVoidResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssuePreAuthVoidResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssuePreAuthVoidResult;
        
        public IssuePreAuthVoidResponseBody() {
        }
        
        public IssuePreAuthVoidResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssuePreAuthVoidResult) {
            this.IssuePreAuthVoidResult = IssuePreAuthVoidResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueRefundByReferenceRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueRefundByReference", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueRefundByReferenceRequestBody Body;
        
        public IssueRefundByReferenceRequest() {
        }
        
        public IssueRefundByReferenceRequest(SolveTia.MWStaging.IssueRefundByReferenceRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueRefundByReferenceRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strOriginalReferenceID;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strOverrideAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strTransactionId;
        
        public IssueRefundByReferenceRequestBody() {
        }
        
        public IssueRefundByReferenceRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strOriginalReferenceID = strOriginalReferenceID;
            this.strOverrideAmount = strOverrideAmount;
            this.strCardHolder = strCardHolder;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueRefundByReferenceResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueRefundByReferenceResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueRefundByReferenceResponseBody Body;
        
        public IssueRefundByReferenceResponse() {
        }
        
        public IssueRefundByReferenceResponse(SolveTia.MWStaging.IssueRefundByReferenceResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueRefundByReferenceResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueRefundByReferenceResult;
        
        public IssueRefundByReferenceResponseBody() {
        }
        
        public IssueRefundByReferenceResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueRefundByReferenceResult) {
            this.IssueRefundByReferenceResult = IssueRefundByReferenceResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueRepeatSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueRepeatSale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueRepeatSaleRequestBody Body;
        
        public IssueRepeatSaleRequest() {
        }
        
        public IssueRepeatSaleRequest(SolveTia.MWStaging.IssueRepeatSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueRepeatSaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strOriginalReferenceID;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strOverrideAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strExpDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strAVSStreetAddress;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAVSZipCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strTransactionId;
        
        public IssueRepeatSaleRequestBody() {
        }
        
        public IssueRepeatSaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strOriginalReferenceID = strOriginalReferenceID;
            this.strOverrideAmount = strOverrideAmount;
            this.strCardHolder = strCardHolder;
            this.strExpDate = strExpDate;
            this.strAVSStreetAddress = strAVSStreetAddress;
            this.strAVSZipCode = strAVSZipCode;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueRepeatSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueRepeatSaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueRepeatSaleResponseBody Body;
        
        public IssueRepeatSaleResponse() {
        }
        
        public IssueRepeatSaleResponse(SolveTia.MWStaging.IssueRepeatSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueRepeatSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueRepeatSaleResult;
        
        public IssueRepeatSaleResponseBody() {
        }
        
        public IssueRepeatSaleResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueRepeatSaleResult) {
            this.IssueRepeatSaleResult = IssueRepeatSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedEBTBalanceCheckRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedEBTBalanceCheck", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedEBTBalanceCheckRequestBody Body;
        
        public IssueSwipedEBTBalanceCheckRequest() {
        }
        
        public IssueSwipedEBTBalanceCheckRequest(SolveTia.MWStaging.IssueSwipedEBTBalanceCheckRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedEBTBalanceCheckRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strTrackData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strBasisType;
        
        public IssueSwipedEBTBalanceCheckRequestBody() {
        }
        
        public IssueSwipedEBTBalanceCheckRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strTrackData = strTrackData;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strBasisType = strBasisType;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedEBTBalanceCheckResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedEBTBalanceCheckResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedEBTBalanceCheckResponseBody Body;
        
        public IssueSwipedEBTBalanceCheckResponse() {
        }
        
        public IssueSwipedEBTBalanceCheckResponse(SolveTia.MWStaging.IssueSwipedEBTBalanceCheckResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedEBTBalanceCheckResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTBalanceCheckResult;
        
        public IssueSwipedEBTBalanceCheckResponseBody() {
        }
        
        public IssueSwipedEBTBalanceCheckResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTBalanceCheckResult) {
            this.IssueSwipedEBTBalanceCheckResult = IssueSwipedEBTBalanceCheckResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedEBTCashBenefitSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedEBTCashBenefitSale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleRequestBody Body;
        
        public IssueSwipedEBTCashBenefitSaleRequest() {
        }
        
        public IssueSwipedEBTCashBenefitSaleRequest(SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedEBTCashBenefitSaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strTrackData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strOverrideCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strCashbackInfo;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strAllowDuplicates;
        
        public IssueSwipedEBTCashBenefitSaleRequestBody() {
        }
        
        public IssueSwipedEBTCashBenefitSaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strTrackData = strTrackData;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strOverrideCardHolder = strOverrideCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strCashbackInfo = strCashbackInfo;
            this.strAllowDuplicates = strAllowDuplicates;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedEBTCashBenefitSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedEBTCashBenefitSaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleResponseBody Body;
        
        public IssueSwipedEBTCashBenefitSaleResponse() {
        }
        
        public IssueSwipedEBTCashBenefitSaleResponse(SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedEBTCashBenefitSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTCashBenefitSaleResult;
        
        public IssueSwipedEBTCashBenefitSaleResponseBody() {
        }
        
        public IssueSwipedEBTCashBenefitSaleResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTCashBenefitSaleResult) {
            this.IssueSwipedEBTCashBenefitSaleResult = IssueSwipedEBTCashBenefitSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedEBTFoodStampRefundRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedEBTFoodStampRefund", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundRequestBody Body;
        
        public IssueSwipedEBTFoodStampRefundRequest() {
        }
        
        public IssueSwipedEBTFoodStampRefundRequest(SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedEBTFoodStampRefundRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strTrackData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strOverrideCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strSurchargeDetail;
        
        public IssueSwipedEBTFoodStampRefundRequestBody() {
        }
        
        public IssueSwipedEBTFoodStampRefundRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strTrackData = strTrackData;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strOverrideCardHolder = strOverrideCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedEBTFoodStampRefundResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedEBTFoodStampRefundResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundResponseBody Body;
        
        public IssueSwipedEBTFoodStampRefundResponse() {
        }
        
        public IssueSwipedEBTFoodStampRefundResponse(SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedEBTFoodStampRefundResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampRefundResult;
        
        public IssueSwipedEBTFoodStampRefundResponseBody() {
        }
        
        public IssueSwipedEBTFoodStampRefundResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampRefundResult) {
            this.IssueSwipedEBTFoodStampRefundResult = IssueSwipedEBTFoodStampRefundResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedEBTFoodStampSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedEBTFoodStampSale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleRequestBody Body;
        
        public IssueSwipedEBTFoodStampSaleRequest() {
        }
        
        public IssueSwipedEBTFoodStampSaleRequest(SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedEBTFoodStampSaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strTrackData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strPINBlock;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strKeySerialNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strOverrideCardHolder;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strSurchargeDetail;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strAllowDuplicates;
        
        public IssueSwipedEBTFoodStampSaleRequestBody() {
        }
        
        public IssueSwipedEBTFoodStampSaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strTrackData = strTrackData;
            this.strPINBlock = strPINBlock;
            this.strKeySerialNumber = strKeySerialNumber;
            this.strOverrideCardHolder = strOverrideCardHolder;
            this.strSurchargeDetail = strSurchargeDetail;
            this.strAllowDuplicates = strAllowDuplicates;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedEBTFoodStampSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedEBTFoodStampSaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleResponseBody Body;
        
        public IssueSwipedEBTFoodStampSaleResponse() {
        }
        
        public IssueSwipedEBTFoodStampSaleResponse(SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedEBTFoodStampSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampSaleResult;
        
        public IssueSwipedEBTFoodStampSaleResponseBody() {
        }
        
        public IssueSwipedEBTFoodStampSaleResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampSaleResult) {
            this.IssueSwipedEBTFoodStampSaleResult = IssueSwipedEBTFoodStampSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedLevel2SaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedLevel2Sale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedLevel2SaleRequestBody Body;
        
        public IssueSwipedLevel2SaleRequest() {
        }
        
        public IssueSwipedLevel2SaleRequest(SolveTia.MWStaging.IssueSwipedLevel2SaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedLevel2SaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strTrackData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strCustomerCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strPurchaseOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strTaxAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string strEntryMode;
        
        public IssueSwipedLevel2SaleRequestBody() {
        }
        
        public IssueSwipedLevel2SaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strTrackData = strTrackData;
            this.strCustomerCode = strCustomerCode;
            this.strPurchaseOrderNumber = strPurchaseOrderNumber;
            this.strTaxAmount = strTaxAmount;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedLevel2SaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedLevel2SaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedLevel2SaleResponseBody Body;
        
        public IssueSwipedLevel2SaleResponse() {
        }
        
        public IssueSwipedLevel2SaleResponse(SolveTia.MWStaging.IssueSwipedLevel2SaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedLevel2SaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueSwipedLevel2SaleResult;
        
        public IssueSwipedLevel2SaleResponseBody() {
        }
        
        public IssueSwipedLevel2SaleResponseBody(SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueSwipedLevel2SaleResult) {
            this.IssueSwipedLevel2SaleResult = IssueSwipedLevel2SaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedPreAuthRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedPreAuth", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedPreAuthRequestBody Body;
        
        public IssueSwipedPreAuthRequest() {
        }
        
        public IssueSwipedPreAuthRequest(SolveTia.MWStaging.IssueSwipedPreAuthRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedPreAuthRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strTrackData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strEntryMode;
        
        public IssueSwipedPreAuthRequestBody() {
        }
        
        public IssueSwipedPreAuthRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strTrackData = strTrackData;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedPreAuthResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedPreAuthResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedPreAuthResponseBody Body;
        
        public IssueSwipedPreAuthResponse() {
        }
        
        public IssueSwipedPreAuthResponse(SolveTia.MWStaging.IssueSwipedPreAuthResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedPreAuthResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueSwipedPreAuthResult;
        
        public IssueSwipedPreAuthResponseBody() {
        }
        
        public IssueSwipedPreAuthResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueSwipedPreAuthResult) {
            this.IssueSwipedPreAuthResult = IssueSwipedPreAuthResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedSale", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedSaleRequestBody Body;
        
        public IssueSwipedSaleRequest() {
        }
        
        public IssueSwipedSaleRequest(SolveTia.MWStaging.IssueSwipedSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedSaleRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOrderNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strAmount;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strTrackData;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string strAllowDuplicates;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string strTransactionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string strEntryMode;
        
        public IssueSwipedSaleRequestBody() {
        }
        
        public IssueSwipedSaleRequestBody(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOrderNumber = strOrderNumber;
            this.strAmount = strAmount;
            this.strTrackData = strTrackData;
            this.strAllowDuplicates = strAllowDuplicates;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
            this.strEntryMode = strEntryMode;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueSwipedSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueSwipedSaleResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueSwipedSaleResponseBody Body;
        
        public IssueSwipedSaleResponse() {
        }
        
        public IssueSwipedSaleResponse(SolveTia.MWStaging.IssueSwipedSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueSwipedSaleResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueSwipedSaleResult;
        
        public IssueSwipedSaleResponseBody() {
        }
        
        public IssueSwipedSaleResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueSwipedSaleResult) {
            this.IssueSwipedSaleResult = IssueSwipedSaleResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueVoidRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueVoid", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueVoidRequestBody Body;
        
        public IssueVoidRequest() {
        }
        
        public IssueVoidRequest(SolveTia.MWStaging.IssueVoidRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueVoidRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string strName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string strSiteId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string strKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string strOriginalReferenceID;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string strRegisterNum;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string strTransactionId;
        
        public IssueVoidRequestBody() {
        }
        
        public IssueVoidRequestBody(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId) {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOriginalReferenceID = strOriginalReferenceID;
            this.strRegisterNum = strRegisterNum;
            this.strTransactionId = strTransactionId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class IssueVoidResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="IssueVoidResponse", Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", Order=0)]
        public SolveTia.MWStaging.IssueVoidResponseBody Body;
        
        public IssueVoidResponse() {
        }
        
        public IssueVoidResponse(SolveTia.MWStaging.IssueVoidResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class IssueVoidResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueVoidResult;
        
        public IssueVoidResponseBody() {
        }
        
        public IssueVoidResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueVoidResult) {
            this.IssueVoidResult = IssueVoidResult;
        }
    }
}
