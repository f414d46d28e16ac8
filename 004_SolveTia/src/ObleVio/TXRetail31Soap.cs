#pragma warning disable 1591

namespace SolveTia.ObleVio {
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", ConfigurationName="SolveTia.ObleVio.TXRetail31Soap")]
    public interface TXRetail31Soap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/ApplyTip", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 ApplyTip(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/ApplyTip", ReplyAction="*")]
        System.IAsyncResult BeginApplyTip(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strTipAmount, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndApplyTip(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueBatch", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailBatchStatusInfo2 IssueBatch(string strName, string strSiteId, string strKey);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueBatch", ReplyAction="*")]
        System.IAsyncResult BeginIssueBatch(string strName, string strSiteId, string strKey, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailBatchStatusInfo2 EndIssueBatch(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueDebitSale", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueDebitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueDebitSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueDebitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueDebitSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedDeb" +
            "itSaleMagensa10", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedDeb" +
            "itSaleMagensa10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedDeb" +
            "itSaleMagensa20", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedDeb" +
            "itSaleMagensa20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedDeb" +
            "itSaleMagTek10", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedDeb" +
            "itSaleMagTek10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedDeb" +
            "itSaleMagTek20", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedDeb" +
            "itSaleMagTek20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strPINBlock, string strKeySerialNumber, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, string strRegisterNum, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleIdTech", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleIdTech", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleMagensa10", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleMagensa10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleMagensa20", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleMagensa20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleMagTek10", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleMagTek10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleMagTek20", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedLevel" +
            "2SaleMagTek20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthIdTech", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthIdTech", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthIdTech(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthMagensa10", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthMagensa10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthMagensa20", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthMagensa20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthMagTek10", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthMagTek10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthMagTek20", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedPreA" +
            "uthMagTek20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleI" +
            "dTech", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleI" +
            "dTech", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleIdTech(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack, string strDeviceSN, string strKSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedSaleIdTech(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleM" +
            "agensa10", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleM" +
            "agensa10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleMagensa10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagensa10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleM" +
            "agensa20", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleM" +
            "agensa20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleMagensa20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagensa20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleM" +
            "agTek10", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleM" +
            "agTek10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleMagTek10(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strEncTrack1, string strEncTrack2, string strEncTrack3, string strKSN, string strMPData, string strMPStatus, string strCardHolder, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagTek10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleM" +
            "agTek20", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedSaleM" +
            "agTek20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleMagTek20(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strMaskTrack1, string strMaskTrack2, string strMaskTrack3, string strDeviceSN, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueEncryptedSaleMagTek20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTBala" +
            "nceCheck", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailEBTStatusInfo1 IssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTBala" +
            "nceCheck", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strBasisType, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueKeyedEBTBalanceCheck(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTCash" +
            "BenefitSale", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailEBTStatusInfo1 IssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTCash" +
            "BenefitSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTFood" +
            "StampRefund", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTFood" +
            "StampRefund", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTFood" +
            "StampSale", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailEBTStatusInfo1 IssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTFood" +
            "StampSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strPINBlock, string strKeySerialNumber, string strCardHolder, string strSurchargeDetail, string strAllowDuplicates, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueKeyedEBTFoodStampSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedForce", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedForce", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedForce(string strName, string strSiteId, string strKey, string strOrderNumber, string strAuthCode, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueKeyedForce(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedLevel2Sa" +
            "le", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedLevel2Sa" +
            "le", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueKeyedLevel2Sale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedPreAuth" +
            "", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedPreAuth" +
            "", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueKeyedPreAuth(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedSale" +
            "", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedSale" +
            "", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strPAN, string strExpDate, string strCardHolder, string strAVSStreetAddress, string strAVSZipCode, string strCVCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueKeyedSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssuePostAuth", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssuePostAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssuePostAuth", ReplyAction="*")]
        System.IAsyncResult BeginIssuePostAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssuePostAuth(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssuePreAuthVoid", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssuePreAuthVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssuePreAuthVoid", ReplyAction="*")]
        System.IAsyncResult BeginIssuePreAuthVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strOriginalAmount, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssuePreAuthVoid(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueRefundByRefere" +
            "nce", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueRefundByReference(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueRefundByRefere" +
            "nce", ReplyAction="*")]
        System.IAsyncResult BeginIssueRefundByReference(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueRefundByReference(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueRepeatSale", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueRepeatSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueRepeatSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueRepeatSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strOriginalReferenceID, string strOverrideAmount, string strCardHolder, string strExpDate, string strAVSStreetAddress, string strAVSZipCode, string strAllowDuplicates, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueRepeatSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTBal" +
            "anceCheck", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailEBTStatusInfo1 IssueSwipedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTBal" +
            "anceCheck", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedEBTBalanceCheck(string strName, string strSiteId, string strKey, string strOrderNumber, string strTrackData, string strPINBlock, string strKeySerialNumber, string strBasisType, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueSwipedEBTBalanceCheck(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTCas" +
            "hBenefitSale", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailEBTStatusInfo1 IssueSwipedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTCas" +
            "hBenefitSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedEBTCashBenefitSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strCashbackInfo, string strAllowDuplicates, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueSwipedEBTCashBenefitSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTFoo" +
            "dStampRefund", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTFoo" +
            "dStampRefund", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedEBTFoodStampRefund(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueSwipedEBTFoodStampRefund(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTFoo" +
            "dStampSale", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailEBTStatusInfo1 IssueSwipedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTFoo" +
            "dStampSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedEBTFoodStampSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strPINBlock, string strKeySerialNumber, string strOverrideCardHolder, string strSurchargeDetail, string strAllowDuplicates, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailEBTStatusInfo1 EndIssueSwipedEBTFoodStampSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedLevel" +
            "2Sale", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 IssueSwipedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedLevel" +
            "2Sale", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedLevel2Sale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strCustomerCode, string strPurchaseOrderNumber, string strTaxAmount, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailLevel2TransactionStatusInfo2 EndIssueSwipedLevel2Sale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedPreAut" +
            "h", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueSwipedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedPreAut" +
            "h", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedPreAuth(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueSwipedPreAuth(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedSale" +
            "", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueSwipedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedSale" +
            "", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedSale(string strName, string strSiteId, string strKey, string strOrderNumber, string strAmount, string strTrackData, string strAllowDuplicates, string strRegisterNum, string strTransactionId, string strEntryMode, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueSwipedSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueVoid", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        [System.ServiceModel.ServiceKnownType(typeof(ITransactionResponse))]
        SolveTia.ObleVio.RetailTransactionStatusInfo2 IssueVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueVoid", ReplyAction="*")]
        System.IAsyncResult BeginIssueVoid(string strName, string strSiteId, string strKey, string strOriginalReferenceID, string strRegisterNum, string strTransactionId, System.AsyncCallback callback, object asyncState);
        
        SolveTia.ObleVio.RetailTransactionStatusInfo2 EndIssueVoid(System.IAsyncResult result);
    }
}

#pragma warning restore 1591
