namespace CaldeLix.ObleVio {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public partial class RetailTransactionStatusInfo2 : ITransactionResponse {
        
        private string referenceIDField;
        
        private string orderNumberField;
        
        private string tXDateField;
        
        private string approvalStatusField;
        
        private string authCodeField;
        
        private string cardHolderField;
        
        private string amountField;
        
        private int typeField;
        
        private string cardNumberField;
        
        private int cardTypeField;
        
        private string aVSResponseField;
        
        private string cVResponseField;
        
        private int pOSEntryTypeField;
        
        private string extDataField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string ReferenceID {
            get {
                return this.referenceIDField;
            }
            set {
                this.referenceIDField = value;
                this.RaisePropertyChanged("ReferenceID");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string OrderNumber {
            get {
                return this.orderNumberField;
            }
            set {
                this.orderNumberField = value;
                this.RaisePropertyChanged("OrderNumber");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string TXDate {
            get {
                return this.tXDateField;
            }
            set {
                this.tXDateField = value;
                this.RaisePropertyChanged("TXDate");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string ApprovalStatus {
            get {
                return this.approvalStatusField;
            }
            set {
                this.approvalStatusField = value;
                this.RaisePropertyChanged("ApprovalStatus");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string AuthCode {
            get {
                return this.authCodeField;
            }
            set {
                this.authCodeField = value;
                this.RaisePropertyChanged("AuthCode");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string CardHolder {
            get {
                return this.cardHolderField;
            }
            set {
                this.cardHolderField = value;
                this.RaisePropertyChanged("CardHolder");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string Amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
                this.RaisePropertyChanged("Amount");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public int Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
                this.RaisePropertyChanged("Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string CardNumber {
            get {
                return this.cardNumberField;
            }
            set {
                this.cardNumberField = value;
                this.RaisePropertyChanged("CardNumber");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public int CardType {
            get {
                return this.cardTypeField;
            }
            set {
                this.cardTypeField = value;
                this.RaisePropertyChanged("CardType");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string AVSResponse {
            get {
                return this.aVSResponseField;
            }
            set {
                this.aVSResponseField = value;
                this.RaisePropertyChanged("AVSResponse");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public string CVResponse {
            get {
                return this.cVResponseField;
            }
            set {
                this.cVResponseField = value;
                this.RaisePropertyChanged("CVResponse");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public int POSEntryType {
            get {
                return this.pOSEntryTypeField;
            }
            set {
                this.pOSEntryTypeField = value;
                this.RaisePropertyChanged("POSEntryType");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string ExtData {
            get {
                return this.extDataField;
            }
            set {
                this.extDataField = value;
                this.RaisePropertyChanged("ExtData");
            }
        }
    }
}
