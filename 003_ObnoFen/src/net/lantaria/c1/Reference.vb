' Calls a remote SOAP license-validation operation, either blocking or asynchronously. The
' constructor reads the endpoint from application settings. validateLicense sends five strings and
' returns the first result as text. validateLicenseAsync sends the same call and routes completion
' through one shared callback that raises validateLicenseCompleted. Handlers read the outcome from
' the event arguments' Result, which rethrows a failure instead of returning a value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.lantaria.c1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LicenseManagementEndpointBinding", [Namespace]:="http://c1.lantaria.net/")>  _
    Partial Public Class LicenseManagementService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first asynchronous call and reused afterwards, so all pending calls
        ''' report through the same method.
        ''' </summary>
        Private validateLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            ' Callers may reassign Url after construction to target another endpoint.
            Me.Url = Global.ObnoFen.My.MySettings.Default.ObnoFen_net_lantaria_c1_LicenseManagementService
        End Sub
        
        Public Event validateLicenseCompleted As validateLicenseCompletedEventHandler
        
        ''' <summary>
        ''' A SOAP header is sent from the member the attribute names. Bare style places the five
        ''' arguments directly in the body with no wrapper element. Invoke blocks until the reply
        ''' arrives and throws on a fault or transport error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("licenseManagementServiceHeader"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://c1.lantaria.net/", ResponseNamespace:="http://c1.lantaria.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function validateLicense(ByVal userName As String, ByVal password As String, ByVal serialNumber As String, ByVal product As String, ByVal productSerialNumber As String) As String
            Dim results() As Object = Me.Invoke("validateLicense", New Object() {userName, password, serialNumber, product, productSerialNumber})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub validateLicenseAsync(ByVal userName As String, ByVal password As String, ByVal serialNumber As String, ByVal product As String, ByVal productSerialNumber As String)
            ' Calls started here carry Nothing as state, so they cannot be picked out later
            ' through CancelAsync.
            Me.validateLicenseAsync(userName, password, serialNumber, product, productSerialNumber, Nothing)
        End Sub
        
        Public Overloads Sub validateLicenseAsync(ByVal userName As String, ByVal password As String, ByVal serialNumber As String, ByVal product As String, ByVal productSerialNumber As String, ByVal userState As Object)
            If (Me.validateLicenseOperationCompleted Is Nothing) Then
                Me.validateLicenseOperationCompleted = AddressOf Me.OnvalidateLicenseOperationCompleted
            End If
            Me.InvokeAsync("validateLicense", New Object() {userName, password, serialNumber, product, productSerialNumber}, Me.validateLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnvalidateLicenseOperationCompleted(ByVal arg As Object)
            ' The hidden event field is Nothing while no handler is attached, so an unobserved
            ' result is dropped without building event arguments.
            If (Not (Me.validateLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent validateLicenseCompleted(Me, New validateLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Pass the userState given to validateLicenseAsync to cancel that call. Its event then
        ''' reports Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class validateLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' A failed call throws TargetInvocationException wrapping the error, and a
                ' cancelled one throws InvalidOperationException, so check Error and Cancelled
                ' before reading.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
