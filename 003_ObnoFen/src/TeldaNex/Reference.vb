' Provides a SOAP-over-HTTP client for five remote operations on formula records: listing formula
' names for a customer number, listing names or whole records filtered by an integer type,
' uploading one record with a password, and fetching one record by name. Each operation has a
' blocking method that hands its arguments to Invoke and unpacks the reply array, and two Async
' overloads that route completion through a lazily created callback into a public event with a
' typed arguments object. The endpoint address is read from application settings when the client
' is constructed. The Url and UseDefaultCredentials overrides share one flag, so that credentials
' switched on automatically for a local endpoint are switched off again when the address moves
' elsewhere. TaxFormula130001 is the XML-serializable record that the upload and fetch operations
' exchange.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace TeldaNex
    
    ''' <summary>
    ''' The binding attribute ties every SoapDocumentMethod below to one named binding and
    ''' namespace. The base SoapHttpClientProtocol does the HTTP transport, XML serialization and
    ''' asynchronous dispatch for each call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="TeldaNex130001Soap", [Namespace]:="http://prtax.ixvolor.com/")>  _
    Public Class TeldaNex130001
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these callback fields stays Nothing until the first Async call of its operation
        ''' and is then reused. A single delegate instance therefore serves every later asynchronous
        ''' call of that operation.
        ''' </summary>
        Private FormulaNamesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FormulaNamesByTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FormulasByTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFormulaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FormulaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays False only while the constructor itself has turned on default credentials for a
        ''' local endpoint. Any assignment through UseDefaultCredentials sets it to True, and the
        ''' Url setter then no longer changes credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint is only known once the settings value has been assigned, so the
        ''' local-endpoint test has to run after that assignment.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.ObnoFen.My.MySettings.Default.ObnoFen_TeldaNex_TeldaNex130001
            ' For a localhost address on port 1024 or above, default credentials are turned on and
            ' the flag is left False, marking the choice as automatic. Any other address leaves
            ' the credentials at the base default and marks the choice as explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the address can undo credentials that were
        ''' switched on automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The check runs against the old address, before it is overwritten. Example: the
                ' constructor loaded a localhost address on port 8080, so credentials were enabled
                ' automatically. Assigning a remote host's address then turns them off. Assigning
                ' another localhost port above 1023 keeps them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The base property is written directly so that the explicit-choice flag stays
                    ' False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that every caller assignment is recorded as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once this is True, later Url changes leave the credential setting as the caller
                ' chose it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each of the five events is raised only when at least one handler is attached at the
        ''' moment the asynchronous reply arrives.
        ''' </summary>
        Public Event FormulaNamesCompleted As FormulaNamesCompletedEventHandler
        
        Public Event FormulaNamesByTypeCompleted As FormulaNamesByTypeCompletedEventHandler
        
        Public Event FormulasByTypeCompleted As FormulasByTypeCompletedEventHandler
        
        Public Event UploadFormulaCompleted As UploadFormulaCompletedEventHandler
        
        Public Event FormulaCompleted As FormulaCompletedEventHandler
        
        ''' <summary>
        ''' Blocks until the reply arrives. szError is sent in the request and overwritten by the
        ''' value the service returns in it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/FormulaNames", RequestNamespace:="http://prtax.ixvolor.com/", ResponseNamespace:="http://prtax.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FormulaNames(ByVal szCustNumber As String, ByRef szError As String) As String()
            ' The Object array must follow the parameter order of this method, because Invoke
            ' serializes it by position. In the reply, index 0 is the return value and index 1 the
            ' out value of szError.
            Dim results() As Object = Me.Invoke("FormulaNames", New Object() {szCustNumber, szError})
            szError = CType(results(1),String)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' szError is ByVal in the Async forms, so the updated value reaches the caller only
        ''' through the event's szError property, not through this argument.
        ''' </summary>
        Public Overloads Sub FormulaNamesAsync(ByVal szCustNumber As String, ByVal szError As String)
            Me.FormulaNamesAsync(szCustNumber, szError, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed to the base class and comes back in the completed event. It is also
        ''' the key that CancelAsync uses to find this call.
        ''' </summary>
        Public Overloads Sub FormulaNamesAsync(ByVal szCustNumber As String, ByVal szError As String, ByVal userState As Object)
            ' Creating the delegate lazily avoids allocating callbacks for operations that are
            ' never called asynchronously.
            If (Me.FormulaNamesOperationCompleted Is Nothing) Then
                Me.FormulaNamesOperationCompleted = AddressOf Me.OnFormulaNamesOperationCompleted
            End If
            Me.InvokeAsync("FormulaNames", New Object() {szCustNumber, szError}, Me.FormulaNamesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this with an InvokeCompletedEventArgs, so the cast below holds for
        ''' any completion it reports. That includes failures and cancellations, which arrive with
        ''' Error or Cancelled set.
        ''' </summary>
        Private Sub OnFormulaNamesOperationCompleted(ByVal arg As Object)
            ' FormulaNamesCompletedEvent is the hidden backing delegate of the event. It is
            ' Nothing when no handler is attached, and then the reply is dropped.
            If (Not (Me.FormulaNamesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged, so a failed call
                ' still raises the event and the failure only surfaces when Result or szError is
                ' read.
                RaiseEvent FormulaNamesCompleted(Me, New FormulaNamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Works like FormulaNames, with iFormulaType serialized as an integer between the customer
        ''' number and szError.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/FormulaNamesByType", RequestNamespace:="http://prtax.ixvolor.com/", ResponseNamespace:="http://prtax.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FormulaNamesByType(ByVal szCustNumber As String, ByVal iFormulaType As Integer, ByRef szError As String) As String()
            ' The request order is customer number, type, then error text. Reordering this array
            ' would send the values under the wrong element names.
            Dim results() As Object = Me.Invoke("FormulaNamesByType", New Object() {szCustNumber, iFormulaType, szError})
            szError = CType(results(1),String)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Both overloads end in the same callback, and the shorter one passes Nothing as
        ''' userState.
        ''' </summary>
        Public Overloads Sub FormulaNamesByTypeAsync(ByVal szCustNumber As String, ByVal iFormulaType As Integer, ByVal szError As String)
            Me.FormulaNamesByTypeAsync(szCustNumber, iFormulaType, szError, Nothing)
        End Sub
        
        Public Overloads Sub FormulaNamesByTypeAsync(ByVal szCustNumber As String, ByVal iFormulaType As Integer, ByVal szError As String, ByVal userState As Object)
            If (Me.FormulaNamesByTypeOperationCompleted Is Nothing) Then
                Me.FormulaNamesByTypeOperationCompleted = AddressOf Me.OnFormulaNamesByTypeOperationCompleted
            End If
            Me.InvokeAsync("FormulaNamesByType", New Object() {szCustNumber, iFormulaType, szError}, Me.FormulaNamesByTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnFormulaNamesByTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.FormulaNamesByTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FormulaNamesByTypeCompleted(Me, New FormulaNamesByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns full TaxFormula130001 records for the type instead of names only. The reply
        ''' element is deserialized into that array type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/FormulasByType", RequestNamespace:="http://prtax.ixvolor.com/", ResponseNamespace:="http://prtax.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FormulasByType(ByVal szCustNumber As String, ByVal iFormulaType As Integer, ByRef szError As String) As TaxFormula130001()
            Dim results() As Object = Me.Invoke("FormulasByType", New Object() {szCustNumber, iFormulaType, szError})
            szError = CType(results(1),String)
            Return CType(results(0),TaxFormula130001())
        End Function
        
        Public Overloads Sub FormulasByTypeAsync(ByVal szCustNumber As String, ByVal iFormulaType As Integer, ByVal szError As String)
            Me.FormulasByTypeAsync(szCustNumber, iFormulaType, szError, Nothing)
        End Sub
        
        Public Overloads Sub FormulasByTypeAsync(ByVal szCustNumber As String, ByVal iFormulaType As Integer, ByVal szError As String, ByVal userState As Object)
            If (Me.FormulasByTypeOperationCompleted Is Nothing) Then
                Me.FormulasByTypeOperationCompleted = AddressOf Me.OnFormulasByTypeOperationCompleted
            End If
            ' Reuses the single cached callback, so overlapping calls are told apart only by their
            ' userState.
            Me.InvokeAsync("FormulasByType", New Object() {szCustNumber, iFormulaType, szError}, Me.FormulasByTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnFormulasByTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.FormulasByTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FormulasByTypeCompleted(Me, New FormulasByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the Boolean result from index 0 together with the error text the service writes
        ''' back. The password travels in the request body next to the record.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/UploadFormula", RequestNamespace:="http://prtax.ixvolor.com/", ResponseNamespace:="http://prtax.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadFormula(ByVal formula As TaxFormula130001, ByVal szPassword As String, ByRef szError As String) As Boolean
            Dim results() As Object = Me.Invoke("UploadFormula", New Object() {formula, szPassword, szError})
            szError = CType(results(1),String)
            ' Under Option Strict Off, this CType converts the deserialized reply object to
            ' Boolean at run time.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UploadFormulaAsync(ByVal formula As TaxFormula130001, ByVal szPassword As String, ByVal szError As String)
            Me.UploadFormulaAsync(formula, szPassword, szError, Nothing)
        End Sub
        
        ''' <summary>
        ''' The formula object is serialized when the request is sent.
        ''' </summary>
        Public Overloads Sub UploadFormulaAsync(ByVal formula As TaxFormula130001, ByVal szPassword As String, ByVal szError As String, ByVal userState As Object)
            If (Me.UploadFormulaOperationCompleted Is Nothing) Then
                Me.UploadFormulaOperationCompleted = AddressOf Me.OnUploadFormulaOperationCompleted
            End If
            Me.InvokeAsync("UploadFormula", New Object() {formula, szPassword, szError}, Me.UploadFormulaOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadFormulaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFormulaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFormulaCompleted(Me, New UploadFormulaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches one record by name for a customer number. The argument order is name first,
        ''' unlike the other operations, which start with the customer number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://prtax.ixvolor.com/Formula", RequestNamespace:="http://prtax.ixvolor.com/", ResponseNamespace:="http://prtax.ixvolor.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Formula(ByVal szName As String, ByVal szCustNumber As String, ByRef szError As String) As TaxFormula130001
            Dim results() As Object = Me.Invoke("Formula", New Object() {szName, szCustNumber, szError})
            szError = CType(results(1),String)
            ' The result is whatever record the service returned, or Nothing if the reply carried
            ' none.
            Return CType(results(0),TaxFormula130001)
        End Function
        
        Public Overloads Sub FormulaAsync(ByVal szName As String, ByVal szCustNumber As String, ByVal szError As String)
            Me.FormulaAsync(szName, szCustNumber, szError, Nothing)
        End Sub
        
        Public Overloads Sub FormulaAsync(ByVal szName As String, ByVal szCustNumber As String, ByVal szError As String, ByVal userState As Object)
            If (Me.FormulaOperationCompleted Is Nothing) Then
                Me.FormulaOperationCompleted = AddressOf Me.OnFormulaOperationCompleted
            End If
            Me.InvokeAsync("Formula", New Object() {szName, szCustNumber, szError}, Me.FormulaOperationCompleted, userState)
        End Sub
        
        Private Sub OnFormulaOperationCompleted(ByVal arg As Object)
            If (Not (Me.FormulaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FormulaCompleted(Me, New FormulaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call registered under this
        ''' userState. Calls started without a userState cannot be told apart here.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a host named localhost, compared without regard to case, on port
        ''' 1024 or higher. Example: localhost on port 8080 gives True, while localhost on the
        ''' default HTTP port 80 gives False because 80 is below 1024.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or the empty string returns False before a Uri is built. A relative or
            ' malformed address would make the Uri constructor throw a UriFormatException.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Plain data holder for one formula record. XmlSerializer writes each public property as an
    ''' element in the given namespace, in declaration order, and needs the implicit parameterless
    ''' constructor to rebuild it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://prtax.ixvolor.com/")>  _
    Public Class TaxFormula130001
        
        Private nameField As String
        
        Private typeField As Integer
        
        Private formulaField As String
        
        Private dataField As String
        
        ''' <summary>
        ''' Nothing here means the pairs element is left out of the XML. An empty array is
        ''' serialized as an empty element instead.
        ''' </summary>
        Private nameValuePairsField() As TaxFormulaKeyValue130001
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A value type, so an unset record still serializes its type as 0.
        ''' </summary>
        Public Property Type() As Integer
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property Formula() As String
            Get
                Return Me.formulaField
            End Get
            Set
                Me.formulaField = value
            End Set
        End Property
        
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores the given array reference without copying it.
        ''' </summary>
        Public Property NameValuePairs() As TaxFormulaKeyValue130001()
            Get
                Return Me.nameValuePairsField
            End Get
            Set
                Me.nameValuePairsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the reply of an asynchronous FormulaNames call to event handlers. The base class
    ''' holds the error, cancellation flag and userState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FormulaNamesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw reply array from Invoke, with the return value at index 0 and the szError out
        ''' value at index 1.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the completion callback above, can build
        ''' one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws if the call was cancelled or failed, so handlers must
        ''' check Error and Cancelled first or expect the exception here.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        ''' <summary>
        ''' Gives the error text the service returned, guarded in the same way as Result.
        ''' </summary>
        Public ReadOnly Property szError() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout as the names-only arguments class, filled from a by-type names reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FormulaNamesByTypeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0 holds the names array returned for the requested type.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
        Public ReadOnly Property szError() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the record array from an asynchronous FormulasByType call together with the
    ''' service's error text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FormulasByTypeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this after a failed or cancelled call throws instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As TaxFormula130001()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TaxFormula130001())
            End Get
        End Property
        
        Public ReadOnly Property szError() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the Boolean outcome of an asynchronous upload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadFormulaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' On a failure or cancellation the getter throws before the cast, so no default False is
        ''' ever returned in that case.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Returns index 1, the error text the service filled in for this upload.
        ''' </summary>
        Public ReadOnly Property szError() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the single record returned by an asynchronous Formula call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FormulaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Casts index 0 to one record. The service may return Nothing, and that passes through
        ''' unchanged.
        ''' </summary>
        Public ReadOnly Property Result() As TaxFormula130001
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TaxFormula130001)
            End Get
        End Property
        
        ''' <summary>
        ''' Gives the error text that came back with the fetch, after the same failure and
        ''' cancellation check as Result.
        ''' </summary>
        Public ReadOnly Property szError() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
End Namespace
