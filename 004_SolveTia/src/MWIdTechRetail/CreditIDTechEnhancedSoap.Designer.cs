#pragma warning disable 1591

namespace SolveTia.MWIdTechRetail {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/", ConfigurationName="SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap")]
    public interface CreditIDTechEnhancedSoap {
        
        // CODEGEN: Generating message contract since the wrapper name (ApplyTipRequest) of message ApplyTipRequest does not match the default value (ApplyTip)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/ApplyTip", ReplyAction="*")]
        ApplyTipResponse ApplyTip(ApplyTipRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (CaptureSignatureTiffRequest) of message CaptureSignatureTiffRequest does not match the default value (CaptureSignatureTiff)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/CaptureSignatureTiff", ReplyAction="*")]
        CaptureSignatureTiffResponse CaptureSignatureTiff(CaptureSignatureTiffRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (CaptureSignatureVectorRequest) of message CaptureSignatureVectorRequest does not match the default value (CaptureSignatureVector)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/CaptureSignatureVe" +
            "ctor", ReplyAction="*")]
        CaptureSignatureVectorResponse CaptureSignatureVector(CaptureSignatureVectorRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (DebitSaleRequest) of message DebitSaleRequest does not match the default value (DebitSale)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/DebitSale", ReplyAction="*")]
        DebitSaleResponse DebitSale(DebitSaleRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (ForceSaleRequest) of message ForceSaleRequest does not match the default value (ForceSale)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/ForceSale", ReplyAction="*")]
        ForceSaleResponse ForceSale(ForceSaleRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (ForceSaleEncryptedRequest) of message ForceSaleEncryptedRequest does not match the default value (ForceSaleEncrypted)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/ForceSaleEncr" +
            "ypted", ReplyAction="*")]
        ForceSaleEncryptedResponse ForceSaleEncrypted(ForceSaleEncryptedRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (Level2SaleRequest) of message Level2SaleRequest does not match the default value (Level2Sale)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/Level2Sale", ReplyAction="*")]
        Level2SaleResponse Level2Sale(Level2SaleRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (Level2SaleKeyedRequest) of message Level2SaleKeyedRequest does not match the default value (Level2SaleKeyed)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/Level2SaleKeye" +
            "d", ReplyAction="*")]
        Level2SaleKeyedResponse Level2SaleKeyed(Level2SaleKeyedRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (Level2SaleKeyedEncryptedRequest) of message Level2SaleKeyedEncryptedRequest does not match the default value (Level2SaleKeyedEncrypted)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/Level2SaleKeye" +
            "dEncrypted", ReplyAction="*")]
        Level2SaleKeyedEncryptedResponse Level2SaleKeyedEncrypted(Level2SaleKeyedEncryptedRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (PostAuthorizationRequest) of message PostAuthorizationRequest does not match the default value (PostAuthorization)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/PostAuthorizat" +
            "ion", ReplyAction="*")]
        PostAuthorizationResponse PostAuthorization(PostAuthorizationRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (PreAuthorizationRequest) of message PreAuthorizationRequest does not match the default value (PreAuthorization)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/PreAuthorizati" +
            "on", ReplyAction="*")]
        PreAuthorizationResponse PreAuthorization(PreAuthorizationRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (PreAuthorizationKeyedRequest) of message PreAuthorizationKeyedRequest does not match the default value (PreAuthorizationKeyed)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/PreAuthorizati" +
            "onKeyed", ReplyAction="*")]
        PreAuthorizationKeyedResponse PreAuthorizationKeyed(PreAuthorizationKeyedRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (PreAuthorizationKeyedEncryptedRequest) of message PreAuthorizationKeyedEncryptedRequest does not match the default value (PreAuthorizationKeyedEncrypted)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/PreAuthorizati" +
            "onKeyedEncrypted", ReplyAction="*")]
        PreAuthorizationKeyedEncryptedResponse PreAuthorizationKeyedEncrypted(PreAuthorizationKeyedEncryptedRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (RefundRequest) of message RefundRequest does not match the default value (Refund)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/Refund", ReplyAction="*")]
        RefundResponse Refund(RefundRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (RepeatSaleRequest) of message RepeatSaleRequest does not match the default value (RepeatSale)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/RepeatSale", ReplyAction="*")]
        RepeatSaleResponse RepeatSale(RepeatSaleRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (SaleRequest) of message SaleRequest does not match the default value (Sale)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/Sale", ReplyAction="*")]
        SaleResponse Sale(SaleRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (SaleKeyedRequest) of message SaleKeyedRequest does not match the default value (SaleKeyed)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/SaleKeyed", ReplyAction="*")]
        SaleKeyedResponse SaleKeyed(SaleKeyedRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (SaleKeyedEncryptedRequest) of message SaleKeyedEncryptedRequest does not match the default value (SaleKeyedEncrypted)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/SaleKeyedEncryp" +
            "ted", ReplyAction="*")]
        SaleKeyedEncryptedResponse SaleKeyedEncrypted(SaleKeyedEncryptedRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (SettleBatchRequest) of message SettleBatchRequest does not match the default value (SettleBatch)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/SettleBatch", ReplyAction="*")]
        SettleBatchResponse SettleBatch(SettleBatchRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (VoidPreAuthorizationRequest) of message VoidPreAuthorizationRequest does not match the default value (VoidPreAuthorization)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/VoidPreAuthoriz" +
            "ation", ReplyAction="*")]
        VoidPreAuthorizationResponse VoidPreAuthorization(VoidPreAuthorizationRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (VoidRequest) of message VoidRequest does not match the default value (Void)
        [System.ServiceModel.OperationContractAttribute(Action="http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/Void", ReplyAction="*")]
        VoidResponse Void(VoidRequest request);
    }
}

#pragma warning restore 1591
