namespace SolveTia.MWStaging
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class TXRetail31SoapClient : System.ServiceModel.ClientBase<SolveTia.MWStaging.TXRetail31Soap>, SolveTia.MWStaging.TXRetail31Soap
    {
        public TXRetail31SoapClient()
        {
        }

        public TXRetail31SoapClient(string endpointConfigurationName)
            : base(endpointConfigurationName)
        {
        }

        public TXRetail31SoapClient(string endpointConfigurationName, string remoteAddress)
            : base(endpointConfigurationName, remoteAddress)
        {
        }

        public TXRetail31SoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress)
            : base(endpointConfigurationName, remoteAddress)
        {
        }

        public TXRetail31SoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress)
            : base(binding, remoteAddress)
        {
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.ApplyTipResponse SolveTia.MWStaging.TXRetail31Soap.ApplyTip(SolveTia.MWStaging.ApplyTipRequest request)
        {
            return base.Channel.ApplyTip(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 ApplyTip(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount)
        {
            SolveTia.MWStaging.ApplyTipRequest inValue = new SolveTia.MWStaging.ApplyTipRequest();
            inValue.Body = new SolveTia.MWStaging.ApplyTipRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strTipAmount = strTipAmount;
            SolveTia.MWStaging.ApplyTipResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).ApplyTip(inValue);
            return retVal.Body.ApplyTipResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueBatchResponse SolveTia.MWStaging.TXRetail31Soap.IssueBatch(SolveTia.MWStaging.IssueBatchRequest request)
        {
            return base.Channel.IssueBatch(request);
        }

        public SolveTia.MWStaging.RetailBatchStatusInfo2 IssueBatch(string strName, string strSiteId, string strKey)
        {
            SolveTia.MWStaging.IssueBatchRequest inValue = new SolveTia.MWStaging.IssueBatchRequest();
            inValue.Body = new SolveTia.MWStaging.IssueBatchRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            SolveTia.MWStaging.IssueBatchResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueBatch(inValue);
            return retVal.Body.IssueBatchResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueDebitSaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueDebitSale(SolveTia.MWStaging.IssueDebitSaleRequest request)
        {
            return base.Channel.IssueDebitSale(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueDebitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            SolveTia.MWStaging.IssueDebitSaleRequest inValue = new SolveTia.MWStaging.IssueDebitSaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueDebitSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            SolveTia.MWStaging.IssueDebitSaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueDebitSale(inValue);
            return retVal.Body.IssueDebitSaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedDebitSaleMagensa10(SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10Request request)
        {
            return base.Channel.IssueEncryptedDebitSaleMagensa10(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10Request inValue = new SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedDebitSaleMagensa10(inValue);
            return retVal.Body.IssueEncryptedDebitSaleMagensa10Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedDebitSaleMagensa20(SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20Request request)
        {
            return base.Channel.IssueEncryptedDebitSaleMagensa20(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20Request inValue = new SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedDebitSaleMagensa20(inValue);
            return retVal.Body.IssueEncryptedDebitSaleMagensa20Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedDebitSaleMagTek10(SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10Request request)
        {
            return base.Channel.IssueEncryptedDebitSaleMagTek10(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10Request inValue = new SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedDebitSaleMagTek10(inValue);
            return retVal.Body.IssueEncryptedDebitSaleMagTek10Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedDebitSaleMagTek20(SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20Request request)
        {
            return base.Channel.IssueEncryptedDebitSaleMagTek20(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum)
        {
            SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20Request inValue = new SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strSurchargeDetail = strSurchargeDetail;
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedDebitSaleMagTek20(inValue);
            return retVal.Body.IssueEncryptedDebitSaleMagTek20Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechResponse SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedLevel2SaleIdTech(SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechRequest request)
        {
            return base.Channel.IssueEncryptedLevel2SaleIdTech(request);
        }

        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechRequest inValue = new SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechRequest();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack = strEncTrack;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedLevel2SaleIdTech(inValue);
            return retVal.Body.IssueEncryptedLevel2SaleIdTechResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedLevel2SaleMagensa10(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10Request request)
        {
            return base.Channel.IssueEncryptedLevel2SaleMagensa10(request);
        }

        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10Request inValue = new SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedLevel2SaleMagensa10(inValue);
            return retVal.Body.IssueEncryptedLevel2SaleMagensa10Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedLevel2SaleMagensa20(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20Request request)
        {
            return base.Channel.IssueEncryptedLevel2SaleMagensa20(request);
        }

        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20Request inValue = new SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedLevel2SaleMagensa20(inValue);
            return retVal.Body.IssueEncryptedLevel2SaleMagensa20Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedLevel2SaleMagTek10(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10Request request)
        {
            return base.Channel.IssueEncryptedLevel2SaleMagTek10(request);
        }

        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10Request inValue = new SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedLevel2SaleMagTek10(inValue);
            return retVal.Body.IssueEncryptedLevel2SaleMagTek10Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedLevel2SaleMagTek20(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20Request request)
        {
            return base.Channel.IssueEncryptedLevel2SaleMagTek20(request);
        }

        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20Request inValue = new SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strCustomerCode = strCustomerCode;
            inValue.Body.strPurchaseOrderNumber = strPurchaseOrderNumber;
            inValue.Body.strTaxAmount = strTaxAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedLevel2SaleMagTek20(inValue);
            return retVal.Body.IssueEncryptedLevel2SaleMagTek20Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedPreAuthIdTechResponse SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedPreAuthIdTech(SolveTia.MWStaging.IssueEncryptedPreAuthIdTechRequest request)
        {
            return base.Channel.IssueEncryptedPreAuthIdTech(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedPreAuthIdTechRequest inValue = new SolveTia.MWStaging.IssueEncryptedPreAuthIdTechRequest();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedPreAuthIdTechRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack = strEncTrack;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedPreAuthIdTechResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedPreAuthIdTech(inValue);
            return retVal.Body.IssueEncryptedPreAuthIdTechResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedPreAuthMagensa10(SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10Request request)
        {
            return base.Channel.IssueEncryptedPreAuthMagensa10(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10Request inValue = new SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedPreAuthMagensa10(inValue);
            return retVal.Body.IssueEncryptedPreAuthMagensa10Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedPreAuthMagensa20(SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20Request request)
        {
            return base.Channel.IssueEncryptedPreAuthMagensa20(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20Request inValue = new SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedPreAuthMagensa20(inValue);
            return retVal.Body.IssueEncryptedPreAuthMagensa20Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedPreAuthMagTek10(SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10Request request)
        {
            return base.Channel.IssueEncryptedPreAuthMagTek10(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10Request inValue = new SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedPreAuthMagTek10(inValue);
            return retVal.Body.IssueEncryptedPreAuthMagTek10Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedPreAuthMagTek20(SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20Request request)
        {
            return base.Channel.IssueEncryptedPreAuthMagTek20(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20Request inValue = new SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedPreAuthMagTek20(inValue);
            return retVal.Body.IssueEncryptedPreAuthMagTek20Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedSaleIdTechResponse SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedSaleIdTech(SolveTia.MWStaging.IssueEncryptedSaleIdTechRequest request)
        {
            return base.Channel.IssueEncryptedSaleIdTech(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedSaleIdTechRequest inValue = new SolveTia.MWStaging.IssueEncryptedSaleIdTechRequest();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedSaleIdTechRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack = strEncTrack;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedSaleIdTechResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedSaleIdTech(inValue);
            return retVal.Body.IssueEncryptedSaleIdTechResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedSaleMagensa10Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedSaleMagensa10(SolveTia.MWStaging.IssueEncryptedSaleMagensa10Request request)
        {
            return base.Channel.IssueEncryptedSaleMagensa10(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedSaleMagensa10Request inValue = new SolveTia.MWStaging.IssueEncryptedSaleMagensa10Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedSaleMagensa10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedSaleMagensa10Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedSaleMagensa10(inValue);
            return retVal.Body.IssueEncryptedSaleMagensa10Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedSaleMagensa20Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedSaleMagensa20(SolveTia.MWStaging.IssueEncryptedSaleMagensa20Request request)
        {
            return base.Channel.IssueEncryptedSaleMagensa20(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedSaleMagensa20Request inValue = new SolveTia.MWStaging.IssueEncryptedSaleMagensa20Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedSaleMagensa20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedSaleMagensa20Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedSaleMagensa20(inValue);
            return retVal.Body.IssueEncryptedSaleMagensa20Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedSaleMagTek10Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedSaleMagTek10(SolveTia.MWStaging.IssueEncryptedSaleMagTek10Request request)
        {
            return base.Channel.IssueEncryptedSaleMagTek10(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedSaleMagTek10Request inValue = new SolveTia.MWStaging.IssueEncryptedSaleMagTek10Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedSaleMagTek10RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strEncTrack1 = strEncTrack1;
            inValue.Body.strEncTrack2 = strEncTrack2;
            inValue.Body.strEncTrack3 = strEncTrack3;
            inValue.Body.strKSN = strKSN;
            inValue.Body.strMPData = strMPData;
            inValue.Body.strMPStatus = strMPStatus;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedSaleMagTek10Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedSaleMagTek10(inValue);
            return retVal.Body.IssueEncryptedSaleMagTek10Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueEncryptedSaleMagTek20Response SolveTia.MWStaging.TXRetail31Soap.IssueEncryptedSaleMagTek20(SolveTia.MWStaging.IssueEncryptedSaleMagTek20Request request)
        {
            return base.Channel.IssueEncryptedSaleMagTek20(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueEncryptedSaleMagTek20Request inValue = new SolveTia.MWStaging.IssueEncryptedSaleMagTek20Request();
            inValue.Body = new SolveTia.MWStaging.IssueEncryptedSaleMagTek20RequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strMaskTrack1 = strMaskTrack1;
            inValue.Body.strMaskTrack2 = strMaskTrack2;
            inValue.Body.strMaskTrack3 = strMaskTrack3;
            inValue.Body.strDeviceSN = strDeviceSN;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            inValue.Body.strEntryMode = strEntryMode;
            SolveTia.MWStaging.IssueEncryptedSaleMagTek20Response retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueEncryptedSaleMagTek20(inValue);
            return retVal.Body.IssueEncryptedSaleMagTek20Result;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueKeyedEBTBalanceCheckResponse SolveTia.MWStaging.TXRetail31Soap.IssueKeyedEBTBalanceCheck(SolveTia.MWStaging.IssueKeyedEBTBalanceCheckRequest request)
        {
            return base.Channel.IssueKeyedEBTBalanceCheck(request);
        }

        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType)
        {
            SolveTia.MWStaging.IssueKeyedEBTBalanceCheckRequest inValue = new SolveTia.MWStaging.IssueKeyedEBTBalanceCheckRequest();
            inValue.Body = new SolveTia.MWStaging.IssueKeyedEBTBalanceCheckRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strPAN = strPAN;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strBasisType = strBasisType;
            SolveTia.MWStaging.IssueKeyedEBTBalanceCheckResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueKeyedEBTBalanceCheck(inValue);
            return retVal.Body.IssueKeyedEBTBalanceCheckResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueKeyedEBTCashBenefitSale(SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleRequest request)
        {
            return base.Channel.IssueKeyedEBTCashBenefitSale(request);
        }

        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates)
        {
            SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleRequest inValue = new SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleRequestBody();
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
            SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueKeyedEBTCashBenefitSale(inValue);
            return retVal.Body.IssueKeyedEBTCashBenefitSaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundResponse SolveTia.MWStaging.TXRetail31Soap.IssueKeyedEBTFoodStampRefund(SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundRequest request)
        {
            return base.Channel.IssueKeyedEBTFoodStampRefund(request);
        }

        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail)
        {
            SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundRequest inValue = new SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundRequest();
            inValue.Body = new SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundRequestBody();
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
            SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueKeyedEBTFoodStampRefund(inValue);
            return retVal.Body.IssueKeyedEBTFoodStampRefundResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueKeyedEBTFoodStampSale(SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleRequest request)
        {
            return base.Channel.IssueKeyedEBTFoodStampSale(request);
        }

        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates)
        {
            SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleRequest inValue = new SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleRequestBody();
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
            SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueKeyedEBTFoodStampSale(inValue);
            return retVal.Body.IssueKeyedEBTFoodStampSaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueKeyedForceResponse SolveTia.MWStaging.TXRetail31Soap.IssueKeyedForce(SolveTia.MWStaging.IssueKeyedForceRequest request)
        {
            return base.Channel.IssueKeyedForce(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssueKeyedForceRequest inValue = new SolveTia.MWStaging.IssueKeyedForceRequest();
            inValue.Body = new SolveTia.MWStaging.IssueKeyedForceRequestBody();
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
            SolveTia.MWStaging.IssueKeyedForceResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueKeyedForce(inValue);
            return retVal.Body.IssueKeyedForceResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueKeyedLevel2SaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueKeyedLevel2Sale(SolveTia.MWStaging.IssueKeyedLevel2SaleRequest request)
        {
            return base.Channel.IssueKeyedLevel2Sale(request);
        }

        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssueKeyedLevel2SaleRequest inValue = new SolveTia.MWStaging.IssueKeyedLevel2SaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueKeyedLevel2SaleRequestBody();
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
            SolveTia.MWStaging.IssueKeyedLevel2SaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueKeyedLevel2Sale(inValue);
            return retVal.Body.IssueKeyedLevel2SaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueKeyedPreAuthResponse SolveTia.MWStaging.TXRetail31Soap.IssueKeyedPreAuth(SolveTia.MWStaging.IssueKeyedPreAuthRequest request)
        {
            return base.Channel.IssueKeyedPreAuth(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssueKeyedPreAuthRequest inValue = new SolveTia.MWStaging.IssueKeyedPreAuthRequest();
            inValue.Body = new SolveTia.MWStaging.IssueKeyedPreAuthRequestBody();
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
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            SolveTia.MWStaging.IssueKeyedPreAuthResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueKeyedPreAuth(inValue);
            return retVal.Body.IssueKeyedPreAuthResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueKeyedSaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueKeyedSale(SolveTia.MWStaging.IssueKeyedSaleRequest request)
        {
            return base.Channel.IssueKeyedSale(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssueKeyedSaleRequest inValue = new SolveTia.MWStaging.IssueKeyedSaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueKeyedSaleRequestBody();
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
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            SolveTia.MWStaging.IssueKeyedSaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueKeyedSale(inValue);
            return retVal.Body.IssueKeyedSaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssuePostAuthResponse SolveTia.MWStaging.TXRetail31Soap.IssuePostAuth(SolveTia.MWStaging.IssuePostAuthRequest request)
        {
            return base.Channel.IssuePostAuth(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssuePostAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssuePostAuthRequest inValue = new SolveTia.MWStaging.IssuePostAuthRequest();
            inValue.Body = new SolveTia.MWStaging.IssuePostAuthRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strAmount = strAmount;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            SolveTia.MWStaging.IssuePostAuthResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssuePostAuth(inValue);
            return retVal.Body.IssuePostAuthResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssuePreAuthVoidResponse SolveTia.MWStaging.TXRetail31Soap.IssuePreAuthVoid(SolveTia.MWStaging.IssuePreAuthVoidRequest request)
        {
            return base.Channel.IssuePreAuthVoid(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssuePreAuthVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssuePreAuthVoidRequest inValue = new SolveTia.MWStaging.IssuePreAuthVoidRequest();
            inValue.Body = new SolveTia.MWStaging.IssuePreAuthVoidRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOriginalAmount = strOriginalAmount;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            SolveTia.MWStaging.IssuePreAuthVoidResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssuePreAuthVoid(inValue);
            return retVal.Body.IssuePreAuthVoidResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueRefundByReferenceResponse SolveTia.MWStaging.TXRetail31Soap.IssueRefundByReference(SolveTia.MWStaging.IssueRefundByReferenceRequest request)
        {
            return base.Channel.IssueRefundByReference(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueRefundByReference(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssueRefundByReferenceRequest inValue = new SolveTia.MWStaging.IssueRefundByReferenceRequest();
            inValue.Body = new SolveTia.MWStaging.IssueRefundByReferenceRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOverrideAmount = strOverrideAmount;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            SolveTia.MWStaging.IssueRefundByReferenceResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueRefundByReference(inValue);
            return retVal.Body.IssueRefundByReferenceResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueRepeatSaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueRepeatSale(SolveTia.MWStaging.IssueRepeatSaleRequest request)
        {
            return base.Channel.IssueRepeatSale(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueRepeatSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssueRepeatSaleRequest inValue = new SolveTia.MWStaging.IssueRepeatSaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueRepeatSaleRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strOverrideAmount = strOverrideAmount;
            inValue.Body.strCardHolder = strCardHolder;
            inValue.Body.strExpDate = strExpDate;
            inValue.Body.strAVSStreetAddress = strAVSStreetAddress;
            inValue.Body.strAVSZipCode = strAVSZipCode;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            SolveTia.MWStaging.IssueRepeatSaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueRepeatSale(inValue);
            return retVal.Body.IssueRepeatSaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueSwipedEBTBalanceCheckResponse SolveTia.MWStaging.TXRetail31Soap.IssueSwipedEBTBalanceCheck(SolveTia.MWStaging.IssueSwipedEBTBalanceCheckRequest request)
        {
            return base.Channel.IssueSwipedEBTBalanceCheck(request);
        }

        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType)
        {
            SolveTia.MWStaging.IssueSwipedEBTBalanceCheckRequest inValue = new SolveTia.MWStaging.IssueSwipedEBTBalanceCheckRequest();
            inValue.Body = new SolveTia.MWStaging.IssueSwipedEBTBalanceCheckRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOrderNumber = strOrderNumber;
            inValue.Body.strTrackData = strTrackData;
            inValue.Body.strPINBlock = strPINBlock;
            inValue.Body.strKeySerialNumber = strKeySerialNumber;
            inValue.Body.strBasisType = strBasisType;
            SolveTia.MWStaging.IssueSwipedEBTBalanceCheckResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueSwipedEBTBalanceCheck(inValue);
            return retVal.Body.IssueSwipedEBTBalanceCheckResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueSwipedEBTCashBenefitSale(SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleRequest request)
        {
            return base.Channel.IssueSwipedEBTCashBenefitSale(request);
        }

        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates)
        {
            SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleRequest inValue = new SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleRequestBody();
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
            inValue.Body.strCashbackInfo = strCashbackInfo;
            inValue.Body.strAllowDuplicates = strAllowDuplicates;
            SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueSwipedEBTCashBenefitSale(inValue);
            return retVal.Body.IssueSwipedEBTCashBenefitSaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundResponse SolveTia.MWStaging.TXRetail31Soap.IssueSwipedEBTFoodStampRefund(SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundRequest request)
        {
            return base.Channel.IssueSwipedEBTFoodStampRefund(request);
        }

        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail)
        {
            SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundRequest inValue = new SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundRequest();
            inValue.Body = new SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundRequestBody();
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
            SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueSwipedEBTFoodStampRefund(inValue);
            return retVal.Body.IssueSwipedEBTFoodStampRefundResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueSwipedEBTFoodStampSale(SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleRequest request)
        {
            return base.Channel.IssueSwipedEBTFoodStampSale(request);
        }

        public SolveTia.MWStaging.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates)
        {
            SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleRequest inValue = new SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleRequestBody();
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
            SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueSwipedEBTFoodStampSale(inValue);
            return retVal.Body.IssueSwipedEBTFoodStampSaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueSwipedLevel2SaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueSwipedLevel2Sale(SolveTia.MWStaging.IssueSwipedLevel2SaleRequest request)
        {
            return base.Channel.IssueSwipedLevel2Sale(request);
        }

        public SolveTia.MWStaging.RetailLevel2TransactionStatusInfo2 IssueSwipedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueSwipedLevel2SaleRequest inValue = new SolveTia.MWStaging.IssueSwipedLevel2SaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueSwipedLevel2SaleRequestBody();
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
            SolveTia.MWStaging.IssueSwipedLevel2SaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueSwipedLevel2Sale(inValue);
            return retVal.Body.IssueSwipedLevel2SaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueSwipedPreAuthResponse SolveTia.MWStaging.TXRetail31Soap.IssueSwipedPreAuth(SolveTia.MWStaging.IssueSwipedPreAuthRequest request)
        {
            return base.Channel.IssueSwipedPreAuth(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueSwipedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueSwipedPreAuthRequest inValue = new SolveTia.MWStaging.IssueSwipedPreAuthRequest();
            inValue.Body = new SolveTia.MWStaging.IssueSwipedPreAuthRequestBody();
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
            SolveTia.MWStaging.IssueSwipedPreAuthResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueSwipedPreAuth(inValue);
            return retVal.Body.IssueSwipedPreAuthResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueSwipedSaleResponse SolveTia.MWStaging.TXRetail31Soap.IssueSwipedSale(SolveTia.MWStaging.IssueSwipedSaleRequest request)
        {
            return base.Channel.IssueSwipedSale(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueSwipedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode)
        {
            SolveTia.MWStaging.IssueSwipedSaleRequest inValue = new SolveTia.MWStaging.IssueSwipedSaleRequest();
            inValue.Body = new SolveTia.MWStaging.IssueSwipedSaleRequestBody();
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
            SolveTia.MWStaging.IssueSwipedSaleResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueSwipedSale(inValue);
            return retVal.Body.IssueSwipedSaleResult;
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWStaging.IssueVoidResponse SolveTia.MWStaging.TXRetail31Soap.IssueVoid(SolveTia.MWStaging.IssueVoidRequest request)
        {
            return base.Channel.IssueVoid(request);
        }

        public SolveTia.MWStaging.RetailTransactionStatusInfo2 IssueVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId)
        {
            SolveTia.MWStaging.IssueVoidRequest inValue = new SolveTia.MWStaging.IssueVoidRequest();
            inValue.Body = new SolveTia.MWStaging.IssueVoidRequestBody();
            inValue.Body.strName = strName;
            inValue.Body.strSiteId = strSiteId;
            inValue.Body.strKey = strKey;
            inValue.Body.strOriginalReferenceID = strOriginalReferenceID;
            inValue.Body.strRegisterNum = strRegisterNum;
            inValue.Body.strTransactionId = strTransactionId;
            SolveTia.MWStaging.IssueVoidResponse retVal = ((SolveTia.MWStaging.TXRetail31Soap)(this)).IssueVoid(inValue);
            return retVal.Body.IssueVoidResult;
        }
    }
}
