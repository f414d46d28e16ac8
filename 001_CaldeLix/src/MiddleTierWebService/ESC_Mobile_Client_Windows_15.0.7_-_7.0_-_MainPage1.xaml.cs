namespace CaldeLix.MiddleTierWebService {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://escwebservices.ixvolor.com/")]
    public class TransactionResp120000 : TransactionResp {
        
        private string envelopeField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string Envelope {
            get {
                return this.envelopeField;
            }
            set {
                this.envelopeField = value;
                this.RaisePropertyChanged("Envelope");
            }
        }
    }
}
