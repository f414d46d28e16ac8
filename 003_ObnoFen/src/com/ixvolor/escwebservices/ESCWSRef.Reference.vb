' Holds generated types for a SOAP client of a web service: a product enum bound to the service's
' XML namespace and completion delegates named after its asynchronous calls. AddToLog and
' LogFeature use plain AsyncCompletedEventArgs, so their handlers see only the Cancelled, Error
' and UserState members, while the other four delegates take their own args types. Option Strict
' Off lets this file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.ixvolor.escwebservices
    
    ''' <summary>
    ''' Members serialize by name; in .NET they number 0 to 8 in declaration order, FrontOffice 0
    ''' through Windows 8, so inserting one mid-list shifts the numbers of all later members but not
    ''' their XML text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.ixvolor.com/")>  _
    Public Enum eProducts
        
        '''<remarks/>
        FrontOffice
        
        '''<remarks/>
        MobileWeb
        
        '''<remarks/>
        MobileWebNew
        
        '''<remarks/>
        Android
        
        '''<remarks/>
        iPhone
        
        '''<remarks/>
        iPad
        
        '''<remarks/>
        WindowsPhone
        
        '''<remarks/>
        PocketPC
        
        '''<remarks/>
        Windows
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetSettingsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetConnectionsServerErrorLocationCompletedEventHandler(ByVal sender As Object, ByVal e As GetConnectionsServerErrorLocationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub TranslateErrorCompletedEventHandler(ByVal sender As Object, ByVal e As TranslateErrorCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SendFollowUpEmailCompletedEventHandler(ByVal sender As Object, ByVal e As SendFollowUpEmailCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub AddToLogCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub LogFeatureCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
End Namespace
