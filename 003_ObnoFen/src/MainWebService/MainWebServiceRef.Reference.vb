' Holds generated types for a SOAP client of a licensing and version web service: a tier enum
' bound to the service's XML namespace and completion delegates named after its asynchronous
' calls. Each delegate takes the sender and a call-specific event-args object, and in the
' event-based async pattern a handler should check Error and Cancelled before reading any result.
' Option Strict Off lets this file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MainWebService
    
    ''' <summary>
    ''' Release is 0 and Beta is 1 in .NET, but XmlSerializer sends the member names, so renaming
    ''' either breaks exchange with the service, while reordering changes only stored numeric
    ''' values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.ixvolor.com/")>  _
    Public Enum eTier120100
        
        '''<remarks/>
        Release
        
        '''<remarks/>
        Beta
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetDetailsByServerIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetDetailsByServerIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetLicenseInformationCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenseInformationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub UpdateLicenseMWCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLicenseMWCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetProductVersionsByVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductVersionsByVersionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub CheckVersionCompletedEventHandler(ByVal sender As Object, ByVal e As CheckVersionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub RecoverLicensePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As RecoverLicensePasswordCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetMiddleTierServersListCompletedEventHandler(ByVal sender As Object, ByVal e As GetMiddleTierServersListCompletedEventArgs)
End Namespace
