Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace TeldaNex
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub UploadFormulaCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFormulaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub FormulaNamesCompletedEventHandler(ByVal sender As Object, ByVal e As FormulaNamesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub FormulaNamesByTypeCompletedEventHandler(ByVal sender As Object, ByVal e As FormulaNamesByTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub FormulaCompletedEventHandler(ByVal sender As Object, ByVal e As FormulaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub FormulasByTypeCompletedEventHandler(ByVal sender As Object, ByVal e As FormulasByTypeCompletedEventArgs)
End Namespace
