namespace CaldeLix.MWStaging {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.ComponentModel;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedEBTCashBenefitSale", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedEBTCashBenefitSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedEBTCashBenefitSaleRequestBody Body;
        
        public IssueKeyedEBTCashBenefitSaleRequest() {
        }
        
        public IssueKeyedEBTCashBenefitSaleRequest(CaldeLix.MWStaging.IssueKeyedEBTCashBenefitSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedEBTCashBenefitSaleRequestBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string strName;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string strSiteId;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string strKey;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string strOrderNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string strAmount;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string strPAN;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string strExpDate;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string strPINBlock;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string strKeySerialNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string strCardHolder;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string strSurchargeDetail;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public string strCashbackInfo;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedEBTCashBenefitSaleResponse", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedEBTCashBenefitSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedEBTCashBenefitSaleResponseBody Body;
        
        public IssueKeyedEBTCashBenefitSaleResponse() {
        }
        
        public IssueKeyedEBTCashBenefitSaleResponse(CaldeLix.MWStaging.IssueKeyedEBTCashBenefitSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedEBTCashBenefitSaleResponseBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSaleResult;
        
        public IssueKeyedEBTCashBenefitSaleResponseBody() {
        }
        
        public IssueKeyedEBTCashBenefitSaleResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSaleResult) {
            this.IssueKeyedEBTCashBenefitSaleResult = IssueKeyedEBTCashBenefitSaleResult;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedEBTFoodStampRefund", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedEBTFoodStampRefundRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedEBTFoodStampRefundRequestBody Body;
        
        public IssueKeyedEBTFoodStampRefundRequest() {
        }
        
        public IssueKeyedEBTFoodStampRefundRequest(CaldeLix.MWStaging.IssueKeyedEBTFoodStampRefundRequestBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedEBTFoodStampRefundRequestBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string strName;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string strSiteId;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string strKey;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string strOrderNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string strAmount;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string strPAN;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string strExpDate;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string strPINBlock;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string strKeySerialNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string strCardHolder;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedEBTFoodStampRefundResponse", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedEBTFoodStampRefundResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedEBTFoodStampRefundResponseBody Body;
        
        public IssueKeyedEBTFoodStampRefundResponse() {
        }
        
        public IssueKeyedEBTFoodStampRefundResponse(CaldeLix.MWStaging.IssueKeyedEBTFoodStampRefundResponseBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedEBTFoodStampRefundResponseBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefundResult;
        
        public IssueKeyedEBTFoodStampRefundResponseBody() {
        }
        
        public IssueKeyedEBTFoodStampRefundResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefundResult) {
            this.IssueKeyedEBTFoodStampRefundResult = IssueKeyedEBTFoodStampRefundResult;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedEBTFoodStampSale", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedEBTFoodStampSaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedEBTFoodStampSaleRequestBody Body;
        
        public IssueKeyedEBTFoodStampSaleRequest() {
        }
        
        public IssueKeyedEBTFoodStampSaleRequest(CaldeLix.MWStaging.IssueKeyedEBTFoodStampSaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedEBTFoodStampSaleRequestBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string strName;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string strSiteId;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string strKey;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string strOrderNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string strAmount;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string strPAN;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string strExpDate;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string strPINBlock;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string strKeySerialNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string strCardHolder;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string strSurchargeDetail;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedEBTFoodStampSaleResponse", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedEBTFoodStampSaleResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedEBTFoodStampSaleResponseBody Body;
        
        public IssueKeyedEBTFoodStampSaleResponse() {
        }
        
        public IssueKeyedEBTFoodStampSaleResponse(CaldeLix.MWStaging.IssueKeyedEBTFoodStampSaleResponseBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedEBTFoodStampSaleResponseBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSaleResult;
        
        public IssueKeyedEBTFoodStampSaleResponseBody() {
        }
        
        public IssueKeyedEBTFoodStampSaleResponseBody(SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSaleResult) {
            this.IssueKeyedEBTFoodStampSaleResult = IssueKeyedEBTFoodStampSaleResult;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedForce", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedForceRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedForceRequestBody Body;
        
        public IssueKeyedForceRequest() {
        }
        
        public IssueKeyedForceRequest(CaldeLix.MWStaging.IssueKeyedForceRequestBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedForceRequestBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string strName;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string strSiteId;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string strKey;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string strOrderNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string strAuthCode;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string strAmount;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string strPAN;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string strExpDate;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string strCardHolder;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string strRegisterNum;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedForceResponse", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedForceResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedForceResponseBody Body;
        
        public IssueKeyedForceResponse() {
        }
        
        public IssueKeyedForceResponse(CaldeLix.MWStaging.IssueKeyedForceResponseBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedForceResponseBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedForceResult;
        
        public IssueKeyedForceResponseBody() {
        }
        
        public IssueKeyedForceResponseBody(SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedForceResult) {
            this.IssueKeyedForceResult = IssueKeyedForceResult;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="IssueKeyedLevel2Sale", WrapperNamespace="http://mobilemerchant/", IsWrapped=true)]
    public partial class IssueKeyedLevel2SaleRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://mobilemerchant")]
        public CaldeLix.MWStaging.IssueKeyedLevel2SaleRequestBody Body;
        
        public IssueKeyedLevel2SaleRequest() {
        }
        
        public IssueKeyedLevel2SaleRequest(CaldeLix.MWStaging.IssueKeyedLevel2SaleRequestBody Body) {
            this.Body = Body;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://mobilemerchant")]
    public partial class IssueKeyedLevel2SaleRequestBody {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string strName;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string strSiteId;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string strKey;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string strOrderNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string strAmount;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string strPAN;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string strExpDate;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string strCardHolder;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string strAVSStreetAddress;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string strAVSZipCode;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string strCVCode;             
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public string strCustomerCode;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public string strPurchaseOrderNumber;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public string strTaxAmount;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public string strAllowDuplicates;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public string strRegisterNum;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public string strTransactionId;
    }
    
    public partial class TXRetail31SoapClient {
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueKeyedEBTCashBenefitSale(IssueKeyedEBTCashBenefitSaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTCashBenefitSale(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            IssueKeyedEBTCashBenefitSaleRequest inValue = new IssueKeyedEBTCashBenefitSaleRequest();
            inValue.Body = new IssueKeyedEBTCashBenefitSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            return ((TXRetail31Soap)(this)).BeginIssueKeyedEBTCashBenefitSale(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedEBTCashBenefitSaleResponse TXRetail31Soap.EndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTCashBenefitSale(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 EndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result) {
            IssueKeyedEBTCashBenefitSaleResponse retVal = ((TXRetail31Soap)(this)).EndIssueKeyedEBTCashBenefitSale(result);
            return retVal.Body.IssueKeyedEBTCashBenefitSaleResult;
        }
        
        private System.IAsyncResult OnBeginIssueKeyedEBTCashBenefitSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strPINBlock = ((string)(inValues[7]));
            string strKeySerialNumber = ((string)(inValues[8]));
            string strCardHolder = ((string)(inValues[9]));
            string strSurchargeDetail = ((string)(inValues[10]));
            string strCashbackInfo = ((string)(inValues[11]));
            string strAllowDuplicates = ((string)(inValues[12]));
            return this.BeginIssueKeyedEBTCashBenefitSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, callback, asyncState);
        }
        
        private object[] OnEndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTCashBenefitSale(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueKeyedEBTCashBenefitSaleCompleted(object state) {
            if ((this.IssueKeyedEBTCashBenefitSaleCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTCashBenefitSaleCompleted(this, new IssueKeyedEBTCashBenefitSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueKeyedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates) {
            this.IssueKeyedEBTCashBenefitSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strCashbackInfo, strAllowDuplicates, null);
        }
        
        public void IssueKeyedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, object userState) {
            if ((this.onBeginIssueKeyedEBTCashBenefitSaleDelegate == null)) {
                this.onBeginIssueKeyedEBTCashBenefitSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueKeyedEBTCashBenefitSale);
            }
            if ((this.onEndIssueKeyedEBTCashBenefitSaleDelegate == null)) {
                this.onEndIssueKeyedEBTCashBenefitSaleDelegate = new EndOperationDelegate(this.OnEndIssueKeyedEBTCashBenefitSale);
            }
            if ((this.onIssueKeyedEBTCashBenefitSaleCompletedDelegate == null)) {
                this.onIssueKeyedEBTCashBenefitSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTCashBenefitSaleCompleted);
            }
            base.InvokeAsync(this.onBeginIssueKeyedEBTCashBenefitSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates}, this.onEndIssueKeyedEBTCashBenefitSaleDelegate, this.onIssueKeyedEBTCashBenefitSaleCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedEBTFoodStampRefundResponse TXRetail31Soap.IssueKeyedEBTFoodStampRefund(IssueKeyedEBTFoodStampRefundRequest request) {
            return base.Channel.IssueKeyedEBTFoodStampRefund(request);
        }
        
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail) {
            IssueKeyedEBTFoodStampRefundRequest inValue = new IssueKeyedEBTFoodStampRefundRequest();
            inValue.Body = new IssueKeyedEBTFoodStampRefundRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            IssueKeyedEBTFoodStampRefundResponse retVal = ((TXRetail31Soap)(this)).IssueKeyedEBTFoodStampRefund(inValue);
            return retVal.Body.IssueKeyedEBTFoodStampRefundResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueKeyedEBTFoodStampRefund(IssueKeyedEBTFoodStampRefundRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTFoodStampRefund(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, System.AsyncCallback callback, object asyncState) {
            IssueKeyedEBTFoodStampRefundRequest inValue = new IssueKeyedEBTFoodStampRefundRequest();
            inValue.Body = new IssueKeyedEBTFoodStampRefundRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            return ((TXRetail31Soap)(this)).BeginIssueKeyedEBTFoodStampRefund(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedEBTFoodStampRefundResponse TXRetail31Soap.EndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTFoodStampRefund(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 EndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result) {
            IssueKeyedEBTFoodStampRefundResponse retVal = ((TXRetail31Soap)(this)).EndIssueKeyedEBTFoodStampRefund(result);
            return retVal.Body.IssueKeyedEBTFoodStampRefundResult;
        }
        
        private System.IAsyncResult OnBeginIssueKeyedEBTFoodStampRefund(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strPINBlock = ((string)(inValues[7]));
            string strKeySerialNumber = ((string)(inValues[8]));
            string strCardHolder = ((string)(inValues[9]));
            string strSurchargeDetail = ((string)(inValues[10]));
            return this.BeginIssueKeyedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, callback, asyncState);
        }
        
        private object[] OnEndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTFoodStampRefund(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueKeyedEBTFoodStampRefundCompleted(object state) {
            if ((this.IssueKeyedEBTFoodStampRefundCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTFoodStampRefundCompleted(this, new IssueKeyedEBTFoodStampRefundCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueKeyedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail) {
            this.IssueKeyedEBTFoodStampRefundAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, null);
        }
        
        public void IssueKeyedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, object userState) {
            if ((this.onBeginIssueKeyedEBTFoodStampRefundDelegate == null)) {
                this.onBeginIssueKeyedEBTFoodStampRefundDelegate = new BeginOperationDelegate(this.OnBeginIssueKeyedEBTFoodStampRefund);
            }
            if ((this.onEndIssueKeyedEBTFoodStampRefundDelegate == null)) {
                this.onEndIssueKeyedEBTFoodStampRefundDelegate = new EndOperationDelegate(this.OnEndIssueKeyedEBTFoodStampRefund);
            }
            if ((this.onIssueKeyedEBTFoodStampRefundCompletedDelegate == null)) {
                this.onIssueKeyedEBTFoodStampRefundCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTFoodStampRefundCompleted);
            }
            base.InvokeAsync(this.onBeginIssueKeyedEBTFoodStampRefundDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail}, this.onEndIssueKeyedEBTFoodStampRefundDelegate, this.onIssueKeyedEBTFoodStampRefundCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedEBTFoodStampSaleResponse TXRetail31Soap.IssueKeyedEBTFoodStampSale(IssueKeyedEBTFoodStampSaleRequest request) {
            return base.Channel.IssueKeyedEBTFoodStampSale(request);
        }
        
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            IssueKeyedEBTFoodStampSaleRequest inValue = new IssueKeyedEBTFoodStampSaleRequest();
            inValue.Body = new IssueKeyedEBTFoodStampSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            IssueKeyedEBTFoodStampSaleResponse retVal = ((TXRetail31Soap)(this)).IssueKeyedEBTFoodStampSale(inValue);
            return retVal.Body.IssueKeyedEBTFoodStampSaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueKeyedEBTFoodStampSale(IssueKeyedEBTFoodStampSaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedEBTFoodStampSale(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            IssueKeyedEBTFoodStampSaleRequest inValue = new IssueKeyedEBTFoodStampSaleRequest();
            inValue.Body = new IssueKeyedEBTFoodStampSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            return ((TXRetail31Soap)(this)).BeginIssueKeyedEBTFoodStampSale(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedEBTFoodStampSaleResponse TXRetail31Soap.EndIssueKeyedEBTFoodStampSale(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedEBTFoodStampSale(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 EndIssueKeyedEBTFoodStampSale(System.IAsyncResult result) {
            IssueKeyedEBTFoodStampSaleResponse retVal = ((TXRetail31Soap)(this)).EndIssueKeyedEBTFoodStampSale(result);
            return retVal.Body.IssueKeyedEBTFoodStampSaleResult;
        }
        
        private System.IAsyncResult OnBeginIssueKeyedEBTFoodStampSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strPAN = ((string)(inValues[5]));
            string strExpDate = ((string)(inValues[6]));
            string strPINBlock = ((string)(inValues[7]));
            string strKeySerialNumber = ((string)(inValues[8]));
            string strCardHolder = ((string)(inValues[9]));
            string strSurchargeDetail = ((string)(inValues[10]));
            string strAllowDuplicates = ((string)(inValues[11]));
            return this.BeginIssueKeyedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates, callback, asyncState);
        }
        
        private object[] OnEndIssueKeyedEBTFoodStampSale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailEBTStatusInfo1 retVal = this.EndIssueKeyedEBTFoodStampSale(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueKeyedEBTFoodStampSaleCompleted(object state) {
            if ((this.IssueKeyedEBTFoodStampSaleCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedEBTFoodStampSaleCompleted(this, new IssueKeyedEBTFoodStampSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueKeyedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            this.IssueKeyedEBTFoodStampSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strPAN, strExpDate, strPINBlock, strKeySerialNumber, strCardHolder, strSurchargeDetail, strAllowDuplicates, null);
        }
        
        public void IssueKeyedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates, object userState) {
            if ((this.onBeginIssueKeyedEBTFoodStampSaleDelegate == null)) {
                this.onBeginIssueKeyedEBTFoodStampSaleDelegate = new BeginOperationDelegate(this.OnBeginIssueKeyedEBTFoodStampSale);
            }
            if ((this.onEndIssueKeyedEBTFoodStampSaleDelegate == null)) {
                this.onEndIssueKeyedEBTFoodStampSaleDelegate = new EndOperationDelegate(this.OnEndIssueKeyedEBTFoodStampSale);
            }
            if ((this.onIssueKeyedEBTFoodStampSaleCompletedDelegate == null)) {
                this.onIssueKeyedEBTFoodStampSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedEBTFoodStampSaleCompleted);
            }
            base.InvokeAsync(this.onBeginIssueKeyedEBTFoodStampSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strPINBlock,
                        strKeySerialNumber,
                        strCardHolder,
                        strSurchargeDetail,
                        strAllowDuplicates}, this.onEndIssueKeyedEBTFoodStampSaleDelegate, this.onIssueKeyedEBTFoodStampSaleCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedForceResponse TXRetail31Soap.IssueKeyedForce(IssueKeyedForceRequest request) {
            return base.Channel.IssueKeyedForce(request);
        }
        
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId) {
            IssueKeyedForceRequest inValue = new IssueKeyedForceRequest();
            inValue.Body = new IssueKeyedForceRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAuthCode = strAuthCode;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            IssueKeyedForceResponse retVal = ((TXRetail31Soap)(this)).IssueKeyedForce(inValue);
            return retVal.Body.IssueKeyedForceResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueKeyedForce(IssueKeyedForceRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedForce(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState) {
            IssueKeyedForceRequest inValue = new IssueKeyedForceRequest();
            inValue.Body = new IssueKeyedForceRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAuthCode = strAuthCode;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            return ((TXRetail31Soap)(this)).BeginIssueKeyedForce(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedForceResponse TXRetail31Soap.EndIssueKeyedForce(System.IAsyncResult result) {
            return base.Channel.EndIssueKeyedForce(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueKeyedForce(System.IAsyncResult result) {
            IssueKeyedForceResponse retVal = ((TXRetail31Soap)(this)).EndIssueKeyedForce(result);
            return retVal.Body.IssueKeyedForceResult;
        }
        
        private System.IAsyncResult OnBeginIssueKeyedForce(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAuthCode = ((string)(inValues[4]));
            string strAmount = ((string)(inValues[5]));
            string strPAN = ((string)(inValues[6]));
            string strExpDate = ((string)(inValues[7]));
            string strCardHolder = ((string)(inValues[8]));
            string strRegisterNum = ((string)(inValues[9]));
            string strTransactionId = ((string)(inValues[10]));
            return this.BeginIssueKeyedForce(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId, callback, asyncState);
        }
        
        private object[] OnEndIssueKeyedForce(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueKeyedForce(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueKeyedForceCompleted(object state) {
            if ((this.IssueKeyedForceCompleted != null)) {
                InvokeAsyncCompletedEventArgs e = ((InvokeAsyncCompletedEventArgs)(state));
                this.IssueKeyedForceCompleted(this, new IssueKeyedForceCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueKeyedForceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId) {
            this.IssueKeyedForceAsync(strName, strSiteId, strKey, strOrderNumber, strAuthCode, strAmount, strPAN, strExpDate, strCardHolder, strRegisterNum, strTransactionId, null);
        }
        
        public void IssueKeyedForceAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId, object userState) {
            if ((this.onBeginIssueKeyedForceDelegate == null)) {
                this.onBeginIssueKeyedForceDelegate = new BeginOperationDelegate(this.OnBeginIssueKeyedForce);
            }
            if ((this.onEndIssueKeyedForceDelegate == null)) {
                this.onEndIssueKeyedForceDelegate = new EndOperationDelegate(this.OnEndIssueKeyedForce);
            }
            if ((this.onIssueKeyedForceCompletedDelegate == null)) {
                this.onIssueKeyedForceCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueKeyedForceCompleted);
            }
            base.InvokeAsync(this.onBeginIssueKeyedForceDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAuthCode,
                        strAmount,
                        strPAN,
                        strExpDate,
                        strCardHolder,
                        strRegisterNum,
                        strTransactionId}, this.onEndIssueKeyedForceDelegate, this.onIssueKeyedForceCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueKeyedLevel2SaleResponse TXRetail31Soap.IssueKeyedLevel2Sale(IssueKeyedLevel2SaleRequest request) {
            return base.Channel.IssueKeyedLevel2Sale(request);
        }
        
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId) {
            IssueKeyedLevel2SaleRequest inValue = new IssueKeyedLevel2SaleRequest();
            inValue.Body = new IssueKeyedLevel2SaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            inValue.Body.strCVCode = strCVCode;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            IssueKeyedLevel2SaleResponse retVal = ((TXRetail31Soap)(this)).IssueKeyedLevel2Sale(inValue);
            return retVal.Body.IssueKeyedLevel2SaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueKeyedLevel2Sale(IssueKeyedLevel2SaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueKeyedLevel2Sale(request, callback, asyncState);
        }
    }
}
