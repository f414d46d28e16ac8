namespace SolveTia.MWIdTechRetail {
    using System;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CreditIDTechEnhancedSoapClient : System.ServiceModel.ClientBase<SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap>, SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap {
        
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
        SolveTia.MWIdTechRetail.ApplyTipResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.ApplyTip(SolveTia.MWIdTechRetail.ApplyTipRequest request) {
            return base.Channel.ApplyTip(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 ApplyTip(string merchantName, string merchantSiteId, string merchantKey, string token, string tipAmount) {
            SolveTia.MWIdTechRetail.ApplyTipRequest inValue = new SolveTia.MWIdTechRetail.ApplyTipRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.ApplyTipRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.tipAmount = tipAmount;
            SolveTia.MWIdTechRetail.ApplyTipResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).ApplyTip(inValue);
            return retVal.Body.ApplyTipResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.CaptureSignatureTiffResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.CaptureSignatureTiff(SolveTia.MWIdTechRetail.CaptureSignatureTiffRequest request) {
            return base.Channel.CaptureSignatureTiff(request);
        }
        
        public SolveTia.MWIdTechRetail.SignatureResponse4 CaptureSignatureTiff(string merchantName, string merchantSiteId, string merchantKey, string token, string imageData) {
            SolveTia.MWIdTechRetail.CaptureSignatureTiffRequest inValue = new SolveTia.MWIdTechRetail.CaptureSignatureTiffRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.CaptureSignatureTiffRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.imageData = imageData;
            SolveTia.MWIdTechRetail.CaptureSignatureTiffResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).CaptureSignatureTiff(inValue);
            return retVal.Body.CaptureSignatureTiffResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.CaptureSignatureVectorResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.CaptureSignatureVector(SolveTia.MWIdTechRetail.CaptureSignatureVectorRequest request) {
            return base.Channel.CaptureSignatureVector(request);
        }
        
        public SolveTia.MWIdTechRetail.SignatureResponse4 CaptureSignatureVector(string merchantName, string merchantSiteId, string merchantKey, string token, string imageData) {
            SolveTia.MWIdTechRetail.CaptureSignatureVectorRequest inValue = new SolveTia.MWIdTechRetail.CaptureSignatureVectorRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.CaptureSignatureVectorRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.imageData = imageData;
            SolveTia.MWIdTechRetail.CaptureSignatureVectorResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).CaptureSignatureVector(inValue);
            return retVal.Body.CaptureSignatureVectorResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.DebitSaleResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.DebitSale(SolveTia.MWIdTechRetail.DebitSaleRequest request) {
            return base.Channel.DebitSale(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 DebitSale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string trackData, string pinBlock, string pinKsn, string surchargeAmount, string cashbackAmount, string forceDuplicate, string registerNumber) {
            SolveTia.MWIdTechRetail.DebitSaleRequest inValue = new SolveTia.MWIdTechRetail.DebitSaleRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.DebitSaleRequestBody();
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
            SolveTia.MWIdTechRetail.DebitSaleResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).DebitSale(inValue);
            return retVal.Body.DebitSaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.ForceSaleResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.ForceSale(SolveTia.MWIdTechRetail.ForceSaleRequest request) {
            return base.Channel.ForceSale(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 ForceSale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string authorizationCode, string amount, string cardNumber, string expirationDate, string cardholder, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.ForceSaleRequest inValue = new SolveTia.MWIdTechRetail.ForceSaleRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.ForceSaleRequestBody();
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
            SolveTia.MWIdTechRetail.ForceSaleResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).ForceSale(inValue);
            return retVal.Body.ForceSaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.ForceSaleEncryptedResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.ForceSaleEncrypted(SolveTia.MWIdTechRetail.ForceSaleEncryptedRequest request) {
            return base.Channel.ForceSaleEncrypted(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 ForceSaleEncrypted(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string authorizationCode, string amount, string encryptedTrack, string ksn, string cardholder, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.ForceSaleEncryptedRequest inValue = new SolveTia.MWIdTechRetail.ForceSaleEncryptedRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.ForceSaleEncryptedRequestBody();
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
            SolveTia.MWIdTechRetail.ForceSaleEncryptedResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).ForceSaleEncrypted(inValue);
            return retVal.Body.ForceSaleEncryptedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.Level2SaleResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.Level2Sale(SolveTia.MWIdTechRetail.Level2SaleRequest request) {
            return base.Channel.Level2Sale(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2Sale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack1, string encryptedTrack2, string encryptedTrack3, string ksn, string customerCode, string poNumber, string taxAmount, string forceDuplicate, string registerNumber, string merchantTransactionId, string entryMode) {
            SolveTia.MWIdTechRetail.Level2SaleRequest inValue = new SolveTia.MWIdTechRetail.Level2SaleRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.Level2SaleRequestBody();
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
            SolveTia.MWIdTechRetail.Level2SaleResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).Level2Sale(inValue);
            return retVal.Body.Level2SaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.Level2SaleKeyedResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.Level2SaleKeyed(SolveTia.MWIdTechRetail.Level2SaleKeyedRequest request) {
            return base.Channel.Level2SaleKeyed(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2SaleKeyed(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string cardNumber, string expirationDate, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string customerCode, string poNumber, string taxAmount, string forceDuplicate, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.Level2SaleKeyedRequest inValue = new SolveTia.MWIdTechRetail.Level2SaleKeyedRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.Level2SaleKeyedRequestBody();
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
            SolveTia.MWIdTechRetail.Level2SaleKeyedResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).Level2SaleKeyed(inValue);
            return retVal.Body.Level2SaleKeyedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.Level2SaleKeyedEncrypted(SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedRequest request) {
            return base.Channel.Level2SaleKeyedEncrypted(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditLevel2Response4 Level2SaleKeyedEncrypted(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack, string ksn, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string customerCode, string poNumber, string taxAmount, string forceDuplicate, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedRequest inValue = new SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedRequestBody();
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
            SolveTia.MWIdTechRetail.Level2SaleKeyedEncryptedResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).Level2SaleKeyedEncrypted(inValue);
            return retVal.Body.Level2SaleKeyedEncryptedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.PostAuthorizationResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.PostAuthorization(SolveTia.MWIdTechRetail.PostAuthorizationRequest request) {
            return base.Channel.PostAuthorization(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 PostAuthorization(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string token, string amount, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.PostAuthorizationRequest inValue = new SolveTia.MWIdTechRetail.PostAuthorizationRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.PostAuthorizationRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.token = token;
            inValue.Body.amount = amount;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechRetail.PostAuthorizationResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).PostAuthorization(inValue);
            return retVal.Body.PostAuthorizationResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.PreAuthorizationResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.PreAuthorization(SolveTia.MWIdTechRetail.PreAuthorizationRequest request) {
            return base.Channel.PreAuthorization(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorization(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack1, string encryptedTrack2, string encryptedTrack3, string ksn, string registerNumber, string merchantTransactionId, string entryMode) {
            SolveTia.MWIdTechRetail.PreAuthorizationRequest inValue = new SolveTia.MWIdTechRetail.PreAuthorizationRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.PreAuthorizationRequestBody();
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
            SolveTia.MWIdTechRetail.PreAuthorizationResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).PreAuthorization(inValue);
            return retVal.Body.PreAuthorizationResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.PreAuthorizationKeyedResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.PreAuthorizationKeyed(SolveTia.MWIdTechRetail.PreAuthorizationKeyedRequest request) {
            return base.Channel.PreAuthorizationKeyed(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorizationKeyed(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string cardNumber, string expirationDate, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.PreAuthorizationKeyedRequest inValue = new SolveTia.MWIdTechRetail.PreAuthorizationKeyedRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.PreAuthorizationKeyedRequestBody();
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
            SolveTia.MWIdTechRetail.PreAuthorizationKeyedResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).PreAuthorizationKeyed(inValue);
            return retVal.Body.PreAuthorizationKeyedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.PreAuthorizationKeyedEncrypted(SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedRequest request) {
            return base.Channel.PreAuthorizationKeyedEncrypted(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 PreAuthorizationKeyedEncrypted(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack, string ksn, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedRequest inValue = new SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedRequestBody();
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
            SolveTia.MWIdTechRetail.PreAuthorizationKeyedEncryptedResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).PreAuthorizationKeyedEncrypted(inValue);
            return retVal.Body.PreAuthorizationKeyedEncryptedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.RefundResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.Refund(SolveTia.MWIdTechRetail.RefundRequest request) {
            return base.Channel.Refund(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 Refund(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string token, string overrideAmount, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.RefundRequest inValue = new SolveTia.MWIdTechRetail.RefundRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.RefundRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.invoiceNumber = invoiceNumber;
            inValue.Body.token = token;
            inValue.Body.overrideAmount = overrideAmount;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechRetail.RefundResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).Refund(inValue);
            return retVal.Body.RefundResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.RepeatSaleResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.RepeatSale(SolveTia.MWIdTechRetail.RepeatSaleRequest request) {
            return base.Channel.RepeatSale(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 RepeatSale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string token, string overrideAmount, string expirationDate, string avsStreetAddress, string avsStreetZipCode, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.RepeatSaleRequest inValue = new SolveTia.MWIdTechRetail.RepeatSaleRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.RepeatSaleRequestBody();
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
            SolveTia.MWIdTechRetail.RepeatSaleResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).RepeatSale(inValue);
            return retVal.Body.RepeatSaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.SaleResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.Sale(SolveTia.MWIdTechRetail.SaleRequest request) {
            return base.Channel.Sale(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 Sale(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack1, string encryptedTrack2, string encryptedTrack3, string ksn, string forceDuplicate, string registerNumber, string merchantTransactionId, string entryMode) {
            SolveTia.MWIdTechRetail.SaleRequest inValue = new SolveTia.MWIdTechRetail.SaleRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.SaleRequestBody();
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
            SolveTia.MWIdTechRetail.SaleResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).Sale(inValue);
            return retVal.Body.SaleResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.SaleKeyedResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.SaleKeyed(SolveTia.MWIdTechRetail.SaleKeyedRequest request) {
            return base.Channel.SaleKeyed(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 SaleKeyed(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string cardNumber, string expirationDate, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string forceDuplicate, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.SaleKeyedRequest inValue = new SolveTia.MWIdTechRetail.SaleKeyedRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.SaleKeyedRequestBody();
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
            SolveTia.MWIdTechRetail.SaleKeyedResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).SaleKeyed(inValue);
            return retVal.Body.SaleKeyedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.SaleKeyedEncryptedResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.SaleKeyedEncrypted(SolveTia.MWIdTechRetail.SaleKeyedEncryptedRequest request) {
            return base.Channel.SaleKeyedEncrypted(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 SaleKeyedEncrypted(string merchantName, string merchantSiteId, string merchantKey, string invoiceNumber, string amount, string encryptedTrack, string ksn, string cardholder, string avsStreetAddress, string avsStreetZipCode, string cardSecurityCode, string forceDuplicate, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.SaleKeyedEncryptedRequest inValue = new SolveTia.MWIdTechRetail.SaleKeyedEncryptedRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.SaleKeyedEncryptedRequestBody();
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
            SolveTia.MWIdTechRetail.SaleKeyedEncryptedResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).SaleKeyedEncrypted(inValue);
            return retVal.Body.SaleKeyedEncryptedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.SettleBatchResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.SettleBatch(SolveTia.MWIdTechRetail.SettleBatchRequest request) {
            return base.Channel.SettleBatch(request);
        }
        
        public SolveTia.MWIdTechRetail.BatchResponse4 SettleBatch(string merchantName, string merchantSiteId, string merchantKey) {
            SolveTia.MWIdTechRetail.SettleBatchRequest inValue = new SolveTia.MWIdTechRetail.SettleBatchRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.SettleBatchRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            SolveTia.MWIdTechRetail.SettleBatchResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).SettleBatch(inValue);
            return retVal.Body.SettleBatchResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.VoidPreAuthorizationResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.VoidPreAuthorization(SolveTia.MWIdTechRetail.VoidPreAuthorizationRequest request) {
            return base.Channel.VoidPreAuthorization(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 VoidPreAuthorization(string merchantName, string merchantSiteId, string merchantKey, string token, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.VoidPreAuthorizationRequest inValue = new SolveTia.MWIdTechRetail.VoidPreAuthorizationRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.VoidPreAuthorizationRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechRetail.VoidPreAuthorizationResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).VoidPreAuthorization(inValue);
            return retVal.Body.VoidPreAuthorizationResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SolveTia.MWIdTechRetail.VoidResponse SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap.Void(SolveTia.MWIdTechRetail.VoidRequest request) {
            return base.Channel.Void(request);
        }
        
        public SolveTia.MWIdTechRetail.CreditResponse4 Void(string merchantName, string merchantSiteId, string merchantKey, string token, string registerNumber, string merchantTransactionId) {
            SolveTia.MWIdTechRetail.VoidRequest inValue = new SolveTia.MWIdTechRetail.VoidRequest();
            inValue.Body = new SolveTia.MWIdTechRetail.VoidRequestBody();
            inValue.Body.merchantName = merchantName;
            inValue.Body.merchantSiteId = merchantSiteId;
            inValue.Body.merchantKey = merchantKey;
            inValue.Body.token = token;
            inValue.Body.registerNumber = registerNumber;
            inValue.Body.merchantTransactionId = merchantTransactionId;
            SolveTia.MWIdTechRetail.VoidResponse retVal = ((SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoap)(this)).Void(inValue);
            return retVal.Body.VoidResult;
        }
    }
}
