#pragma warning disable 1591

namespace SolveTia.TeldaNex {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")]
    public delegate void FormulaCompletedEventHandler(object sender, FormulaCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")]
    public delegate void FormulaNamesCompletedEventHandler(object sender, FormulaNamesCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")]
    public delegate void UploadFormulaCompletedEventHandler(object sender, UploadFormulaCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")]
    public delegate void FormulaNamesByTypeCompletedEventHandler(object sender, FormulaNamesByTypeCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")]
    public delegate void FormulasByTypeCompletedEventHandler(object sender, FormulasByTypeCompletedEventArgs e);
}
#pragma warning restore 1591
