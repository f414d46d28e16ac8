namespace SolveTia.TeldaNex {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TeldaNex130001Soap", Namespace="http://prtax.ixvolor.com/")]
    public partial class TeldaNex130001 : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback FormulaNamesOperationCompleted;
        
        private System.Threading.SendOrPostCallback FormulaNamesByTypeOperationCompleted;
        
        private System.Threading.SendOrPostCallback FormulasByTypeOperationCompleted;
        
        private System.Threading.SendOrPostCallback UploadFormulaOperationCompleted;
        
        private System.Threading.SendOrPostCallback FormulaOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        /// <remarks/>
        public TeldaNex130001() {
            this.Url = global::SolveTia.Properties.Settings.Default.SolveTia_TeldaNex_TeldaNex130001;
            if ((this.IsLocalFileSystemWebService(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public new string Url {
            get {
                return base.Url;
            }
            set {
                if ((((this.IsLocalFileSystemWebService(base.Url) == true) 
                            && (this.useDefaultCredentialsSetExplicitly == false)) 
                            && (this.IsLocalFileSystemWebService(value) == false))) {
                    base.UseDefaultCredentials = false;
                }
                base.Url = value;
            }
        }
        
        public new bool UseDefaultCredentials {
            get {
                return base.UseDefaultCredentials;
            }
            set {
                base.UseDefaultCredentials = value;
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        /// <remarks/>
        public event FormulaNamesCompletedEventHandler FormulaNamesCompleted;
        
        /// <remarks/>
        public event FormulaNamesByTypeCompletedEventHandler FormulaNamesByTypeCompleted;
        
        /// <remarks/>
        public event FormulasByTypeCompletedEventHandler FormulasByTypeCompleted;
        
        /// <remarks/>
        public event UploadFormulaCompletedEventHandler UploadFormulaCompleted;
        
        /// <remarks/>
        public event FormulaCompletedEventHandler FormulaCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/FormulaNames", RequestNamespace="http://prtax.ixvolor.com/", ResponseNamespace="http://prtax.ixvolor.com/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] FormulaNames(string szCustNumber, ref string szError) {
            object[] results = this.Invoke("FormulaNames", new object[] {
                        szCustNumber,
                        szError});
            szError = ((string)(results[1]));
            return ((string[])(results[0]));
        }
        
        public void FormulaNamesAsync(string szCustNumber, string szError) {
            this.FormulaNamesAsync(szCustNumber, szError, null);
        }
        
        public void FormulaNamesAsync(string szCustNumber, string szError, object userState) {
            if ((this.FormulaNamesOperationCompleted == null)) {
                this.FormulaNamesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFormulaNamesOperationCompleted);
            }
            this.InvokeAsync("FormulaNames", new object[] {
                        szCustNumber,
                        szError}, this.FormulaNamesOperationCompleted, userState);
        }
        
        private void OnFormulaNamesOperationCompleted(object arg) {
            if ((this.FormulaNamesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FormulaNamesCompleted(this, new FormulaNamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/FormulaNamesByType", RequestNamespace="http://prtax.ixvolor.com/", ResponseNamespace="http://prtax.ixvolor.com/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] FormulaNamesByType(string szCustNumber, int iFormulaType, ref string szError) {
            object[] results = this.Invoke("FormulaNamesByType", new object[] {
                        szCustNumber,
                        iFormulaType,
                        szError});
            szError = ((string)(results[1]));
            return ((string[])(results[0]));
        }
        
        public void FormulaNamesByTypeAsync(string szCustNumber, int iFormulaType, string szError) {
            this.FormulaNamesByTypeAsync(szCustNumber, iFormulaType, szError, null);
        }
        
        public void FormulaNamesByTypeAsync(string szCustNumber, int iFormulaType, string szError, object userState) {
            if ((this.FormulaNamesByTypeOperationCompleted == null)) {
                this.FormulaNamesByTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFormulaNamesByTypeOperationCompleted);
            }
            this.InvokeAsync("FormulaNamesByType", new object[] {
                        szCustNumber,
                        iFormulaType,
                        szError}, this.FormulaNamesByTypeOperationCompleted, userState);
        }
        
        private void OnFormulaNamesByTypeOperationCompleted(object arg) {
            if ((this.FormulaNamesByTypeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FormulaNamesByTypeCompleted(this, new FormulaNamesByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/FormulasByType", RequestNamespace="http://prtax.ixvolor.com/", ResponseNamespace="http://prtax.ixvolor.com/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public TaxFormula130001[] FormulasByType(string szCustNumber, int iFormulaType, ref string szError) {
            object[] results = this.Invoke("FormulasByType", new object[] {
                        szCustNumber,
                        iFormulaType,
                        szError});
            szError = ((string)(results[1]));
            return ((TaxFormula130001[])(results[0]));
        }
        
        public void FormulasByTypeAsync(string szCustNumber, int iFormulaType, string szError) {
            this.FormulasByTypeAsync(szCustNumber, iFormulaType, szError, null);
        }
        
        public void FormulasByTypeAsync(string szCustNumber, int iFormulaType, string szError, object userState) {
            if ((this.FormulasByTypeOperationCompleted == null)) {
                this.FormulasByTypeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFormulasByTypeOperationCompleted);
            }
            this.InvokeAsync("FormulasByType", new object[] {
                        szCustNumber,
                        iFormulaType,
                        szError}, this.FormulasByTypeOperationCompleted, userState);
        }
        
        private void OnFormulasByTypeOperationCompleted(object arg) {
            if ((this.FormulasByTypeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FormulasByTypeCompleted(this, new FormulasByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/UploadFormula", RequestNamespace="http://prtax.ixvolor.com/", ResponseNamespace="http://prtax.ixvolor.com/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool UploadFormula(TaxFormula130001 formula, string szPassword, ref string szError) {
            object[] results = this.Invoke("UploadFormula", new object[] {
                        formula,
                        szPassword,
                        szError});
            szError = ((string)(results[1]));
            return ((bool)(results[0]));
        }
        
        public void UploadFormulaAsync(TaxFormula130001 formula, string szPassword, string szError) {
            this.UploadFormulaAsync(formula, szPassword, szError, null);
        }
        
        public void UploadFormulaAsync(TaxFormula130001 formula, string szPassword, string szError, object userState) {
            if ((this.UploadFormulaOperationCompleted == null)) {
                this.UploadFormulaOperationCompleted = new System.Threading.SendOrPostCallback(this.OnUploadFormulaOperationCompleted);
            }
            this.InvokeAsync("UploadFormula", new object[] {
                        formula,
                        szPassword,
                        szError}, this.UploadFormulaOperationCompleted, userState);
        }
        
        private void OnUploadFormulaOperationCompleted(object arg) {
            if ((this.UploadFormulaCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.UploadFormulaCompleted(this, new UploadFormulaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/Formula", RequestNamespace="http://prtax.ixvolor.com/", ResponseNamespace="http://prtax.ixvolor.com/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public TaxFormula130001 Formula(string szName, string szCustNumber, ref string szError) {
            object[] results = this.Invoke("Formula", new object[] {
                        szName,
                        szCustNumber,
                        szError});
            szError = ((string)(results[1]));
            return ((TaxFormula130001)(results[0]));
        }
        
        public void FormulaAsync(string szName, string szCustNumber, string szError) {
            this.FormulaAsync(szName, szCustNumber, szError, null);
        }
        
        public void FormulaAsync(string szName, string szCustNumber, string szError, object userState) {
            if ((this.FormulaOperationCompleted == null)) {
                this.FormulaOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFormulaOperationCompleted);
            }
            this.InvokeAsync("Formula", new object[] {
                        szName,
                        szCustNumber,
                        szError}, this.FormulaOperationCompleted, userState);
        }
        
        private void OnFormulaOperationCompleted(object arg) {
            if ((this.FormulaCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FormulaCompleted(this, new FormulaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
        
        private bool IsLocalFileSystemWebService(string url) {
            if (((url == null) 
                        || (url == string.Empty))) {
                return false;
            }
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024) 
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0))) {
                return true;
            }
            return false;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://prtax.ixvolor.com/")]
    public partial class TaxFormula130001 {
        
        private string nameField;
        
        private int typeField;
        
        private string formulaField;
        
        private string dataField;
        
        private TaxFormulaKeyValue130001[] nameValuePairsField;
        
        /// <remarks/>
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public int Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
        
        /// <remarks/>
        public string Formula {
            get {
                return this.formulaField;
            }
            set {
                this.formulaField = value;
            }
        }
        
        /// <remarks/>
        public string Data {
            get {
                return this.dataField;
            }
            set {
                this.dataField = value;
            }
        }
        
        /// <remarks/>
        public TaxFormulaKeyValue130001[] NameValuePairs {
            get {
                return this.nameValuePairsField;
            }
            set {
                this.nameValuePairsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://prtax.ixvolor.com/")]
    public partial class TaxFormulaKeyValue130001 {
        
        private string keyField;
        
        private string valueField;
        
        /// <remarks/>
        public string Key {
            get {
                return this.keyField;
            }
            set {
                this.keyField = value;
            }
        }
        
        /// <remarks/>
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
}
