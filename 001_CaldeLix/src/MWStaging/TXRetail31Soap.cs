namespace CaldeLix.MWStaging {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", ConfigurationName="MWStaging.TXRetail31Soap")]
    public interface TXRetail31Soap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/ApplyTip", ReplyAction="*")]
        ApplyTipResponse ApplyTip(ApplyTipRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/ApplyTip", ReplyAction="*")]
        System.IAsyncResult BeginApplyTip(ApplyTipRequest request, System.AsyncCallback callback, object asyncState);
        
        ApplyTipResponse EndApplyTip(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueBatch", ReplyAction="*")]
        IssueBatchResponse IssueBatch(IssueBatchRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueBatch", ReplyAction="*")]
        System.IAsyncResult BeginIssueBatch(IssueBatchRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueBatchResponse EndIssueBatch(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueDebitSale", ReplyAction="*")]
        IssueDebitSaleResponse IssueDebitSale(IssueDebitSaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueDebitSale" +
            "", ReplyAction="*")]
        System.IAsyncResult BeginIssueDebitSale(IssueDebitSaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueDebitSaleResponse EndIssueDebitSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedD" +
            "ebitSaleMagensa10", ReplyAction="*")]
        IssueEncryptedDebitSaleMagensa10Response IssueEncryptedDebitSaleMagensa10(IssueEncryptedDebitSaleMagensa10Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedDebitSaleMagensa10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa10(IssueEncryptedDebitSaleMagensa10Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedDebitSaleMagensa10Response EndIssueEncryptedDebitSaleMagensa10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedD" +
            "ebitSaleMagensa20", ReplyAction="*")]
        IssueEncryptedDebitSaleMagensa20Response IssueEncryptedDebitSaleMagensa20(IssueEncryptedDebitSaleMagensa20Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedDebitSaleMagensa20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedDebitSaleMagensa20(IssueEncryptedDebitSaleMagensa20Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedDebitSaleMagensa20Response EndIssueEncryptedDebitSaleMagensa20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedD" +
            "ebitSaleMagTek10", ReplyAction="*")]
        IssueEncryptedDebitSaleMagTek10Response IssueEncryptedDebitSaleMagTek10(IssueEncryptedDebitSaleMagTek10Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedDebitSaleMagTek10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek10(IssueEncryptedDebitSaleMagTek10Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedDebitSaleMagTek10Response EndIssueEncryptedDebitSaleMagTek10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedD" +
            "ebitSaleMagTek20", ReplyAction="*")]
        IssueEncryptedDebitSaleMagTek20Response IssueEncryptedDebitSaleMagTek20(IssueEncryptedDebitSaleMagTek20Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedDebitSaleMagTek20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedDebitSaleMagTek20(IssueEncryptedDebitSaleMagTek20Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedDebitSaleMagTek20Response EndIssueEncryptedDebitSaleMagTek20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedL" +
            "evel2SaleIdTech", ReplyAction="*")]
        IssueEncryptedLevel2SaleIdTechResponse IssueEncryptedLevel2SaleIdTech(IssueEncryptedLevel2SaleIdTechRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedLevel2SaleIdTech", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleIdTech(IssueEncryptedLevel2SaleIdTechRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedLevel2SaleIdTechResponse EndIssueEncryptedLevel2SaleIdTech(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedL" +
            "evel2SaleMagensa10", ReplyAction="*")]
        IssueEncryptedLevel2SaleMagensa10Response IssueEncryptedLevel2SaleMagensa10(IssueEncryptedLevel2SaleMagensa10Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedLevel2SaleMagensa10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa10(IssueEncryptedLevel2SaleMagensa10Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedLevel2SaleMagensa10Response EndIssueEncryptedLevel2SaleMagensa10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedL" +
            "evel2SaleMagensa20", ReplyAction="*")]
        IssueEncryptedLevel2SaleMagensa20Response IssueEncryptedLevel2SaleMagensa20(IssueEncryptedLevel2SaleMagensa20Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedLevel2SaleMagensa20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleMagensa20(IssueEncryptedLevel2SaleMagensa20Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedLevel2SaleMagensa20Response EndIssueEncryptedLevel2SaleMagensa20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedL" +
            "evel2SaleMagTek10", ReplyAction="*")]
        IssueEncryptedLevel2SaleMagTek10Response IssueEncryptedLevel2SaleMagTek10(IssueEncryptedLevel2SaleMagTek10Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedLevel2SaleMagTek10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek10(IssueEncryptedLevel2SaleMagTek10Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedLevel2SaleMagTek10Response EndIssueEncryptedLevel2SaleMagTek10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedL" +
            "evel2SaleMagTek20", ReplyAction="*")]
        IssueEncryptedLevel2SaleMagTek20Response IssueEncryptedLevel2SaleMagTek20(IssueEncryptedLevel2SaleMagTek20Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedLevel2SaleMagTek20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedLevel2SaleMagTek20(IssueEncryptedLevel2SaleMagTek20Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedLevel2SaleMagTek20Response EndIssueEncryptedLevel2SaleMagTek20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedP" +
            "reAuthIdTech", ReplyAction="*")]
        IssueEncryptedPreAuthIdTechResponse IssueEncryptedPreAuthIdTech(IssueEncryptedPreAuthIdTechRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedPreAuthIdTech", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthIdTech(IssueEncryptedPreAuthIdTechRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedPreAuthIdTechResponse EndIssueEncryptedPreAuthIdTech(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedP" +
            "reAuthMagensa10", ReplyAction="*")]
        IssueEncryptedPreAuthMagensa10Response IssueEncryptedPreAuthMagensa10(IssueEncryptedPreAuthMagensa10Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedPreAuthMagensa10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthMagensa10(IssueEncryptedPreAuthMagensa10Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedPreAuthMagensa10Response EndIssueEncryptedPreAuthMagensa10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedP" +
            "reAuthMagensa20", ReplyAction="*")]
        IssueEncryptedPreAuthMagensa20Response IssueEncryptedPreAuthMagensa20(IssueEncryptedPreAuthMagensa20Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedPreAuthMagensa20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthMagensa20(IssueEncryptedPreAuthMagensa20Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedPreAuthMagensa20Response EndIssueEncryptedPreAuthMagensa20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedP" +
            "reAuthMagTek10", ReplyAction="*")]
        IssueEncryptedPreAuthMagTek10Response IssueEncryptedPreAuthMagTek10(IssueEncryptedPreAuthMagTek10Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedPreAuthMagTek10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthMagTek10(IssueEncryptedPreAuthMagTek10Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedPreAuthMagTek10Response EndIssueEncryptedPreAuthMagTek10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedP" +
            "reAuthMagTek20", ReplyAction="*")]
        IssueEncryptedPreAuthMagTek20Response IssueEncryptedPreAuthMagTek20(IssueEncryptedPreAuthMagTek20Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedPreAuthMagTek20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedPreAuthMagTek20(IssueEncryptedPreAuthMagTek20Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedPreAuthMagTek20Response EndIssueEncryptedPreAuthMagTek20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedS" +
            "aleIdTech", ReplyAction="*")]
        IssueEncryptedSaleIdTechResponse IssueEncryptedSaleIdTech(IssueEncryptedSaleIdTechRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedSaleIdTech", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleIdTech(IssueEncryptedSaleIdTechRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedSaleIdTechResponse EndIssueEncryptedSaleIdTech(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedS" +
            "aleMagensa10", ReplyAction="*")]
        IssueEncryptedSaleMagensa10Response IssueEncryptedSaleMagensa10(IssueEncryptedSaleMagensa10Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedSaleMagensa10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleMagensa10(IssueEncryptedSaleMagensa10Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedSaleMagensa10Response EndIssueEncryptedSaleMagensa10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedS" +
            "aleMagensa20", ReplyAction="*")]
        IssueEncryptedSaleMagensa20Response IssueEncryptedSaleMagensa20(IssueEncryptedSaleMagensa20Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedSaleMagensa20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleMagensa20(IssueEncryptedSaleMagensa20Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedSaleMagensa20Response EndIssueEncryptedSaleMagensa20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedS" +
            "aleMagTek10", ReplyAction="*")]
        IssueEncryptedSaleMagTek10Response IssueEncryptedSaleMagTek10(IssueEncryptedSaleMagTek10Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedSaleMagTek10", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleMagTek10(IssueEncryptedSaleMagTek10Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedSaleMagTek10Response EndIssueEncryptedSaleMagTek10(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncryptedS" +
            "aleMagTek20", ReplyAction="*")]
        IssueEncryptedSaleMagTek20Response IssueEncryptedSaleMagTek20(IssueEncryptedSaleMagTek20Request request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueEncryptedSaleMagTek20", ReplyAction="*")]
        System.IAsyncResult BeginIssueEncryptedSaleMagTek20(IssueEncryptedSaleMagTek20Request request, System.AsyncCallback callback, object asyncState);
        
        IssueEncryptedSaleMagTek20Response EndIssueEncryptedSaleMagTek20(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTBa" +
            "lanceCheck", ReplyAction="*")]
        IssueKeyedEBTBalanceCheckResponse IssueKeyedEBTBalanceCheck(IssueKeyedEBTBalanceCheckRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueKeyedEBTBalanceCheck", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedEBTBalanceCheck(IssueKeyedEBTBalanceCheckRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueKeyedEBTBalanceCheckResponse EndIssueKeyedEBTBalanceCheck(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTCa" +
            "shBenefitSale", ReplyAction="*")]
        IssueKeyedEBTCashBenefitSaleResponse IssueKeyedEBTCashBenefitSale(IssueKeyedEBTCashBenefitSaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueKeyedEBTCashBenefitSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedEBTCashBenefitSale(IssueKeyedEBTCashBenefitSaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueKeyedEBTCashBenefitSaleResponse EndIssueKeyedEBTCashBenefitSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTFo" +
            "odStampRefund", ReplyAction="*")]
        IssueKeyedEBTFoodStampRefundResponse IssueKeyedEBTFoodStampRefund(IssueKeyedEBTFoodStampRefundRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueKeyedEBTFoodStampRefund", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedEBTFoodStampRefund(IssueKeyedEBTFoodStampRefundRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueKeyedEBTFoodStampRefundResponse EndIssueKeyedEBTFoodStampRefund(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTFo" +
            "odStampSale", ReplyAction="*")]
        IssueKeyedEBTFoodStampSaleResponse IssueKeyedEBTFoodStampSale(IssueKeyedEBTFoodStampSaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueKeyedEBTFoodStampSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedEBTFoodStampSale(IssueKeyedEBTFoodStampSaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueKeyedEBTFoodStampSaleResponse EndIssueKeyedEBTFoodStampSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedForce" +
            "", ReplyAction="*")]
        IssueKeyedForceResponse IssueKeyedForce(IssueKeyedForceRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueKeyedForce", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedForce(IssueKeyedForceRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueKeyedForceResponse EndIssueKeyedForce(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedLeve" +
            "l2Sale", ReplyAction="*")]
        IssueKeyedLevel2SaleResponse IssueKeyedLevel2Sale(IssueKeyedLevel2SaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueKeyedLevel2Sale", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedLevel2Sale(IssueKeyedLevel2SaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueKeyedLevel2SaleResponse EndIssueKeyedLevel2Sale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedPreA" +
            "uth", ReplyAction="*")]
        IssueKeyedPreAuthResponse IssueKeyedPreAuth(IssueKeyedPreAuthRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueKeyedPreAuth", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedPreAuth(IssueKeyedPreAuthRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueKeyedPreAuthResponse EndIssueKeyedPreAuth(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedSale" +
            "", ReplyAction="*")]
        IssueKeyedSaleResponse IssueKeyedSale(IssueKeyedSaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueKeyedSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueKeyedSale(IssueKeyedSaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueKeyedSaleResponse EndIssueKeyedSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssuePostAuth" +
            "", ReplyAction="*")]
        IssuePostAuthResponse IssuePostAuth(IssuePostAuthRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssuePostAuth", ReplyAction="*")]
        System.IAsyncResult BeginIssuePostAuth(IssuePostAuthRequest request, System.AsyncCallback callback, object asyncState);
        
        IssuePostAuthResponse EndIssuePostAuth(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssuePreAuthVoi" +
            "d", ReplyAction="*")]
        IssuePreAuthVoidResponse IssuePreAuthVoid(IssuePreAuthVoidRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssuePreAuthVoid", ReplyAction="*")]
        System.IAsyncResult BeginIssuePreAuthVoid(IssuePreAuthVoidRequest request, System.AsyncCallback callback, object asyncState);
        
        IssuePreAuthVoidResponse EndIssuePreAuthVoid(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueRefundByR" +
            "eference", ReplyAction="*")]
        IssueRefundByReferenceResponse IssueRefundByReference(IssueRefundByReferenceRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueRefundByReference", ReplyAction="*")]
        System.IAsyncResult BeginIssueRefundByReference(IssueRefundByReferenceRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueRefundByReferenceResponse EndIssueRefundByReference(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueRepeatSal" +
            "e", ReplyAction="*")]
        IssueRepeatSaleResponse IssueRepeatSale(IssueRepeatSaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueRepeatSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueRepeatSale(IssueRepeatSaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueRepeatSaleResponse EndIssueRepeatSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBT" +
            "BalanceCheck", ReplyAction="*")]
        IssueSwipedEBTBalanceCheckResponse IssueSwipedEBTBalanceCheck(IssueSwipedEBTBalanceCheckRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueSwipedEBTBalanceCheck", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedEBTBalanceCheck(IssueSwipedEBTBalanceCheckRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueSwipedEBTBalanceCheckResponse EndIssueSwipedEBTBalanceCheck(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBT" +
            "CashBenefitSale", ReplyAction="*")]
        IssueSwipedEBTCashBenefitSaleResponse IssueSwipedEBTCashBenefitSale(IssueSwipedEBTCashBenefitSaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueSwipedEBTCashBenefitSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedEBTCashBenefitSale(IssueSwipedEBTCashBenefitSaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueSwipedEBTCashBenefitSaleResponse EndIssueSwipedEBTCashBenefitSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBT" +
            "FoodStampRefund", ReplyAction="*")]
        IssueSwipedEBTFoodStampRefundResponse IssueSwipedEBTFoodStampRefund(IssueSwipedEBTFoodStampRefundRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueSwipedEBTFoodStampRefund", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedEBTFoodStampRefund(IssueSwipedEBTFoodStampRefundRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueSwipedEBTFoodStampRefundResponse EndIssueSwipedEBTFoodStampRefund(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBT" +
            "FoodStampSale", ReplyAction="*")]
        IssueSwipedEBTFoodStampSaleResponse IssueSwipedEBTFoodStampSale(IssueSwipedEBTFoodStampSaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueSwipedEBTFoodStampSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedEBTFoodStampSale(IssueSwipedEBTFoodStampSaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueSwipedEBTFoodStampSaleResponse EndIssueSwipedEBTFoodStampSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedLev" +
            "el2Sale", ReplyAction="*")]
        IssueSwipedLevel2SaleResponse IssueSwipedLevel2Sale(IssueSwipedLevel2SaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueSwipedLevel2Sale", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedLevel2Sale(IssueSwipedLevel2SaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueSwipedLevel2SaleResponse EndIssueSwipedLevel2Sale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedPre" +
            "Auth", ReplyAction="*")]
        IssueSwipedPreAuthResponse IssueSwipedPreAuth(IssueSwipedPreAuthRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueSwipedPreAuth", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedPreAuth(IssueSwipedPreAuthRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueSwipedPreAuthResponse EndIssueSwipedPreAuth(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedSal" +
            "e", ReplyAction="*")]
        IssueSwipedSaleResponse IssueSwipedSale(IssueSwipedSaleRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/I" +
            "ssueSwipedSale", ReplyAction="*")]
        System.IAsyncResult BeginIssueSwipedSale(IssueSwipedSaleRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueSwipedSaleResponse EndIssueSwipedSale(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueVoid", ReplyAction="*")]
        IssueVoidResponse IssueVoid(IssueVoidRequest request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueVoid", ReplyAction="*")]
        System.IAsyncResult BeginIssueVoid(IssueVoidRequest request, System.AsyncCallback callback, object asyncState);
        
        IssueVoidResponse EndIssueVoid(System.IAsyncResult result);
    }
}
