' Wraps a remote SOAP service in a client class. Each of the six operations has a blocking method
' that calls Invoke and casts the first reply entry. Each also has a pair of async methods that
' call InvokeAsync and later raise a matching Completed event through a private callback. The
' endpoint is read from the application settings on construction. The Url and
' UseDefaultCredentials properties share one flag, so default credentials chosen automatically for
' a local endpoint are dropped again when the address moves elsewhere. The remaining classes carry
' reply data (TranslationResult, ConnectionsServerHelp) or wrap async results for the typed
' Completed events.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.ixvolor.escwebservices
    
    ''' <summary>
    ''' The base class does the XML serialization and HTTP work; this class supplies operation
    ''' names, argument arrays and casts. One instance keeps its callback delegates and credentials
    ''' flag across calls, so it can serve many requests.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UtilitiesWebService120078Soap", [Namespace]:="http://escwebservices.ixvolor.com/")>  _
    Public Class UtilitiesWebService120078
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to InvokeAsync for AddToLog. It is created on the first async call and
        ''' then reused. The next five fields follow the same pattern for their operations.
        ''' </summary>
        Private AddToLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogFeatureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TranslateErrorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetConnectionsServerErrorLocationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendFollowUpEmailOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials or the starting address was not local.
        ''' While it is False, the Url setter may switch default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter, not the base property, so the credentials
            ' rule below applies from the start.
            Me.Url = Global.ObnoFen.My.MySettings.Default.ObnoFen_com_ixvolor_escwebservices_UtilitiesWebService120078
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This write goes through the shadowing property, which marks the choice as
                ' explicit. The next line clears the flag again so a later Url change can still
                ' undo this automatic choice; swapping the two lines would leave the flag True.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting address the flag is set, so later Url changes never
                ' touch credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also adjust credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Reads the old address from MyBase.Url, so this test must stay above the
                ' assignment. Example: old address is localhost on port 8080, flag False, new
                ' address is another host; all three parts are True, so default credentials are
                ' switched off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; the shadowing
                    ' setter would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that a caller made the choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' No code in this class sets the flag back to False after construction, so from
                ' here on the Url setter leaves credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Uses plain AsyncCompletedEventArgs because AddToLog returns nothing; LogFeatureCompleted
        ''' is the same. The events with their own args types carry a result.
        ''' </summary>
        Public Event AddToLogCompleted As AddToLogCompletedEventHandler
        
        Public Event LogFeatureCompleted As LogFeatureCompletedEventHandler
        
        Public Event TranslateErrorCompleted As TranslateErrorCompletedEventHandler
        
        Public Event GetConnectionsServerErrorLocationCompleted As GetConnectionsServerErrorLocationCompletedEventHandler
        
        Public Event GetSettingsCompleted As GetSettingsCompletedEventHandler
        
        Public Event SendFollowUpEmailCompleted As SendFollowUpEmailCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call. The base class serializes the array entries against this method's
        ''' parameters by position, so their order must match the signature. A SOAP fault or
        ''' transport failure surfaces as an exception, and the empty reply is discarded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/AddToLog", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddToLog(ByVal ticket As String, ByVal ServerID As String, ByVal Login As String, ByVal LocalTime As String, ByVal IsTech As Boolean, ByVal Product As eProducts, ByVal Verson As String, ByVal Browser As String)
            Me.Invoke("AddToLog", New Object() {ticket, ServerID, Login, LocalTime, IsTech, Product, Verson, Browser})
        End Sub
        
        Public Overloads Sub AddToLogAsync(ByVal ticket As String, ByVal ServerID As String, ByVal Login As String, ByVal LocalTime As String, ByVal IsTech As Boolean, ByVal Product As eProducts, ByVal Verson As String, ByVal Browser As String)
            ' Passes Nothing as the user state, so handlers of overlapping calls cannot tell which
            ' call completed.
            Me.AddToLogAsync(ticket, ServerID, Login, LocalTime, IsTech, Product, Verson, Browser, Nothing)
        End Sub
        
        Public Overloads Sub AddToLogAsync(ByVal ticket As String, ByVal ServerID As String, ByVal Login As String, ByVal LocalTime As String, ByVal IsTech As Boolean, ByVal Product As eProducts, ByVal Verson As String, ByVal Browser As String, ByVal userState As Object)
            ' The delegate is created once and cached, so repeated async calls share one callback
            ' instead of allocating a new one each time.
            If (Me.AddToLogOperationCompleted Is Nothing) Then
                Me.AddToLogOperationCompleted = AddressOf Me.OnAddToLogOperationCompleted
            End If
            ' Returns at once. When the reply or error arrives, the base class calls the cached
            ' callback with an InvokeCompletedEventArgs, posted through the synchronization
            ' context captured when the call started.
            Me.InvokeAsync("AddToLog", New Object() {ticket, ServerID, Login, LocalTime, IsTech, Product, Verson, Browser}, Me.AddToLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddToLogOperationCompleted(ByVal arg As Object)
            ' AddToLogCompletedEvent is the hidden backing field of the event and is Nothing when
            ' no handler is attached; the outcome, including any error, is then dropped silently.
            If (Not (Me.AddToLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and user state are forwarded, since there is no return
                ' value to expose.
                RaiseEvent AddToLogCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same blocking pattern as AddToLog with five arguments. Product here is a plain String,
        ''' unlike the typed value AddToLog sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/LogFeature", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LogFeature(ByVal ticket As String, ByVal ServerID As String, ByVal Feature As String, ByVal Product As String, ByVal Version As String)
            Me.Invoke("LogFeature", New Object() {ticket, ServerID, Feature, Product, Version})
        End Sub
        
        Public Overloads Sub LogFeatureAsync(ByVal ticket As String, ByVal ServerID As String, ByVal Feature As String, ByVal Product As String, ByVal Version As String)
            Me.LogFeatureAsync(ticket, ServerID, Feature, Product, Version, Nothing)
        End Sub
        
        Public Overloads Sub LogFeatureAsync(ByVal ticket As String, ByVal ServerID As String, ByVal Feature As String, ByVal Product As String, ByVal Version As String, ByVal userState As Object)
            ' Lazily caches the callback, as in AddToLogAsync.
            If (Me.LogFeatureOperationCompleted Is Nothing) Then
                Me.LogFeatureOperationCompleted = AddressOf Me.OnLogFeatureOperationCompleted
            End If
            Me.InvokeAsync("LogFeature", New Object() {ticket, ServerID, Feature, Product, Version}, Me.LogFeatureOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogFeatureOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the completion is ignored.
            If (Not (Me.LogFeatureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogFeatureCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply arrives as an object array whose first entry is the deserialized
        ''' TranslationResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/TranslateError", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TranslateError(ByVal ticket As String, ByVal ErrorMessage As String) As TranslationResult
            Dim results() As Object = Me.Invoke("TranslateError", New Object() {ticket, ErrorMessage})
            Return CType(results(0),TranslationResult)
        End Function
        
        Public Overloads Sub TranslateErrorAsync(ByVal ticket As String, ByVal ErrorMessage As String)
            ' Convenience overload with no user state.
            Me.TranslateErrorAsync(ticket, ErrorMessage, Nothing)
        End Sub
        
        Public Overloads Sub TranslateErrorAsync(ByVal ticket As String, ByVal ErrorMessage As String, ByVal userState As Object)
            ' Lazily caches the callback, as in the other async methods.
            If (Me.TranslateErrorOperationCompleted Is Nothing) Then
                Me.TranslateErrorOperationCompleted = AddressOf Me.OnTranslateErrorOperationCompleted
            End If
            Me.InvokeAsync("TranslateError", New Object() {ticket, ErrorMessage}, Me.TranslateErrorOperationCompleted, userState)
        End Sub
        
        Private Sub OnTranslateErrorOperationCompleted(ByVal arg As Object)
            If (Not (Me.TranslateErrorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands over the whole result array so that TranslateErrorCompletedEventArgs casts
                ' it only when Result is read, after the error check.
                RaiseEvent TranslateErrorCompleted(Me, New TranslateErrorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the ConnectionsServerHelp array from the first reply slot; its length is
        ''' whatever the service sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/GetConnectionsServerErrorLocation", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetConnectionsServerErrorLocation(ByVal ticket As String) As ConnectionsServerHelp()
            Dim results() As Object = Me.Invoke("GetConnectionsServerErrorLocation", New Object() {ticket})
            Return CType(results(0),ConnectionsServerHelp())
        End Function
        
        Public Overloads Sub GetConnectionsServerErrorLocationAsync(ByVal ticket As String)
            Me.GetConnectionsServerErrorLocationAsync(ticket, Nothing)
        End Sub
        
        Public Overloads Sub GetConnectionsServerErrorLocationAsync(ByVal ticket As String, ByVal userState As Object)
            If (Me.GetConnectionsServerErrorLocationOperationCompleted Is Nothing) Then
                Me.GetConnectionsServerErrorLocationOperationCompleted = AddressOf Me.OnGetConnectionsServerErrorLocationOperationCompleted
            End If
            ' Only one argument travels, so the array has a single element.
            Me.InvokeAsync("GetConnectionsServerErrorLocation", New Object() {ticket}, Me.GetConnectionsServerErrorLocationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetConnectionsServerErrorLocationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetConnectionsServerErrorLocationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event; Result there casts the first slot to the same array
                ' type.
                RaiseEvent GetConnectionsServerErrorLocationCompleted(Me, New GetConnectionsServerErrorLocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one string value by key name and returns the reply string unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/GetSettings", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSettings(ByVal ticket As String, ByVal KeyName As String) As String
            Dim results() As Object = Me.Invoke("GetSettings", New Object() {ticket, KeyName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetSettingsAsync(ByVal ticket As String, ByVal KeyName As String)
            Me.GetSettingsAsync(ticket, KeyName, Nothing)
        End Sub
        
        Public Overloads Sub GetSettingsAsync(ByVal ticket As String, ByVal KeyName As String, ByVal userState As Object)
            If (Me.GetSettingsOperationCompleted Is Nothing) Then
                Me.GetSettingsOperationCompleted = AddressOf Me.OnGetSettingsOperationCompleted
            End If
            ' The reply string reaches handlers through GetSettingsCompletedEventArgs.Result.
            Me.InvokeAsync("GetSettings", New Object() {ticket, KeyName}, Me.GetSettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSettingsCompleted(Me, New GetSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Boolean reply is unboxed from the first result slot.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://escwebservices.ixvolor.com/SendFollowUpEmail", RequestNamespace:="http://escwebservices.ixvolor.com/", ResponseNamespace:="http://escwebservices.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendFollowUpEmail(ByVal ticket As String, ByVal szBody As String, ByVal IsTest As Boolean) As Boolean
            Dim results() As Object = Me.Invoke("SendFollowUpEmail", New Object() {ticket, szBody, IsTest})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SendFollowUpEmailAsync(ByVal ticket As String, ByVal szBody As String, ByVal IsTest As Boolean)
            ' Convenience overload with no user state.
            Me.SendFollowUpEmailAsync(ticket, szBody, IsTest, Nothing)
        End Sub
        
        Public Overloads Sub SendFollowUpEmailAsync(ByVal ticket As String, ByVal szBody As String, ByVal IsTest As Boolean, ByVal userState As Object)
            If (Me.SendFollowUpEmailOperationCompleted Is Nothing) Then
                Me.SendFollowUpEmailOperationCompleted = AddressOf Me.OnSendFollowUpEmailOperationCompleted
            End If
            Me.InvokeAsync("SendFollowUpEmail", New Object() {ticket, szBody, IsTest}, Me.SendFollowUpEmailOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendFollowUpEmailOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendFollowUpEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the Boolean through Result, which throws if the call failed or was
                ' cancelled.
                RaiseEvent SendFollowUpEmailCompleted(Me, New SendFollowUpEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base, which cancels the pending call started with the same user state;
        ''' its Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing address counts as not local, so the constructor and Url setter can call
            ' this before any address is set.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed string, and that
            ' exception leaves the Url setter or constructor unhandled.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Reply type of TranslateError. The XmlType namespace must match the service schema for
    ''' XmlSerializer to map reply elements onto these properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.ixvolor.com/")>  _
    Public Class TranslationResult
        
        ''' <summary>
        ''' Stays 0 when the reply carries no matching element, because XmlSerializer leaves missing
        ''' members at their defaults.
        ''' </summary>
        Private errorIDField As Integer
        
        Private causeDescriptionField As String
        
        ''' <summary>
        ''' Holds the address string as the service sent it; it is not parsed here.
        ''' </summary>
        Private articleURLField As String
        
        Public Property ErrorID() As Integer
            Get
                Return Me.errorIDField
            End Get
            Set
                Me.errorIDField = value
            End Set
        End Property
        
        Public Property CauseDescription() As String
            Get
                Return Me.causeDescriptionField
            End Get
            Set
                Me.causeDescriptionField = value
            End Set
        End Property
        
        Public Property ArticleURL() As String
            Get
                Return Me.articleURLField
            End Get
            Set
                Me.articleURLField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Element type of the array returned by GetConnectionsServerErrorLocation. XmlSerializer fills
    ''' each instance through the public properties, leaving the integers at 0 and Url at Nothing
    ''' for elements the reply omits.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.ixvolor.com/")>  _
    Public Class ConnectionsServerHelp
        
        Private processIdField As Integer
        
        ''' <summary>
        ''' Kept as a raw integer; this file assigns no meaning to its values.
        ''' </summary>
        Private processStatusField As Integer
        
        Private urlField As String
        
        Public Property ProcessId() As Integer
            Get
                Return Me.processIdField
            End Get
            Set
                Me.processIdField = value
            End Set
        End Property
        
        Public Property ProcessStatus() As Integer
            Get
                Return Me.processStatusField
            End Get
            Set
                Me.processStatusField = value
            End Set
        End Property
        
        Public Property Url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the raw result array from InvokeAsync. The constructor is Friend, so only code in this
    ''' assembly creates instances.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TranslateErrorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As TranslationResult
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error, or
                ' an InvalidOperationException after cancellation, so the cast below never runs on
                ' a failed call. Handlers should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TranslationResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as TranslateErrorCompletedEventArgs, but it yields the ConnectionsServerHelp
    ''' array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetConnectionsServerErrorLocationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ConnectionsServerHelp()
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ConnectionsServerHelp())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the single string reply of GetSettings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reached only after the error check, so results holds a real reply here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the Boolean reply of SendFollowUpEmail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendFollowUpEmailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' As in the other args classes, reading Result on a failed or cancelled call
                ' throws rather than returning a default.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
End Namespace
