using System;
using System.Diagnostics;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace CaldeLix.MWStaging {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public partial class TXRetail31SoapClient : System.ServiceModel.ClientBase<TXRetail31Soap>, TXRetail31Soap {
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedEBTCashBenefitSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedEBTCashBenefitSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedEBTCashBenefitSaleCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedEBTFoodStampRefundDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedEBTFoodStampRefundDelegate;

        private System.Threading.SendOrPostCallback onIssueSwipedEBTFoodStampRefundCompletedDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedEBTFoodStampSaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedEBTFoodStampSaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedEBTFoodStampSaleCompletedDelegate;

        private System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate onBeginIssueSwipedLevel2SaleDelegate;
        
        private System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate onEndIssueSwipedLevel2SaleDelegate;
        
        private System.Threading.SendOrPostCallback onIssueSwipedLevel2SaleCompletedDelegate;
                        
        public void IssueSwipedEBTCashBenefitSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, object userState) {
            if ((this.onBeginIssueSwipedEBTCashBenefitSaleDelegate == null)) {
                this.onBeginIssueSwipedEBTCashBenefitSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueSwipedEBTCashBenefitSale);
            }
            if ((this.onEndIssueSwipedEBTCashBenefitSaleDelegate == null)) {
                this.onEndIssueSwipedEBTCashBenefitSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueSwipedEBTCashBenefitSale);
            }
            if ((this.onIssueSwipedEBTCashBenefitSaleCompletedDelegate == null)) {
                this.onIssueSwipedEBTCashBenefitSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedEBTCashBenefitSaleCompleted);
            }
            base.InvokeAsync(this.onBeginIssueSwipedEBTCashBenefitSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strTrackData,
                        strPINBlock,
                        strKeySerialNumber,
                        strOverrideCardHolder,
                        strSurchargeDetail,
                        strCashbackInfo,
                        strAllowDuplicates}, this.onEndIssueSwipedEBTCashBenefitSaleDelegate, this.onIssueSwipedEBTCashBenefitSaleCompletedDelegate, userState);
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedEBTFoodStampRefundResponse TXRetail31Soap.IssueSwipedEBTFoodStampRefund(IssueSwipedEBTFoodStampRefundRequest request) {
            return base.Channel.IssueSwipedEBTFoodStampRefund(request);
        }
        
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail) {
            IssueSwipedEBTFoodStampRefundRequest inValue = new IssueSwipedEBTFoodStampRefundRequest();
            inValue.Body = new IssueSwipedEBTFoodStampRefundRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strOverrideCardHolder = strOverrideCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            IssueSwipedEBTFoodStampRefundResponse retVal = ((TXRetail31Soap)(this)).IssueSwipedEBTFoodStampRefund(inValue);
            return retVal.Body.IssueSwipedEBTFoodStampRefundResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueSwipedEBTFoodStampRefund(IssueSwipedEBTFoodStampRefundRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedEBTFoodStampRefund(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, System.AsyncCallback callback, object asyncState) {
            IssueSwipedEBTFoodStampRefundRequest inValue = new IssueSwipedEBTFoodStampRefundRequest();
            inValue.Body = new IssueSwipedEBTFoodStampRefundRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strOverrideCardHolder = strOverrideCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            return ((TXRetail31Soap)(this)).BeginIssueSwipedEBTFoodStampRefund(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedEBTFoodStampRefundResponse TXRetail31Soap.EndIssueSwipedEBTFoodStampRefund(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedEBTFoodStampRefund(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 EndIssueSwipedEBTFoodStampRefund(System.IAsyncResult result) {
            IssueSwipedEBTFoodStampRefundResponse retVal = ((TXRetail31Soap)(this)).EndIssueSwipedEBTFoodStampRefund(result);
            return retVal.Body.IssueSwipedEBTFoodStampRefundResult;
        }
        
        private System.IAsyncResult OnBeginIssueSwipedEBTFoodStampRefund(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strPINBlock = ((string)(inValues[6]));
            string strKeySerialNumber = ((string)(inValues[7]));
            string strOverrideCardHolder = ((string)(inValues[8]));
            string strSurchargeDetail = ((string)(inValues[9]));
            return this.BeginIssueSwipedEBTFoodStampRefund(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, callback, asyncState);
        }
        
        private object[] OnEndIssueSwipedEBTFoodStampRefund(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailEBTStatusInfo1 retVal = this.EndIssueSwipedEBTFoodStampRefund(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueSwipedEBTFoodStampRefundCompleted(object state) {
            if ((this.IssueSwipedEBTFoodStampRefundCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedEBTFoodStampRefundCompleted(this, new IssueSwipedEBTFoodStampRefundCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueSwipedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail) {
            this.IssueSwipedEBTFoodStampRefundAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, null);
        }
        
        public void IssueSwipedEBTFoodStampRefundAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, object userState) {
            if ((this.onBeginIssueSwipedEBTFoodStampRefundDelegate == null)) {
                this.onBeginIssueSwipedEBTFoodStampRefundDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueSwipedEBTFoodStampRefund);
            }
            if ((this.onEndIssueSwipedEBTFoodStampRefundDelegate == null)) {
                this.onEndIssueSwipedEBTFoodStampRefundDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueSwipedEBTFoodStampRefund);
            }
            if ((this.onIssueSwipedEBTFoodStampRefundCompletedDelegate == null)) {
                this.onIssueSwipedEBTFoodStampRefundCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedEBTFoodStampRefundCompleted);
            }
            base.InvokeAsync(this.onBeginIssueSwipedEBTFoodStampRefundDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strTrackData,
                        strPINBlock,
                        strKeySerialNumber,
                        strOverrideCardHolder,
                        strSurchargeDetail}, this.onEndIssueSwipedEBTFoodStampRefundDelegate, this.onIssueSwipedEBTFoodStampRefundCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedEBTFoodStampSaleResponse TXRetail31Soap.IssueSwipedEBTFoodStampSale(IssueSwipedEBTFoodStampSaleRequest request) {
            return base.Channel.IssueSwipedEBTFoodStampSale(request);
        }
        
        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            IssueSwipedEBTFoodStampSaleRequest inValue = new IssueSwipedEBTFoodStampSaleRequest();
            inValue.Body = new IssueSwipedEBTFoodStampSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strOverrideCardHolder = strOverrideCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            IssueSwipedEBTFoodStampSaleResponse retVal = ((TXRetail31Soap)(this)).IssueSwipedEBTFoodStampSale(inValue);
            return retVal.Body.IssueSwipedEBTFoodStampSaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueSwipedEBTFoodStampSale(IssueSwipedEBTFoodStampSaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedEBTFoodStampSale(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates, System.AsyncCallback callback, object asyncState) {
            IssueSwipedEBTFoodStampSaleRequest inValue = new IssueSwipedEBTFoodStampSaleRequest();
            inValue.Body = new IssueSwipedEBTFoodStampSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strOverrideCardHolder = strOverrideCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            return ((TXRetail31Soap)(this)).BeginIssueSwipedEBTFoodStampSale(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedEBTFoodStampSaleResponse TXRetail31Soap.EndIssueSwipedEBTFoodStampSale(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedEBTFoodStampSale(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailEBTStatusInfo1 EndIssueSwipedEBTFoodStampSale(System.IAsyncResult result) {
            IssueSwipedEBTFoodStampSaleResponse retVal = ((TXRetail31Soap)(this)).EndIssueSwipedEBTFoodStampSale(result);
            return retVal.Body.IssueSwipedEBTFoodStampSaleResult;
        }
        
        private System.IAsyncResult OnBeginIssueSwipedEBTFoodStampSale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strPINBlock = ((string)(inValues[6]));
            string strKeySerialNumber = ((string)(inValues[7]));
            string strOverrideCardHolder = ((string)(inValues[8]));
            string strSurchargeDetail = ((string)(inValues[9]));
            string strAllowDuplicates = ((string)(inValues[10]));
            return this.BeginIssueSwipedEBTFoodStampSale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strAllowDuplicates, callback, asyncState);
        }
        
        private object[] OnEndIssueSwipedEBTFoodStampSale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailEBTStatusInfo1 retVal = this.EndIssueSwipedEBTFoodStampSale(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueSwipedEBTFoodStampSaleCompleted(object state) {
            if ((this.IssueSwipedEBTFoodStampSaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedEBTFoodStampSaleCompleted(this, new IssueSwipedEBTFoodStampSaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueSwipedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates) {
            this.IssueSwipedEBTFoodStampSaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strPINBlock, strKeySerialNumber, strOverrideCardHolder, strSurchargeDetail, strAllowDuplicates, null);
        }
        
        public void IssueSwipedEBTFoodStampSaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates, object userState) {
            if ((this.onBeginIssueSwipedEBTFoodStampSaleDelegate == null)) {
                this.onBeginIssueSwipedEBTFoodStampSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueSwipedEBTFoodStampSale);
            }
            if ((this.onEndIssueSwipedEBTFoodStampSaleDelegate == null)) {
                this.onEndIssueSwipedEBTFoodStampSaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueSwipedEBTFoodStampSale);
            }
            if ((this.onIssueSwipedEBTFoodStampSaleCompletedDelegate == null)) {
                this.onIssueSwipedEBTFoodStampSaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedEBTFoodStampSaleCompleted);
            }
            base.InvokeAsync(this.onBeginIssueSwipedEBTFoodStampSaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strTrackData,
                        strPINBlock,
                        strKeySerialNumber,
                        strOverrideCardHolder,
                        strSurchargeDetail,
                        strAllowDuplicates}, this.onEndIssueSwipedEBTFoodStampSaleDelegate, this.onIssueSwipedEBTFoodStampSaleCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedLevel2SaleResponse TXRetail31Soap.IssueSwipedLevel2Sale(IssueSwipedLevel2SaleRequest request) {
            return base.Channel.IssueSwipedLevel2Sale(request);
        }
        
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueSwipedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueSwipedLevel2SaleRequest inValue = new IssueSwipedLevel2SaleRequest();
            inValue.Body = new IssueSwipedLevel2SaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            IssueSwipedLevel2SaleResponse retVal = ((TXRetail31Soap)(this)).IssueSwipedLevel2Sale(inValue);
            return retVal.Body.IssueSwipedLevel2SaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueSwipedLevel2Sale(IssueSwipedLevel2SaleRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedLevel2Sale(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            IssueSwipedLevel2SaleRequest inValue = new IssueSwipedLevel2SaleRequest();
            inValue.Body = new IssueSwipedLevel2SaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            return ((TXRetail31Soap)(this)).BeginIssueSwipedLevel2Sale(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedLevel2SaleResponse TXRetail31Soap.EndIssueSwipedLevel2Sale(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedLevel2Sale(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 EndIssueSwipedLevel2Sale(System.IAsyncResult result) {
            IssueSwipedLevel2SaleResponse retVal = ((TXRetail31Soap)(this)).EndIssueSwipedLevel2Sale(result);
            return retVal.Body.IssueSwipedLevel2SaleResult;
        }
        
        private System.IAsyncResult OnBeginIssueSwipedLevel2Sale(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strCustomerCode = ((string)(inValues[6]));
            string strPurchaseOrderNumber = ((string)(inValues[7]));
            string strTaxAmount = ((string)(inValues[8]));
            string strAllowDuplicates = ((string)(inValues[9]));
            string strRegisterNum = ((string)(inValues[10]));
            string strTransactionId = ((string)(inValues[11]));
            string strEntryMode = ((string)(inValues[12]));
            return this.BeginIssueSwipedLevel2Sale(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        private object[] OnEndIssueSwipedLevel2Sale(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 retVal = this.EndIssueSwipedLevel2Sale(result);
            return new object[] { retVal};
        }
        
        private void OnIssueSwipedLevel2SaleCompleted(object state) {
            if ((this.IssueSwipedLevel2SaleCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedLevel2SaleCompleted(this, new IssueSwipedLevel2SaleCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueSwipedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueSwipedLevel2SaleAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strCustomerCode, strPurchaseOrderNumber, strTaxAmount, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
        
        public void IssueSwipedLevel2SaleAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, object userState) {
            if ((this.onBeginIssueSwipedLevel2SaleDelegate == null)) {
                this.onBeginIssueSwipedLevel2SaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.BeginOperationDelegate(this.OnBeginIssueSwipedLevel2Sale);
            }
            if ((this.onEndIssueSwipedLevel2SaleDelegate == null)) {
                this.onEndIssueSwipedLevel2SaleDelegate = new System.ServiceModel.ClientBase<TXRetail31Soap>.EndOperationDelegate(this.OnEndIssueSwipedLevel2Sale);
            }
            if ((this.onIssueSwipedLevel2SaleCompletedDelegate == null)) {
                this.onIssueSwipedLevel2SaleCompletedDelegate = new System.Threading.SendOrPostCallback(this.OnIssueSwipedLevel2SaleCompleted);
            }
            base.InvokeAsync(this.onBeginIssueSwipedLevel2SaleDelegate, new object[] {
                        strName,
                        strSiteId,
                        strKey,
                        strOrderNumber,
                        strAmount,
                        strTrackData,
                        strCustomerCode,
                        strPurchaseOrderNumber,
                        strTaxAmount,
                        strAllowDuplicates,
                        strRegisterNum,
                        strTransactionId,
                        strEntryMode}, this.onEndIssueSwipedLevel2SaleDelegate, this.onIssueSwipedLevel2SaleCompletedDelegate, userState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedPreAuthResponse TXRetail31Soap.IssueSwipedPreAuth(IssueSwipedPreAuthRequest request) {
            return base.Channel.IssueSwipedPreAuth(request);
        }
        
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueSwipedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            IssueSwipedPreAuthRequest inValue = new IssueSwipedPreAuthRequest();
            inValue.Body = new IssueSwipedPreAuthRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            IssueSwipedPreAuthResponse retVal = ((TXRetail31Soap)(this)).IssueSwipedPreAuth(inValue);
            return retVal.Body.IssueSwipedPreAuthResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult TXRetail31Soap.BeginIssueSwipedPreAuth(IssueSwipedPreAuthRequest request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginIssueSwipedPreAuth(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginIssueSwipedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState) {
            IssueSwipedPreAuthRequest inValue = new IssueSwipedPreAuthRequest();
            inValue.Body = new IssueSwipedPreAuthRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            return ((TXRetail31Soap)(this)).BeginIssueSwipedPreAuth(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        IssueSwipedPreAuthResponse TXRetail31Soap.EndIssueSwipedPreAuth(System.IAsyncResult result) {
            return base.Channel.EndIssueSwipedPreAuth(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public SolveTia.MWStaging.RetailTransactionStatusInfo2 EndIssueSwipedPreAuth(System.IAsyncResult result) {
            IssueSwipedPreAuthResponse retVal = ((TXRetail31Soap)(this)).EndIssueSwipedPreAuth(result);
            return retVal.Body.IssueSwipedPreAuthResult;
        }
        
        private System.IAsyncResult OnBeginIssueSwipedPreAuth(object[] inValues, System.AsyncCallback callback, object asyncState) {
            string strName = ((string)(inValues[0]));
            string strSiteId = ((string)(inValues[1]));
            string strKey = ((string)(inValues[2]));
            string strOrderNumber = ((string)(inValues[3]));
            string strAmount = ((string)(inValues[4]));
            string strTrackData = ((string)(inValues[5]));
            string strAllowDuplicates = ((string)(inValues[6]));
            string strRegisterNum = ((string)(inValues[7]));
            string strTransactionId = ((string)(inValues[8]));
            string strEntryMode = ((string)(inValues[9]));
            return this.BeginIssueSwipedPreAuth(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, callback, asyncState);
        }
        
        private object[] OnEndIssueSwipedPreAuth(System.IAsyncResult result) {
            SolveTia.MWStaging.RetailTransactionStatusInfo2 retVal = this.EndIssueSwipedPreAuth(result);
            return new object[] {
                    retVal};
        }
        
        private void OnIssueSwipedPreAuthCompleted(object state) {
            if ((this.IssueSwipedPreAuthCompleted != null)) {
                System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs e = ((System.ServiceModel.ClientBase<TXRetail31Soap>.InvokeAsyncCompletedEventArgs)(state));
                this.IssueSwipedPreAuthCompleted(this, new IssueSwipedPreAuthCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState));
            }
        }
        
        public void IssueSwipedPreAuthAsync(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode) {
            this.IssueSwipedPreAuthAsync(strName, strSiteId, strKey, strOrderNumber, strAmount, strTrackData, strAllowDuplicates, strRegisterNum, strTransactionId, strEntryMode, null);
        }
    }
}
