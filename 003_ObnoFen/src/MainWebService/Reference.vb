' Wraps calls to a remote SOAP web service behind a typed client, and defines one of the data
' types its replies are read into. Each remote operation comes in three parts that work together.
' A blocking function hands an ordered argument array to Invoke and casts the first returned
' element. A pair of Async overloads start the same call through InvokeAsync with a callback
' created on first use, and a private completion handler rewraps the library's completion
' arguments and raises the matching public event. The shadowed Url and UseDefaultCredentials
' properties share one flag, so credentials switched on automatically for a local endpoint are
' switched off again if the address later moves elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MainWebService
    
    ''' <summary>
    ''' Client proxy. Each instance keeps its own address, credential settings and completion
    ''' callbacks. The base protocol class does the SOAP serialization and the HTTP transport for
    ''' every call below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="MainWebService120100Soap", [Namespace]:="http://escwebservices.ixvolor.com/")>  _
    Public Class MainWebService120100
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation. Each stays Nothing until the first Async call
        ''' of that operation creates it, and is then reused for every later call of the same
        ''' operation.
        ''' </summary>
        Private GetDetailsByServerIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductVersionsByVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMiddleTierServersListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLicenseInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateLicenseMWOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecoverLicensePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen the credential setting, or once the constructor has
        ''' found a non-local address. While it is False, the Url setter may clear
        ''' UseDefaultCredentials on its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigns through this class's shadowed Url setter rather than the base one, so the
            ' local-endpoint rule in that setter already applies to the initial address read from
            ' application settings.
            Me.Url = Global.ObnoFen.My.MySettings.Default.ObnoFen_MainWebService_MainWebService120100
            ' A localhost address on port 1024 or higher gets default credentials turned on, but
            ' only provisionally; see the flag reset two lines below.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the line above, because the shadowed UseDefaultCredentials
                ' setter has just set the flag to True. Resetting it marks the credential choice
                ' as automatic, so moving Url off localhost later will undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other address the automatic rule is disabled from the start, so later
                ' Url changes never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that changing the address can also withdraw default credentials
        ''' that were granted automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Written to the base property directly, not through the shadowed setter, so
                    ' the flag stays False and the choice remains automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored whether or not the credentials changed. The check
                ' above had to read MyBase.Url before this overwrite.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property only to record that the caller made the choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment marks the setting as explicit and stops the Url setter from
                ' changing it later, even an assignment of False or of the value already in place.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event GetDetailsByServerIDCompleted As GetDetailsByServerIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetProductVersionsByVersionCompleted As GetProductVersionsByVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckVersionCompleted As CheckVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMiddleTierServersListCompleted As GetMiddleTierServersListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLicenseInformationCompleted As GetLicenseInformationCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateLicenseMWCompleted As UpdateLicenseMWCompletedEventHandler
        
        '''<remarks/>
        Public Event RecoverLicensePasswordCompleted As RecoverLicensePasswordCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/GetDetailsByServerID", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDetailsByServerID(ByVal ticket As String, ByVal ServerID As String) As WebUserSettings120100
            ' Invoke serializes the array elements, in order, as the operation's request
            ' parameters, sends the request synchronously and returns the deserialized reply
            ' values. A SOAP fault or transport failure surfaces as an exception from this call,
            ' not as a return value.
            Dim results() As Object = Me.Invoke("GetDetailsByServerID", New Object() {ticket, ServerID})
            ' Element 0 holds the operation's return value, cast to the settings type the reply
            ' XML was read into.
            Return CType(results(0),WebUserSettings120100)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDetailsByServerIDAsync(ByVal ticket As String, ByVal ServerID As String)
            ' Convenience overload that starts the same call with userState Nothing, so the
            ' completion event reports Nothing as its UserState.
            Me.GetDetailsByServerIDAsync(ticket, ServerID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDetailsByServerIDAsync(ByVal ticket As String, ByVal ServerID As String, ByVal userState As Object)
            ' Creates the completion delegate on first use only; later calls reuse the stored one.
            If (Me.GetDetailsByServerIDOperationCompleted Is Nothing) Then
                Me.GetDetailsByServerIDOperationCompleted = AddressOf Me.OnGetDetailsByServerIDOperationCompleted
            End If
            ' Returns at once while the request runs in the background. The callback runs when the
            ' call finishes, fails or is cancelled. userState is passed through unchanged to the
            ' completion event, and it is the value CancelAsync uses to pick out this call.
            Me.InvokeAsync("GetDetailsByServerID", New Object() {ticket, ServerID}, Me.GetDetailsByServerIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per completed asynchronous GetDetailsByServerID call; arg is the library's
        ''' InvokeCompletedEventArgs for that call.
        ''' </summary>
        Private Sub OnGetDetailsByServerIDOperationCompleted(ByVal arg As Object)
            ' GetDetailsByServerIDCompletedEvent is the backing delegate Visual Basic creates for
            ' the event. It is Nothing when no handler is attached, and in that case the outcome,
            ' including any error, is discarded without notice.
            If (Not (Me.GetDetailsByServerIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is handed on together with the error, the cancellation
                ' flag and the user state of the finished call.
                RaiseEvent GetDetailsByServerIDCompleted(Me, New GetDetailsByServerIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/GetProductVersionsByVersion", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductVersionsByVersion(ByVal ticket As String, ByVal Version As String, ByVal ServerID As String) As WebProductVersionsList120051
            ' Arguments go in the order ticket, Version, ServerID, matching this method's
            ' parameter list. Invoke pairs array positions with those parameters, so reordering
            ' the array would send values under the wrong names.
            Dim results() As Object = Me.Invoke("GetProductVersionsByVersion", New Object() {ticket, Version, ServerID})
            ' The single return value is cast to the version-list type.
            Return CType(results(0),WebProductVersionsList120051)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProductVersionsByVersionAsync(ByVal ticket As String, ByVal Version As String, ByVal ServerID As String)
            ' Forwards with userState Nothing.
            Me.GetProductVersionsByVersionAsync(ticket, Version, ServerID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProductVersionsByVersionAsync(ByVal ticket As String, ByVal Version As String, ByVal ServerID As String, ByVal userState As Object)
            If (Me.GetProductVersionsByVersionOperationCompleted Is Nothing) Then
                Me.GetProductVersionsByVersionOperationCompleted = AddressOf Me.OnGetProductVersionsByVersionOperationCompleted
            End If
            ' Follows the same pattern as the other Async methods: the stored callback handles
            ' completion and raises GetProductVersionsByVersionCompleted.
            Me.InvokeAsync("GetProductVersionsByVersion", New Object() {ticket, Version, ServerID}, Me.GetProductVersionsByVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductVersionsByVersionOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the outcome of this call is dropped.
            If (Not (Me.GetProductVersionsByVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductVersionsByVersionCompleted(Me, New GetProductVersionsByVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/CheckVersion", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckVersion(ByVal ticket As String, ByVal Version As String, ByVal ServerID As String) As String
            ' The operation's reply is text, handed back as is with no parsing on the client side.
            Dim results() As Object = Me.Invoke("CheckVersion", New Object() {ticket, Version, ServerID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckVersionAsync(ByVal ticket As String, ByVal Version As String, ByVal ServerID As String)
            ' Forwards with userState Nothing, so the completion event carries Nothing as its
            ' state.
            Me.CheckVersionAsync(ticket, Version, ServerID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckVersionAsync(ByVal ticket As String, ByVal Version As String, ByVal ServerID As String, ByVal userState As Object)
            If (Me.CheckVersionOperationCompleted Is Nothing) Then
                Me.CheckVersionOperationCompleted = AddressOf Me.OnCheckVersionOperationCompleted
            End If
            ' Starts CheckVersion in the background. Its callback is the delegate stored in
            ' CheckVersionOperationCompleted.
            Me.InvokeAsync("CheckVersion", New Object() {ticket, Version, ServerID}, Me.CheckVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckVersionOperationCompleted(ByVal arg As Object)
            ' The event fires only when at least one handler is attached.
            If (Not (Me.CheckVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckVersionCompleted(Me, New CheckVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/GetMiddleTierServersList", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMiddleTierServersList(ByVal ticket As String) As MiddleTierConnectionSettings()
            ' Takes only the ticket argument. The reply is read as an array of connection
            ' settings.
            Dim results() As Object = Me.Invoke("GetMiddleTierServersList", New Object() {ticket})
            ' The cast is to the array type as a whole, so callers receive the deserialized array
            ' itself rather than a copy built here.
            Return CType(results(0),MiddleTierConnectionSettings())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMiddleTierServersListAsync(ByVal ticket As String)
            Me.GetMiddleTierServersListAsync(ticket, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMiddleTierServersListAsync(ByVal ticket As String, ByVal userState As Object)
            If (Me.GetMiddleTierServersListOperationCompleted Is Nothing) Then
                Me.GetMiddleTierServersListOperationCompleted = AddressOf Me.OnGetMiddleTierServersListOperationCompleted
            End If
            ' The one-element argument array must still match the parameter list of the
            ' synchronous method.
            Me.InvokeAsync("GetMiddleTierServersList", New Object() {ticket}, Me.GetMiddleTierServersListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMiddleTierServersListOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing delegate; without handlers the list of servers is
            ' discarded.
            If (Not (Me.GetMiddleTierServersListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMiddleTierServersListCompleted(Me, New GetMiddleTierServersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/GetLicenseInformation", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLicenseInformation(ByVal ticket As String, ByVal Email As String, ByVal Password As String) As LicenseInformation120059
            ' Email and Password are sent as ordinary request parameters alongside the ticket, in
            ' that order.
            Dim results() As Object = Me.Invoke("GetLicenseInformation", New Object() {ticket, Email, Password})
            ' The reply is cast to the license information type.
            Return CType(results(0),LicenseInformation120059)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLicenseInformationAsync(ByVal ticket As String, ByVal Email As String, ByVal Password As String)
            Me.GetLicenseInformationAsync(ticket, Email, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLicenseInformationAsync(ByVal ticket As String, ByVal Email As String, ByVal Password As String, ByVal userState As Object)
            If (Me.GetLicenseInformationOperationCompleted Is Nothing) Then
                Me.GetLicenseInformationOperationCompleted = AddressOf Me.OnGetLicenseInformationOperationCompleted
            End If
            ' The credential strings travel in the same argument array as in the blocking call.
            Me.InvokeAsync("GetLicenseInformation", New Object() {ticket, Email, Password}, Me.GetLicenseInformationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLicenseInformationOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the outcome is dropped, including any error.
            If (Not (Me.GetLicenseInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLicenseInformationCompleted(Me, New GetLicenseInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/UpdateLicenseMW", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateLicenseMW(ByVal ticket As String, ByVal Email As String, ByVal Password As String, ByVal NewLicenses As Integer) As String
            ' NewLicenses goes out as an Integer element. No range check is done here, so zero or
            ' negative values reach the service unchanged.
            Dim results() As Object = Me.Invoke("UpdateLicenseMW", New Object() {ticket, Email, Password, NewLicenses})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateLicenseMWAsync(ByVal ticket As String, ByVal Email As String, ByVal Password As String, ByVal NewLicenses As Integer)
            Me.UpdateLicenseMWAsync(ticket, Email, Password, NewLicenses, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateLicenseMWAsync(ByVal ticket As String, ByVal Email As String, ByVal Password As String, ByVal NewLicenses As Integer, ByVal userState As Object)
            If (Me.UpdateLicenseMWOperationCompleted Is Nothing) Then
                Me.UpdateLicenseMWOperationCompleted = AddressOf Me.OnUpdateLicenseMWOperationCompleted
            End If
            ' The boxed Integer sits in the same argument array as the strings, and its position
            ' must match the parameter list above.
            Me.InvokeAsync("UpdateLicenseMW", New Object() {ticket, Email, Password, NewLicenses}, Me.UpdateLicenseMWOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateLicenseMWOperationCompleted(ByVal arg As Object)
            ' Without handlers attached, the reply text from this update is discarded.
            If (Not (Me.UpdateLicenseMWCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateLicenseMWCompleted(Me, New UpdateLicenseMWCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/RecoverLicensePassword", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecoverLicensePassword(ByVal ticket As String, ByVal Email As String) As String
            ' Only the ticket and Email are sent; the reply is text returned without
            ' interpretation.
            Dim results() As Object = Me.Invoke("RecoverLicensePassword", New Object() {ticket, Email})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecoverLicensePasswordAsync(ByVal ticket As String, ByVal Email As String)
            Me.RecoverLicensePasswordAsync(ticket, Email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecoverLicensePasswordAsync(ByVal ticket As String, ByVal Email As String, ByVal userState As Object)
            If (Me.RecoverLicensePasswordOperationCompleted Is Nothing) Then
                Me.RecoverLicensePasswordOperationCompleted = AddressOf Me.OnRecoverLicensePasswordOperationCompleted
            End If
            ' Starts the call in the background. userState is echoed in
            ' RecoverLicensePasswordCompleted.
            Me.InvokeAsync("RecoverLicensePassword", New Object() {ticket, Email}, Me.RecoverLicensePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecoverLicensePasswordOperationCompleted(ByVal arg As Object)
            ' The completion event is raised only if someone subscribed.
            If (Not (Me.RecoverLicensePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecoverLicensePasswordCompleted(Me, New RecoverLicensePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call started with this same userState object;
            ' nothing happens if that call has already finished. A cancelled call still reaches
            ' its completion handler, with Cancelled set.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing address counts as not local, so neither the constructor nor the Url setter
            ' treats an unset address as local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw UriFormatException,
            ' which escapes from the constructor or Url setter that called this.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.ixvolor.com/")>  _
    Public Class WebUserSettings120100
        
        ''' <summary>
        ''' Holds one server's settings as returned by GetDetailsByServerID. XmlSerializer fills it
        ''' through the public read-write properties below, which store and return values with no
        ''' checks. The string, Boolean and Integer fields keep their defaults (Nothing, False or 0)
        ''' when the reply omits the matching element.
        ''' </summary>
        Private serverIDField As String
        
        Private nameField As String
        
        Private versionField As String
        
        ''' <summary>
        ''' Feature switches, one Boolean per area. This class neither combines them with Enabled
        ''' nor checks them against each other.
        ''' </summary>
        Private enabledField As Boolean
        
        Private enabledFOField As Boolean
        
        Private enabledMWField As Boolean
        
        Private enabledMOField As Boolean
        
        Private enabledVTField As Boolean
        
        Private enabledAHSField As Boolean
        
        Private enabledSQField As Boolean
        
        Private enabledAtRField As Boolean
        
        Private enabledPSField As Boolean
        
        Private enabledSaasField As Boolean
        
        Private enabledCRMField As Boolean
        
        Private enabledMapField As Boolean
        
        ''' <summary>
        ''' License counts per area, held as plain Integers. No bound is enforced, so a reply value
        ''' of zero or a negative number is kept as received.
        ''' </summary>
        Private licensesFOField As Integer
        
        Private licensesMWField As Integer
        
        Private licensesMOField As Integer
        
        Private licensesVTField As Integer
        
        Private licensesMapField As Integer
        
        ''' <summary>
        ''' Failure text set by the service. This class does not tie it to any other field.
        ''' </summary>
        Private errorDescriptionField As String
        
        Private tierField As eTier120100
        
        ''' <summary>
        ''' Nested configuration object. It stays Nothing until a reply containing it is
        ''' deserialized or a caller assigns it.
        ''' </summary>
        Private middleTierConfigurationField As MiddleTierConfiguration120051
        
        '''<remarks/>
        Public Property ServerID() As String
            Get
                ' Getters and setters here are direct field access, so a value read back is
                ' exactly the value last stored.
                Return Me.serverIDField
            End Get
            Set
                Me.serverIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledFO() As Boolean
            Get
                Return Me.enabledFOField
            End Get
            Set
                Me.enabledFOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledMW() As Boolean
            Get
                Return Me.enabledMWField
            End Get
            Set
                Me.enabledMWField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledMO() As Boolean
            Get
                Return Me.enabledMOField
            End Get
            Set
                Me.enabledMOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledVT() As Boolean
            Get
                Return Me.enabledVTField
            End Get
            Set
                Me.enabledVTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledAHS() As Boolean
            Get
                Return Me.enabledAHSField
            End Get
            Set
                Me.enabledAHSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledSQ() As Boolean
            Get
                Return Me.enabledSQField
            End Get
            Set
                Me.enabledSQField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledAtR() As Boolean
            Get
                Return Me.enabledAtRField
            End Get
            Set
                Me.enabledAtRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledPS() As Boolean
            Get
                Return Me.enabledPSField
            End Get
            Set
                Me.enabledPSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledSaas() As Boolean
            Get
                Return Me.enabledSaasField
            End Get
            Set
                Me.enabledSaasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledCRM() As Boolean
            Get
                Return Me.enabledCRMField
            End Get
            Set
                Me.enabledCRMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnabledMap() As Boolean
            Get
                Return Me.enabledMapField
            End Get
            Set
                Me.enabledMapField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LicensesFO() As Integer
            Get
                Return Me.licensesFOField
            End Get
            Set
                Me.licensesFOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LicensesMW() As Integer
            Get
                Return Me.licensesMWField
            End Get
            Set
                Me.licensesMWField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LicensesMO() As Integer
            Get
                Return Me.licensesMOField
            End Get
            Set
                Me.licensesMOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LicensesVT() As Integer
            Get
                Return Me.licensesVTField
            End Get
            Set
                Me.licensesVTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LicensesMap() As Integer
            Get
                Return Me.licensesMapField
            End Get
            Set
                Me.licensesMapField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrorDescription() As String
            Get
                Return Me.errorDescriptionField
            End Get
            Set
                ' No validation or change notification happens on assignment; the serializer and
                ' callers write the field the same way.
                Me.errorDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Tier() As eTier120100
            Get
                Return Me.tierField
            End Get
            Set
                ' Tier is an enumeration. XmlSerializer maps the element text of a reply to its
                ' members when reading.
                Me.tierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MiddleTierConfiguration() As MiddleTierConfiguration120051
            Get
                Return Me.middleTierConfigurationField
            End Get
            Set
                ' Assignment simply replaces the stored value; nothing else in the class reacts to
                ' it.
                Me.middleTierConfigurationField = value
            End Set
        End Property
    End Class
    
End Namespace
