' Defines XML-serializable data types exchanged with a SOAP web service, plus event-argument types
' that carry the results of its asynchronous calls. The data classes are plain field-backed
' property holders. XmlSerializer fills them from elements in the declared XML namespace, or
' writes them out, mapping each public property to an element of the same name. Each
' completed-event-args class wraps the object array from an asynchronous invocation, together with
' any error, the cancellation flag and the caller's state. Its Result property rethrows a failure
' first, then casts the first array entry to the call's return type. No setter validates anything,
' so range or format checks fall to the code that reads these objects.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MainWebService
    
    ''' <summary>
    ''' Holds a connection configuration with a primary and an alternate address/port pair. The
    ''' XmlType namespace must match the service's schema namespace exactly, or XmlSerializer will
    ''' not recognise the response elements and the properties stay at their defaults. Properties
    ''' serialize in declaration order, so reordering them changes the element order in the message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.example/")>  _
    Public Class MiddleTierConfiguration120051
        
        Private configurationIDField As String
        
        Private primaryAddressField As String
        
        ''' <summary>
        ''' An Integer with no range check. If the element is missing from the XML, the value stays
        ''' 0 rather than signalling absence, so callers cannot tell an omitted port from a literal
        ''' zero.
        ''' </summary>
        Private primaryPortField As Integer
        
        Private alternateAddressField As String
        
        Private alternatePortField As Integer
        
        Public Property ConfigurationID() As String
            Get
                Return Me.configurationIDField
            End Get
            Set
                Me.configurationIDField = value
            End Set
        End Property
        
        Public Property PrimaryAddress() As String
            Get
                Return Me.primaryAddressField
            End Get
            Set
                Me.primaryAddressField = value
            End Set
        End Property
        
        Public Property PrimaryPort() As Integer
            Get
                Return Me.primaryPortField
            End Get
            Set
                Me.primaryPortField = value
            End Set
        End Property
        
        Public Property AlternateAddress() As String
            Get
                Return Me.alternateAddressField
            End Get
            Set
                Me.alternateAddressField = value
            End Set
        End Property
        
        Public Property AlternatePort() As Integer
            Get
                Return Me.alternatePortField
            End Get
            Set
                Me.alternatePortField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries license details for one server ID, together with three message-text fields and an
    ''' ErrorDescription string returned alongside the data. None of the fields depend on each other
    ''' in this class, so consistency, for example between IsEnabled and the dates, is whatever the
    ''' service sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.example/")>  _
    Public Class LicenseInformation120059
        
        Private serverIDField As String
        
        Private emailField As String
        
        Private isEnabledField As Boolean
        
        Private isEnabledMWField As Boolean
        
        Private licensesMWField As Integer
        
        ''' <summary>
        ''' Decimal is used for both price and quantity, so fractional quantities round-trip exactly
        ''' instead of going through binary floating point.
        ''' </summary>
        Private eSC_PriceField As Decimal
        
        Private eSC_QuantityField As Decimal
        
        ''' <summary>
        ''' A non-nullable Date, so a missing element leaves Date.MinValue here. Code that compares
        ''' against today should treat that value as "not supplied" rather than as a real date.
        ''' </summary>
        Private eSC_InvBeginField As Date
        
        Private eSC_ExpireDateField As Date
        
        ''' <summary>
        ''' The only nullable flag in this class. Nothing means the service sent the element as nil,
        ''' or sent no element at all, and is distinct from an explicit False.
        ''' </summary>
        Private eSC_SaInactiveField As System.Nullable(Of Boolean)
        
        Private errorDescriptionField As String
        
        Private textOrderCompleteField As String
        
        Private textUserChargeField As String
        
        Private textSupportRequiredField As String
        
        Public Property ServerID() As String
            Get
                Return Me.serverIDField
            End Get
            Set
                Me.serverIDField = value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property IsEnabled() As Boolean
            Get
                Return Me.isEnabledField
            End Get
            Set
                Me.isEnabledField = value
            End Set
        End Property
        
        Public Property IsEnabledMW() As Boolean
            Get
                Return Me.isEnabledMWField
            End Get
            Set
                Me.isEnabledMWField = value
            End Set
        End Property
        
        Public Property LicensesMW() As Integer
            Get
                Return Me.licensesMWField
            End Get
            Set
                Me.licensesMWField = value
            End Set
        End Property
        
        Public Property ESC_Price() As Decimal
            Get
                Return Me.eSC_PriceField
            End Get
            Set
                Me.eSC_PriceField = value
            End Set
        End Property
        
        Public Property ESC_Quantity() As Decimal
            Get
                Return Me.eSC_QuantityField
            End Get
            Set
                Me.eSC_QuantityField = value
            End Set
        End Property
        
        Public Property ESC_InvBegin() As Date
            Get
                Return Me.eSC_InvBeginField
            End Get
            Set
                Me.eSC_InvBeginField = value
            End Set
        End Property
        
        Public Property ESC_ExpireDate() As Date
            Get
                Return Me.eSC_ExpireDateField
            End Get
            Set
                Me.eSC_ExpireDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable:=true makes XmlSerializer write Nothing as an element marked xsi:nil="true"
        ''' instead of leaving it out. On reading, a nil element becomes Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property ESC_SaInactive() As System.Nullable(Of Boolean)
            Get
                Return Me.eSC_SaInactiveField
            End Get
            Set
                Me.eSC_SaInactiveField = value
            End Set
        End Property
        
        Public Property ErrorDescription() As String
            Get
                Return Me.errorDescriptionField
            End Get
            Set
                Me.errorDescriptionField = value
            End Set
        End Property
        
        Public Property TextOrderComplete() As String
            Get
                Return Me.textOrderCompleteField
            End Get
            Set
                Me.textOrderCompleteField = value
            End Set
        End Property
        
        Public Property TextUserCharge() As String
            Get
                Return Me.textUserChargeField
            End Get
            Set
                Me.textUserChargeField = value
            End Set
        End Property
        
        Public Property TextSupportRequired() As String
            Get
                Return Me.textSupportRequiredField
            End Get
            Set
                Me.textSupportRequiredField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one reachable server entry: identifier, host, port, an integer region code, and
    ''' the times of the last successful and last failed contact. Arrays of these are returned
    ''' through GetMiddleTierServersListCompletedEventArgs.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.example/")>  _
    Public Class MiddleTierConnectionSettings
        
        Private middleTierIDField As String
        
        Private hostField As String
        
        Private portField As Integer
        
        ''' <summary>
        ''' Kept as a plain Integer. This class gives the numbers no meaning and checks no range.
        ''' </summary>
        Private regionField As Integer
        
        ''' <summary>
        ''' LastSuccess cannot be Nothing, so an absent value reads back as Date.MinValue.
        ''' LastFailure, below, is nullable and can express "never failed" directly as Nothing.
        ''' </summary>
        Private lastSuccessField As Date
        
        Private lastFailureField As System.Nullable(Of Date)
        
        Public Property MiddleTierID() As String
            Get
                Return Me.middleTierIDField
            End Get
            Set
                Me.middleTierIDField = value
            End Set
        End Property
        
        Public Property Host() As String
            Get
                Return Me.hostField
            End Get
            Set
                Me.hostField = value
            End Set
        End Property
        
        Public Property Port() As Integer
            Get
                Return Me.portField
            End Get
            Set
                Me.portField = value
            End Set
        End Property
        
        Public Property Region() As Integer
            Get
                Return Me.regionField
            End Get
            Set
                Me.regionField = value
            End Set
        End Property
        
        Public Property LastSuccess() As Date
            Get
                Return Me.lastSuccessField
            End Get
            Set
                Me.lastSuccessField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Marked nillable like ESC_SaInactive. A Nothing value is written as an xsi:nil element,
        ''' so the receiver can distinguish "no failure recorded" from a missing field.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property LastFailure() As System.Nullable(Of Date)
            Get
                Return Me.lastFailureField
            End Get
            Set
                Me.lastFailureField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One row of a product listing, pairing a product name with version and minimum-version
    ''' strings and two URL strings. Versions are kept as text, so any ordering or comparison must
    ''' parse them; comparing them as strings would put "10" before "9".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.example/")>  _
    Public Class WebProductListRecord
        
        Private productField As String
        
        Private versionField As String
        
        Private minVersionField As String
        
        Private uRLField As String
        
        Private patchURLField As String
        
        Public Property Product() As String
            Get
                Return Me.productField
            End Get
            Set
                Me.productField = value
            End Set
        End Property
        
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        Public Property MinVersion() As String
            Get
                Return Me.minVersionField
            End Get
            Set
                Me.minVersionField = value
            End Set
        End Property
        
        Public Property URL() As String
            Get
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
            End Set
        End Property
        
        Public Property PatchURL() As String
            Get
                Return Me.patchURLField
            End Get
            Set
                Me.patchURLField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps an array of product rows with an ErrorDescription string. This is the payload type
    ''' returned by GetProductVersionsByVersionCompletedEventArgs.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://escwebservices.example/")>  _
    Public Class WebProductVersionsList120051
        
        ''' <summary>
        ''' The array may be Nothing when the response carries no list element, so iterate only
        ''' after a null check.
        ''' </summary>
        Private webProductsListField() As WebProductListRecord
        
        Private errorDescriptionField As String
        
        ''' <summary>
        ''' XmlArrayItem with IsNullable:=false serializes each record as a child element of the
        ''' list element and does not write null entries as nil items. On reading, therefore, the
        ''' array holds only records that were present in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property WebProductsList() As WebProductListRecord()
            Get
                Return Me.webProductsListField
            End Get
            Set
                Me.webProductsListField = value
            End Set
        End Property
        
        Public Property ErrorDescription() As String
            Get
                Return Me.errorDescriptionField
            End Get
            Set
                Me.errorDescriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Result holder for the asynchronous GetDetailsByServerID call, typed as
    ''' WebUserSettings120100. Its pattern is the same as in the other event-args classes in this
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDetailsByServerIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw return values of the invocation. Only index 0 is read, so an empty array would
        ''' make Result throw IndexOutOfRangeException once the error and cancel checks pass.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to this assembly, where the asynchronous invoke path
        ''' supplies the results array along with any exception, the cancelled flag and the caller's
        ''' userState token.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base AsyncCompletedEventArgs stores the exception, cancelled flag and userState.
            ' It exposes them as Error, Cancelled and UserState and uses them in
            ' RaiseExceptionIfNecessary.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WebUserSettings120100
            Get
                ' Reading Result after a failed or cancelled call throws here before the array is
                ' touched. When Error is set, a TargetInvocationException wraps it; when Cancelled
                ' is True, an InvalidOperationException is thrown. Check Error and Cancelled first
                ' if the handler must not throw.
                Me.RaiseExceptionIfNecessary
                ' CType performs a checked cast. A Nothing entry yields Nothing, while an object
                ' of another type throws InvalidCastException.
                Return CType(Me.results(0),WebUserSettings120100)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for GetProductVersionsByVersion. The same check-then-cast sequence
    ''' applies, yielding a WebProductVersionsList120051.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProductVersionsByVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the list wrapper rather than the bare array, so callers still need to inspect
        ''' WebProductsList for Nothing and read ErrorDescription.
        ''' </summary>
        Public ReadOnly Property Result() As WebProductVersionsList120051
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WebProductVersionsList120051)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for CheckVersion, whose single result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A String result can be Nothing without error if the service returned no value,
                ' so a non-throwing Result does not guarantee a non-empty answer.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for GetMiddleTierServersList. Result is an array of
    ''' MiddleTierConnectionSettings taken from results(0).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMiddleTierServersListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MiddleTierConnectionSettings()
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts to the array type itself. The array may be Nothing or empty, and both
                ' cases pass the cast without an exception.
                Return CType(Me.results(0),MiddleTierConnectionSettings())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for GetLicenseInformation. Result yields a LicenseInformation120059,
    ''' whose ErrorDescription field is separate from the transport-level Error checked by
    ''' RaiseExceptionIfNecessary.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLicenseInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As LicenseInformation120059
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),LicenseInformation120059)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for UpdateLicenseMW. The outcome arrives only as a String from
    ''' results(0).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateLicenseMWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for RecoverLicensePassword. The result is a String, read through the
    ''' same guarded cast as the other String results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RecoverLicensePasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' As with the other String results, Result either throws for a failed or cancelled call or
        ''' returns whatever string, possibly Nothing, the invocation placed at index 0.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
