namespace SolveTia.MWStaging {
    using System;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail", ConfigurationName="SolveTia.MWStaging.TXRetail31Soap")]
    public interface TXRetail31Soap {

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/ApplyTip", ReplyAction="*")]
        SolveTia.MWStaging.ApplyTipResponse ApplyTip(SolveTia.MWStaging.ApplyTipRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueBatch", ReplyAction="*")]
        SolveTia.MWStaging.IssueBatchResponse IssueBatch(SolveTia.MWStaging.IssueBatchRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueDebitSal" +
            "e", ReplyAction="*")]
        SolveTia.MWStaging.IssueDebitSaleResponse IssueDebitSale(SolveTia.MWStaging.IssueDebitSaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "DebitSaleMagensa10", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10Response IssueEncryptedDebitSaleMagensa10(SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa10Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "DebitSaleMagensa20", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20Response IssueEncryptedDebitSaleMagensa20(SolveTia.MWStaging.IssueEncryptedDebitSaleMagensa20Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "DebitSaleMagTek10", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10Response IssueEncryptedDebitSaleMagTek10(SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek10Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "DebitSaleMagTek20", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20Response IssueEncryptedDebitSaleMagTek20(SolveTia.MWStaging.IssueEncryptedDebitSaleMagTek20Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "Level2SaleIdTech", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechResponse IssueEncryptedLevel2SaleIdTech(SolveTia.MWStaging.IssueEncryptedLevel2SaleIdTechRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "Level2SaleMagensa10", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10Response IssueEncryptedLevel2SaleMagensa10(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa10Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "Level2SaleMagensa20", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20Response IssueEncryptedLevel2SaleMagensa20(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagensa20Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "Level2SaleMagTek10", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10Response IssueEncryptedLevel2SaleMagTek10(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek10Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "Level2SaleMagTek20", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20Response IssueEncryptedLevel2SaleMagTek20(SolveTia.MWStaging.IssueEncryptedLevel2SaleMagTek20Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "PreAuthIdTech", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedPreAuthIdTechResponse IssueEncryptedPreAuthIdTech(SolveTia.MWStaging.IssueEncryptedPreAuthIdTechRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "PreAuthMagensa10", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10Response IssueEncryptedPreAuthMagensa10(SolveTia.MWStaging.IssueEncryptedPreAuthMagensa10Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "PreAuthMagensa20", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20Response IssueEncryptedPreAuthMagensa20(SolveTia.MWStaging.IssueEncryptedPreAuthMagensa20Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "PreAuthMagTek10", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10Response IssueEncryptedPreAuthMagTek10(SolveTia.MWStaging.IssueEncryptedPreAuthMagTek10Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "PreAuthMagTek20", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20Response IssueEncryptedPreAuthMagTek20(SolveTia.MWStaging.IssueEncryptedPreAuthMagTek20Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "SaleIdTech", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedSaleIdTechResponse IssueEncryptedSaleIdTech(SolveTia.MWStaging.IssueEncryptedSaleIdTechRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "SaleMagensa10", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedSaleMagensa10Response IssueEncryptedSaleMagensa10(SolveTia.MWStaging.IssueEncryptedSaleMagensa10Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "SaleMagensa20", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedSaleMagensa20Response IssueEncryptedSaleMagensa20(SolveTia.MWStaging.IssueEncryptedSaleMagensa20Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "SaleMagTek10", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedSaleMagTek10Response IssueEncryptedSaleMagTek10(SolveTia.MWStaging.IssueEncryptedSaleMagTek10Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueEncrypted" +
            "SaleMagTek20", ReplyAction="*")]
        SolveTia.MWStaging.IssueEncryptedSaleMagTek20Response IssueEncryptedSaleMagTek20(SolveTia.MWStaging.IssueEncryptedSaleMagTek20Request request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTBa" +
            "lanceCheck", ReplyAction="*")]
        SolveTia.MWStaging.IssueKeyedEBTBalanceCheckResponse IssueKeyedEBTBalanceCheck(SolveTia.MWStaging.IssueKeyedEBTBalanceCheckRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTCa" +
            "shBenefitSale", ReplyAction="*")]
        SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleResponse IssueKeyedEBTCashBenefitSale(SolveTia.MWStaging.IssueKeyedEBTCashBenefitSaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTFo" +
            "odStampRefund", ReplyAction="*")]
        SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundResponse IssueKeyedEBTFoodStampRefund(SolveTia.MWStaging.IssueKeyedEBTFoodStampRefundRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedEBTFo" +
            "odStampSale", ReplyAction="*")]
        SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleResponse IssueKeyedEBTFoodStampSale(SolveTia.MWStaging.IssueKeyedEBTFoodStampSaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedForc" +
            "e", ReplyAction="*")]
        SolveTia.MWStaging.IssueKeyedForceResponse IssueKeyedForce(SolveTia.MWStaging.IssueKeyedForceRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedLevel" +
            "2Sale", ReplyAction="*")]
        SolveTia.MWStaging.IssueKeyedLevel2SaleResponse IssueKeyedLevel2Sale(SolveTia.MWStaging.IssueKeyedLevel2SaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedPreAu" +
            "th", ReplyAction="*")]
        SolveTia.MWStaging.IssueKeyedPreAuthResponse IssueKeyedPreAuth(SolveTia.MWStaging.IssueKeyedPreAuthRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueKeyedSal" +
            "e", ReplyAction="*")]
        SolveTia.MWStaging.IssueKeyedSaleResponse IssueKeyedSale(SolveTia.MWStaging.IssueKeyedSaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssuePostAuth" +
            "", ReplyAction="*")]
        SolveTia.MWStaging.IssuePostAuthResponse IssuePostAuth(SolveTia.MWStaging.IssuePostAuthRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssuePreAuthVo" +
            "id", ReplyAction="*")]
        SolveTia.MWStaging.IssuePreAuthVoidResponse IssuePreAuthVoid(SolveTia.MWStaging.IssuePreAuthVoidRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueRefundByRe" +
            "ference", ReplyAction="*")]
        SolveTia.MWStaging.IssueRefundByReferenceResponse IssueRefundByReference(SolveTia.MWStaging.IssueRefundByReferenceRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueRepeatSal" +
            "e", ReplyAction="*")]
        SolveTia.MWStaging.IssueRepeatSaleResponse IssueRepeatSale(SolveTia.MWStaging.IssueRepeatSaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTB" +
            "alanceCheck", ReplyAction="*")]
        SolveTia.MWStaging.IssueSwipedEBTBalanceCheckResponse IssueSwipedEBTBalanceCheck(SolveTia.MWStaging.IssueSwipedEBTBalanceCheckRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTC" +
            "ashBenefitSale", ReplyAction="*")]
        SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleResponse IssueSwipedEBTCashBenefitSale(SolveTia.MWStaging.IssueSwipedEBTCashBenefitSaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTF" +
            "oodStampRefund", ReplyAction="*")]
        SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundResponse IssueSwipedEBTFoodStampRefund(SolveTia.MWStaging.IssueSwipedEBTFoodStampRefundRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedEBTF" +
            "oodStampSale", ReplyAction="*")]
        SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleResponse IssueSwipedEBTFoodStampSale(SolveTia.MWStaging.IssueSwipedEBTFoodStampSaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedLev" +
            "el2Sale", ReplyAction="*")]
        SolveTia.MWStaging.IssueSwipedLevel2SaleResponse IssueSwipedLevel2Sale(SolveTia.MWStaging.IssueSwipedLevel2SaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedPre" +
            "Auth", ReplyAction="*")]
        SolveTia.MWStaging.IssueSwipedPreAuthResponse IssueSwipedPreAuth(SolveTia.MWStaging.IssueSwipedPreAuthRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueSwipedSal" +
            "e", ReplyAction="*")]
        SolveTia.MWStaging.IssueSwipedSaleResponse IssueSwipedSale(SolveTia.MWStaging.IssueSwipedSaleRequest request);

        [System.ServiceModel.OperationContractAttribute(Action="http://merchantwarehouse.com/MerchantWARE/Client3_1/TransactionRetail/IssueVoid", ReplyAction="*")]
        SolveTia.MWStaging.IssueVoidResponse IssueVoid(SolveTia.MWStaging.IssueVoidRequest request);
    }
}
