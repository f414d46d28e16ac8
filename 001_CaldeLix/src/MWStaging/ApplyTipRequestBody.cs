namespace CaldeLix.MWStaging
{
    using System.Runtime.Serialization;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail")]
    public class ApplyTipRequestBody
    {
        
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
        
        public ApplyTipRequestBody()
        {
        }

        public ApplyTipRequestBody(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount)
        {
            this.strName = strName;
            this.strSiteId = strSiteId;
            this.strKey = strKey;
            this.strOriginalReferenceID = strOriginalReferenceID;
            this.strTipAmount = strTipAmount;
        }
    }
}
