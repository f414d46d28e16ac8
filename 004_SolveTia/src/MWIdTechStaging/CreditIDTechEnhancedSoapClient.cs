namespace SolveTia.MWIdTechStaging {
    using System;


    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class CreditIDTechEnhancedSoapClient : System.ServiceModel.ClientBase<SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap>, SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap {
        
        public CreditIDTechEnhancedSoapClient() {
        }
        
        public CreditIDTechEnhancedSoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public CreditIDTechEnhancedSoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public CreditIDTechEnhancedSoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public CreditIDTechEnhancedSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.ApplyTipResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.ApplyTip(SolveTia.MWIdTechStaging.ApplyTipRequest request) {
            return base.Channel.ApplyTip(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 ApplyTip(string merchantName, string merchantSiteId, string merchantKey, string token, string tipAmount) {
            SolveTia.MWIdTechStaging.ApplyTipRequest inValue = new SolveTia.MWIdTechStaging.ApplyTipRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.ApplyTipRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.tipAmount = tipAmount;
            SolveTia.MWIdTechStaging.ApplyTipResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).ApplyTip(inValue);
            return retVal.Body.ApplyTipResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.CaptureSignatureTiffResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.CaptureSignatureTiff(SolveTia.MWIdTechStaging.CaptureSignatureTiffRequest request) {
            return base.Channel.CaptureSignatureTiff(request);
        }
        
        public SolveTia.MWIdTechStaging.SignatureResponse4 CaptureSignatureTiff(string merchantName, string merchantSiteId, string merchantKey, string token, string imageData) {
            SolveTia.MWIdTechStaging.CaptureSignatureTiffRequest inValue = new SolveTia.MWIdTechStaging.CaptureSignatureTiffRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.CaptureSignatureTiffRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.imageData = imageData;
            SolveTia.MWIdTechStaging.CaptureSignatureTiffResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).CaptureSignatureTiff(inValue);
            return retVal.Body.CaptureSignatureTiffResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.CaptureSignatureVectorResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.CaptureSignatureVector(SolveTia.MWIdTechStaging.CaptureSignatureVectorRequest request) {
            return base.Channel.CaptureSignatureVector(request);
        }
        
        public SolveTia.MWIdTechStaging.SignatureResponse4 CaptureSignatureVector(string merchantName, string merchantSiteId, string merchantKey, string token, string imageData) {
            SolveTia.MWIdTechStaging.CaptureSignatureVectorRequest inValue = new SolveTia.MWIdTechStaging.CaptureSignatureVectorRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.CaptureSignatureVectorRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.imageData = imageData;
            SolveTia.MWIdTechStaging.CaptureSignatureVectorResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).CaptureSignatureVector(inValue);
            return retVal.Body.CaptureSignatureVectorResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.DebitSaleResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.DebitSale(SolveTia.MWIdTechStaging.DebitSaleRequest request) {
            return base.Channel.DebitSale(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 DebitSale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string trackData, string pinBlock, string pinKsn, string surchargeAmount, string cashbackAmount, string forceDuplicate, string registerNumber) {
            SolveTia.MWIdTechStaging.DebitSaleRequest inValue = new SolveTia.MWIdTechStaging.DebitSaleRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.DebitSaleRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.trackData = trackData;
            inValue.Body.pinBlock = pinBlock;
            inValue.Body.pinKsn = pinKsn;
            inValue.Body.surchargeAmount = surchargeAmount;
            inValue.Body.cashbackAmount = cashbackAmount;
            inValue.Body.forceDuplicate = forceDuplicate;
            inValue.Body.registerNumber = registerNumber;
            SolveTia.MWIdTechStaging.DebitSaleResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).DebitSale(inValue);
            return retVal.Body.DebitSaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.ForceSaleResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.ForceSale(SolveTia.MWIdTechStaging.ForceSaleRequest request) {
            return base.Channel.ForceSale(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 ForceSale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string authorizationCode, string amount, string cardNumber, string expirationDate, string cardholder, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.ForceSaleRequest inValue = new SolveTia.MWIdTechStaging.ForceSaleRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.ForceSaleRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.authorizationCode = authorizationCode;
            inValue.Body.amount = amount;
            inValue.Body.cardNumber = cardNumber;
            inValue.Body.expirationDate = expirationDate;
            inValue.Body.cardholder = cardholder;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.ForceSaleResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).ForceSale(inValue);
            return retVal.Body.ForceSaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.ForceSaleEncryptedResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.ForceSaleEncrypted(SolveTia.MWIdTechStaging.ForceSaleEncryptedRequest request) {
            return base.Channel.ForceSaleEncrypted(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 ForceSaleEncrypted(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string authorizationCode, string amount, string encryptedTrack, string ksn, string cardholder, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.ForceSaleEncryptedRequest inValue = new SolveTia.MWIdTechStaging.ForceSaleEncryptedRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.ForceSaleEncryptedRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.authorizationCode = authorizationCode;
            inValue.Body.amount = amount;
            inValue.Body.encryptedTrack = encryptedTrack;
            inValue.Body.ksn = ksn;
            inValue.Body.cardholder = cardholder;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.ForceSaleEncryptedResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).ForceSaleEncrypted(inValue);
            return retVal.Body.ForceSaleEncryptedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.Level2SaleResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.Level2Sale(SolveTia.MWIdTechStaging.Level2SaleRequest request) {
            return base.Channel.Level2Sale(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditLevel2Response4 Level2Sale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack1, string encryptedTrack2, string encryptedTrack3, string ksn, string customerCode, string poNumber, string taxAmount, string forceDuplicate, string registerNumber, string merchantTransactionId, string entryMode) {
            SolveTia.MWIdTechStaging.Level2SaleRequest inValue = new SolveTia.MWIdTechStaging.Level2SaleRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.Level2SaleRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.encryptedTrack1 = encryptedTrack1;
            inValue.Body.encryptedTrack2 = encryptedTrack2;
            inValue.Body.encryptedTrack3 = encryptedTrack3;
            inValue.Body.ksn = ksn;
            inValue.Body.customerCode = customerCode;
            inValue.Body.poNumber = poNumber;
            inValue.Body.taxAmount = taxAmount;
            inValue.Body.forceDuplicate = forceDuplicate;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            inValue.Body.entryMode = entryMode;
            SolveTia.MWIdTechStaging.Level2SaleResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).Level2Sale(inValue);
            return retVal.Body.Level2SaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.Level2SaleKeyedResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.Level2SaleKeyed(SolveTia.MWIdTechStaging.Level2SaleKeyedRequest request) {
            return base.Channel.Level2SaleKeyed(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditLevel2Response4 Level2SaleKeyed(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string cardNumber, string expirationDate, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string customerCode, string poNumber, string taxAmount, string forceDuplicate, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.Level2SaleKeyedRequest inValue = new SolveTia.MWIdTechStaging.Level2SaleKeyedRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.Level2SaleKeyedRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.cardNumber = cardNumber;
            inValue.Body.expirationDate = expirationDate;
            inValue.Body.cardholder = cardholder;
            inValue.Body.avsStreetAddress = avsStreetAddress;
            inValue.Body.avsStreetZipCode = avsStreetZipCode;
            inValue.Body.cardSecurityCode = cardSecurityCode;
            inValue.Body.customerCode = customerCode;
            inValue.Body.poNumber = poNumber;
            inValue.Body.taxAmount = taxAmount;
            inValue.Body.forceDuplicate = forceDuplicate;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.Level2SaleKeyedResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).Level2SaleKeyed(inValue);
            return retVal.Body.Level2SaleKeyedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.Level2SaleKeyedEncryptedResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.Level2SaleKeyedEncrypted(SolveTia.MWIdTechStaging.Level2SaleKeyedEncryptedRequest request) {
            return base.Channel.Level2SaleKeyedEncrypted(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditLevel2Response4 Level2SaleKeyedEncrypted(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack, string ksn, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string customerCode, string poNumber, string taxAmount, string forceDuplicate, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.Level2SaleKeyedEncryptedRequest inValue = new SolveTia.MWIdTechStaging.Level2SaleKeyedEncryptedRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.Level2SaleKeyedEncryptedRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.encryptedTrack = encryptedTrack;
            inValue.Body.ksn = ksn;
            inValue.Body.cardholder = cardholder;
            inValue.Body.avsStreetAddress = avsStreetAddress;
            inValue.Body.avsStreetZipCode = avsStreetZipCode;
            inValue.Body.cardSecurityCode = cardSecurityCode;
            inValue.Body.customerCode = customerCode;
            inValue.Body.poNumber = poNumber;
            inValue.Body.taxAmount = taxAmount;
            inValue.Body.forceDuplicate = forceDuplicate;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.Level2SaleKeyedEncryptedResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).Level2SaleKeyedEncrypted(inValue);
            return retVal.Body.Level2SaleKeyedEncryptedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.PostAuthorizationResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.PostAuthorization(SolveTia.MWIdTechStaging.PostAuthorizationRequest request) {
            return base.Channel.PostAuthorization(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 PostAuthorization(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string token, string amount, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.PostAuthorizationRequest inValue = new SolveTia.MWIdTechStaging.PostAuthorizationRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.PostAuthorizationRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.token = token;
            inValue.Body.amount = amount;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.PostAuthorizationResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).PostAuthorization(inValue);
            return retVal.Body.PostAuthorizationResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.PreAuthorizationResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.PreAuthorization(SolveTia.MWIdTechStaging.PreAuthorizationRequest request) {
            return base.Channel.PreAuthorization(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 PreAuthorization(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack1, string encryptedTrack2, string encryptedTrack3, string ksn, string registerNumber, string merchantTransactionId, string entryMode) {
            SolveTia.MWIdTechStaging.PreAuthorizationRequest inValue = new SolveTia.MWIdTechStaging.PreAuthorizationRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.PreAuthorizationRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.encryptedTrack1 = encryptedTrack1;
            inValue.Body.encryptedTrack2 = encryptedTrack2;
            inValue.Body.encryptedTrack3 = encryptedTrack3;
            inValue.Body.ksn = ksn;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            inValue.Body.entryMode = entryMode;
            SolveTia.MWIdTechStaging.PreAuthorizationResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).PreAuthorization(inValue);
            return retVal.Body.PreAuthorizationResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.PreAuthorizationKeyedResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.PreAuthorizationKeyed(SolveTia.MWIdTechStaging.PreAuthorizationKeyedRequest request) {
            return base.Channel.PreAuthorizationKeyed(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 PreAuthorizationKeyed(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string cardNumber, string expirationDate, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.PreAuthorizationKeyedRequest inValue = new SolveTia.MWIdTechStaging.PreAuthorizationKeyedRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.PreAuthorizationKeyedRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.cardNumber = cardNumber;
            inValue.Body.expirationDate = expirationDate;
            inValue.Body.cardholder = cardholder;
            inValue.Body.avsStreetAddress = avsStreetAddress;
            inValue.Body.avsStreetZipCode = avsStreetZipCode;
            inValue.Body.cardSecurityCode = cardSecurityCode;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.PreAuthorizationKeyedResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).PreAuthorizationKeyed(inValue);
            return retVal.Body.PreAuthorizationKeyedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.PreAuthorizationKeyedEncryptedResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.PreAuthorizationKeyedEncrypted(SolveTia.MWIdTechStaging.PreAuthorizationKeyedEncryptedRequest request) {
            return base.Channel.PreAuthorizationKeyedEncrypted(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 PreAuthorizationKeyedEncrypted(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack, string ksn, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.PreAuthorizationKeyedEncryptedRequest inValue = new SolveTia.MWIdTechStaging.PreAuthorizationKeyedEncryptedRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.PreAuthorizationKeyedEncryptedRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.encryptedTrack = encryptedTrack;
            inValue.Body.ksn = ksn;
            inValue.Body.cardholder = cardholder;
            inValue.Body.avsStreetAddress = avsStreetAddress;
            inValue.Body.avsStreetZipCode = avsStreetZipCode;
            inValue.Body.cardSecurityCode = cardSecurityCode;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.PreAuthorizationKeyedEncryptedResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).PreAuthorizationKeyedEncrypted(inValue);
            return retVal.Body.PreAuthorizationKeyedEncryptedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.RefundResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.Refund(SolveTia.MWIdTechStaging.RefundRequest request) {
            return base.Channel.Refund(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 Refund(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string token, string overrideAmount, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.RefundRequest inValue = new SolveTia.MWIdTechStaging.RefundRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.RefundRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.token = token;
            inValue.Body.overrideAmount = overrideAmount;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.RefundResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).Refund(inValue);
            return retVal.Body.RefundResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.RepeatSaleResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.RepeatSale(SolveTia.MWIdTechStaging.RepeatSaleRequest request) {
            return base.Channel.RepeatSale(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 RepeatSale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string token, string overrideAmount, string expirationDate, string avsStreetAddress, string avsStreetZipCode, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.RepeatSaleRequest inValue = new SolveTia.MWIdTechStaging.RepeatSaleRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.RepeatSaleRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.token = token;
            inValue.Body.overrideAmount = overrideAmount;
            inValue.Body.expirationDate = expirationDate;
            inValue.Body.avsStreetAddress = avsStreetAddress;
            inValue.Body.avsStreetZipCode = avsStreetZipCode;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.RepeatSaleResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).RepeatSale(inValue);
            return retVal.Body.RepeatSaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.SaleResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.Sale(SolveTia.MWIdTechStaging.SaleRequest request) {
            return base.Channel.Sale(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 Sale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack1, string encryptedTrack2, string encryptedTrack3, string ksn, string forceDuplicate, string registerNumber, string merchantTransactionId, string entryMode) {
            SolveTia.MWIdTechStaging.SaleRequest inValue = new SolveTia.MWIdTechStaging.SaleRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.SaleRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.encryptedTrack1 = encryptedTrack1;
            inValue.Body.encryptedTrack2 = encryptedTrack2;
            inValue.Body.encryptedTrack3 = encryptedTrack3;
            inValue.Body.ksn = ksn;
            inValue.Body.forceDuplicate = forceDuplicate;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            inValue.Body.entryMode = entryMode;
            SolveTia.MWIdTechStaging.SaleResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).Sale(inValue);
            return retVal.Body.SaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.SaleKeyedResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.SaleKeyed(SolveTia.MWIdTechStaging.SaleKeyedRequest request) {
            return base.Channel.SaleKeyed(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 SaleKeyed(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string cardNumber, string expirationDate, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string forceDuplicate, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.SaleKeyedRequest inValue = new SolveTia.MWIdTechStaging.SaleKeyedRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.SaleKeyedRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.cardNumber = cardNumber;
            inValue.Body.expirationDate = expirationDate;
            inValue.Body.cardholder = cardholder;
            inValue.Body.avsStreetAddress = avsStreetAddress;
            inValue.Body.avsStreetZipCode = avsStreetZipCode;
            inValue.Body.cardSecurityCode = cardSecurityCode;
            inValue.Body.forceDuplicate = forceDuplicate;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.SaleKeyedResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).SaleKeyed(inValue);
            return retVal.Body.SaleKeyedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.SaleKeyedEncryptedResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.SaleKeyedEncrypted(SolveTia.MWIdTechStaging.SaleKeyedEncryptedRequest request) {
            return base.Channel.SaleKeyedEncrypted(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 SaleKeyedEncrypted(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack, string ksn, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string forceDuplicate, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.SaleKeyedEncryptedRequest inValue = new SolveTia.MWIdTechStaging.SaleKeyedEncryptedRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.SaleKeyedEncryptedRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.amount = amount;
            inValue.Body.encryptedTrack = encryptedTrack;
            inValue.Body.ksn = ksn;
            inValue.Body.cardholder = cardholder;
            inValue.Body.avsStreetAddress = avsStreetAddress;
            inValue.Body.avsStreetZipCode = avsStreetZipCode;
            inValue.Body.cardSecurityCode = cardSecurityCode;
            inValue.Body.forceDuplicate = forceDuplicate;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.SaleKeyedEncryptedResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).SaleKeyedEncrypted(inValue);
            return retVal.Body.SaleKeyedEncryptedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.SettleBatchResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.SettleBatch(SolveTia.MWIdTechStaging.SettleBatchRequest request) {
            return base.Channel.SettleBatch(request);
        }
        
        public SolveTia.MWIdTechStaging.BatchResponse4 SettleBatch(string merchantName, string merchantSiteId, string merchantKey) {
            SolveTia.MWIdTechStaging.SettleBatchRequest inValue = new SolveTia.MWIdTechStaging.SettleBatchRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.SettleBatchRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            SolveTia.MWIdTechStaging.SettleBatchResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).SettleBatch(inValue);
            return retVal.Body.SettleBatchResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.VoidPreAuthorizationResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.VoidPreAuthorization(SolveTia.MWIdTechStaging.VoidPreAuthorizationRequest request) {
            return base.Channel.VoidPreAuthorization(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 VoidPreAuthorization(string merchantName, string merchantSiteId, string merchantKey, string token, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.VoidPreAuthorizationRequest inValue = new SolveTia.MWIdTechStaging.VoidPreAuthorizationRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.VoidPreAuthorizationRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.VoidPreAuthorizationResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).VoidPreAuthorization(inValue);
            return retVal.Body.VoidPreAuthorizationResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechStaging.VoidResponse SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap.Void(SolveTia.MWIdTechStaging.VoidRequest request) {
            return base.Channel.Void(request);
        }
        
        public SolveTia.MWIdTechStaging.CreditResponse4 Void(string merchantName, string merchantSiteId, string merchantKey, string token, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechStaging.VoidRequest inValue = new SolveTia.MWIdTechStaging.VoidRequest();
            inValue.Body = new SolveTia.MWIdTechStaging.VoidRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechStaging.VoidResponse retVal = ((SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoap)(this)).Void(inValue);
            return retVal.Body.VoidResult;
        }
    }
}
