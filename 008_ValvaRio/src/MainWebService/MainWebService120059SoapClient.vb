' Exposes a SOAP service to the application as a WCF client built on ClientBase. Each operation
' appears in two forms. The first form takes a request message object and returns the response
' object as it comes back from the channel. The second takes plain arguments, packs them into a
' new request body, calls the first form through the contract interface, and returns only the
' result field of the response body. The constructors only decide how the endpoint and binding are
' found. ClientBase opens the channel on the first call, and closing or aborting the client is
' left to the caller.
Option Strict Off
Option Explicit On

Namespace MainWebService
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members, so stepping from a caller
    ''' goes straight into the channel call.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class MainWebService120059SoapClient
        Inherits System.ServiceModel.ClientBase(Of ValvaRio.MainWebService.MainWebService120059Soap)
        Implements ValvaRio.MainWebService.MainWebService120059Soap
        
        ''' <summary>
        ''' Takes the endpoint from application configuration; ClientBase needs exactly one endpoint
        ''' for this contract there, or construction fails.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the configuration endpoint element with this name, which matters when more than
        ''' one endpoint serves the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the binding and behaviors of the named configuration endpoint but sends calls to
        ''' the given address string instead.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration at all: the binding and address passed in fully define the
        ''' endpoint.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Marked Advanced so editors hide this message-level form and steer callers to the
        ''' plain-argument overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDetailsByServerID(ByVal request As ValvaRio.MainWebService.GetDetailsByServerIDRequest) As ValvaRio.MainWebService.GetDetailsByServerIDResponse Implements ValvaRio.MainWebService.MainWebService120059Soap.GetDetailsByServerID
            ' MyBase.Channel is the proxy ClientBase creates for the contract; the request object
            ' goes over the wire unchanged.
            Return MyBase.Channel.GetDetailsByServerID(request)
        End Function
        
        ''' <summary>
        ''' Convenience form: both strings become fields of the request body, and only the settings
        ''' object is handed back.
        ''' </summary>
        Public Function GetDetailsByServerID(ByVal ticket As String, ByVal ServerID As String) As ValvaRio.MainWebService.WebUserSettings120051
            Dim inValue As ValvaRio.MainWebService.GetDetailsByServerIDRequest = New ValvaRio.MainWebService.GetDetailsByServerIDRequest()
            inValue.Body = New ValvaRio.MainWebService.GetDetailsByServerIDRequestBody()
            inValue.Body.ticket = ticket
            inValue.Body.ServerID = ServerID
            ' The cast to the contract interface binds the call to the Implements member above, so
            ' every plain-argument overload funnels through the same channel path.
            Dim retVal As ValvaRio.MainWebService.GetDetailsByServerIDResponse = CType(Me,ValvaRio.MainWebService.MainWebService120059Soap).GetDetailsByServerID(inValue)
            Return retVal.Body.GetDetailsByServerIDResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetProductVersionsByVersion(ByVal request As ValvaRio.MainWebService.GetProductVersionsByVersionRequest) As ValvaRio.MainWebService.GetProductVersionsByVersionResponse Implements ValvaRio.MainWebService.MainWebService120059Soap.GetProductVersionsByVersion
            Return MyBase.Channel.GetProductVersionsByVersion(request)
        End Function
        
        ''' <summary>
        ''' Same pattern as GetDetailsByServerID, with Version added as a third body field alongside
        ''' ticket and ServerID.
        ''' </summary>
        Public Function GetProductVersionsByVersion(ByVal ticket As String, ByVal Version As String, ByVal ServerID As String) As ValvaRio.MainWebService.WebProductVersionsList120051
            Dim inValue As ValvaRio.MainWebService.GetProductVersionsByVersionRequest = New ValvaRio.MainWebService.GetProductVersionsByVersionRequest()
            inValue.Body = New ValvaRio.MainWebService.GetProductVersionsByVersionRequestBody()
            inValue.Body.ticket = ticket
            inValue.Body.Version = Version
            inValue.Body.ServerID = ServerID
            Dim retVal As ValvaRio.MainWebService.GetProductVersionsByVersionResponse = CType(Me,ValvaRio.MainWebService.MainWebService120059Soap).GetProductVersionsByVersion(inValue)
            Return retVal.Body.GetProductVersionsByVersionResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckVersion(ByVal request As ValvaRio.MainWebService.CheckVersionRequest) As ValvaRio.MainWebService.CheckVersionResponse Implements ValvaRio.MainWebService.MainWebService120059Soap.CheckVersion
            Return MyBase.Channel.CheckVersion(request)
        End Function
        
        ''' <summary>
        ''' Returns the service's answer as a raw string; this client does not interpret it.
        ''' </summary>
        Public Function CheckVersion(ByVal ticket As String, ByVal Version As String, ByVal ServerID As String) As String
            Dim inValue As ValvaRio.MainWebService.CheckVersionRequest = New ValvaRio.MainWebService.CheckVersionRequest()
            inValue.Body = New ValvaRio.MainWebService.CheckVersionRequestBody()
            inValue.Body.ticket = ticket
            inValue.Body.Version = Version
            inValue.Body.ServerID = ServerID
            Dim retVal As ValvaRio.MainWebService.CheckVersionResponse = CType(Me,ValvaRio.MainWebService.MainWebService120059Soap).CheckVersion(inValue)
            Return retVal.Body.CheckVersionResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetLicenseInformation(ByVal request As ValvaRio.MainWebService.GetLicenseInformationRequest) As ValvaRio.MainWebService.GetLicenseInformationResponse Implements ValvaRio.MainWebService.MainWebService120059Soap.GetLicenseInformation
            Return MyBase.Channel.GetLicenseInformation(request)
        End Function
        
        ''' <summary>
        ''' Email and Password travel in the request body exactly as given, and the body's license
        ''' result is returned.
        ''' </summary>
        Public Function GetLicenseInformation(ByVal ticket As String, ByVal Email As String, ByVal Password As String) As ValvaRio.MainWebService.LicenseInformation120059
            Dim inValue As ValvaRio.MainWebService.GetLicenseInformationRequest = New ValvaRio.MainWebService.GetLicenseInformationRequest()
            inValue.Body = New ValvaRio.MainWebService.GetLicenseInformationRequestBody()
            inValue.Body.ticket = ticket
            inValue.Body.Email = Email
            inValue.Body.Password = Password
            Dim retVal As ValvaRio.MainWebService.GetLicenseInformationResponse = CType(Me,ValvaRio.MainWebService.MainWebService120059Soap).GetLicenseInformation(inValue)
            Return retVal.Body.GetLicenseInformationResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateLicenseMW(ByVal request As ValvaRio.MainWebService.UpdateLicenseMWRequest) As ValvaRio.MainWebService.UpdateLicenseMWResponse Implements ValvaRio.MainWebService.MainWebService120059Soap.UpdateLicenseMW
            Return MyBase.Channel.UpdateLicenseMW(request)
        End Function
        
        ''' <summary>
        ''' NewLicenses is sent as an Integer field of the body next to the credentials, and the
        ''' service's string reply is passed through.
        ''' </summary>
        Public Function UpdateLicenseMW(ByVal ticket As String, ByVal Email As String, ByVal Password As String, ByVal NewLicenses As Integer) As String
            Dim inValue As ValvaRio.MainWebService.UpdateLicenseMWRequest = New ValvaRio.MainWebService.UpdateLicenseMWRequest()
            inValue.Body = New ValvaRio.MainWebService.UpdateLicenseMWRequestBody()
            inValue.Body.ticket = ticket
            inValue.Body.Email = Email
            inValue.Body.Password = Password
            inValue.Body.NewLicenses = NewLicenses
            Dim retVal As ValvaRio.MainWebService.UpdateLicenseMWResponse = CType(Me,ValvaRio.MainWebService.MainWebService120059Soap).UpdateLicenseMW(inValue)
            Return retVal.Body.UpdateLicenseMWResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RecoverLicensePassword(ByVal request As ValvaRio.MainWebService.RecoverLicensePasswordRequest) As ValvaRio.MainWebService.RecoverLicensePasswordResponse Implements ValvaRio.MainWebService.MainWebService120059Soap.RecoverLicensePassword
            Return MyBase.Channel.RecoverLicensePassword(request)
        End Function
        
        ''' <summary>
        ''' Needs only ticket and Email; the string the service returns is handed back unchanged.
        ''' </summary>
        Public Function RecoverLicensePassword(ByVal ticket As String, ByVal Email As String) As String
            Dim inValue As ValvaRio.MainWebService.RecoverLicensePasswordRequest = New ValvaRio.MainWebService.RecoverLicensePasswordRequest()
            inValue.Body = New ValvaRio.MainWebService.RecoverLicensePasswordRequestBody()
            inValue.Body.ticket = ticket
            inValue.Body.Email = Email
            Dim retVal As ValvaRio.MainWebService.RecoverLicensePasswordResponse = CType(Me,ValvaRio.MainWebService.MainWebService120059Soap).RecoverLicensePassword(inValue)
            Return retVal.Body.RecoverLicensePasswordResult
        End Function
        
    End Class
    
End Namespace
