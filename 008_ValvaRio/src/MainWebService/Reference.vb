' Defines the data contracts exchanged with the main web service: a per-user settings record that
' nests a middle-tier endpoint configuration, and a product-versions list that carries an array of
' product records. Each class keeps its values in private fields behind properties. Each setter
' writes the field and calls the class's own RaisePropertyChanged, but only when the new value
' differs from the stored one. The DataMember attributes fix element order, which elements must be
' present and which are left out when Nothing, so both ends of the exchange must agree on them.
' Each class also keeps incoming elements it cannot match in ExtensionData, so they are written
' back out on a read-modify-write round trip.
Option Strict On
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Runtime.Serialization
Imports System.ComponentModel

Namespace MainWebService
    
    ''' <summary>
    ''' Holds one settings record: two identity strings, a master Enabled flag, ten further Enabled
    ''' flags, four Licenses counts, a Tier value, a nested MiddleTierConfiguration120051 and an
    ''' ErrorDescription. On the wire ServerID comes first because it has no Order, then Name
    ''' through MiddleTierConfiguration by ascending Order from 1 to 19. An element arriving out of
    ''' that sequence is not matched to its member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="WebUserSettings120051", [Namespace]:="http://webservices.example/"),  _
     System.SerializableAttribute()>  _
    Public Class WebUserSettings120051
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Skipped by Serializable-style formatters; only the data contract serializer uses it,
        ''' filling it through ExtensionData with elements that match no member.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a Serializable formatter accept a stream without this field instead
        ''' of failing. The Boolean and Integer fields below lack the mark, so such a stream must
        ''' contain them.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServerIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NameField As String
        
        ''' <summary>
        ''' Value-type fields start as False or 0, so a new instance reports every flag off and
        ''' every count zero until set or read from the wire.
        ''' </summary>
        Private EnabledField As Boolean
        
        Private EnabledFOField As Boolean
        
        Private EnabledMWField As Boolean
        
        Private EnabledMOField As Boolean
        
        Private EnabledVTField As Boolean
        
        Private EnabledAHSField As Boolean
        
        Private EnabledSQField As Boolean
        
        Private EnabledAtRField As Boolean
        
        Private EnabledPSField As Boolean
        
        Private EnabledSaasField As Boolean
        
        Private EnabledCRMField As Boolean
        
        ''' <summary>
        ''' Plain Integer counts with no bounds enforced anywhere in this class.
        ''' </summary>
        Private LicensesFOField As Integer
        
        Private LicensesMWField As Integer
        
        Private LicensesMOField As Integer
        
        Private LicensesVTField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ErrorDescriptionField As String
        
        ''' <summary>
        ''' Compared with Equals in its setter, like the Boolean and Integer fields, rather than by
        ''' reference.
        ''' </summary>
        Private TierField As eTier120051
        
        ''' <summary>
        ''' Holds a reference to the nested object. The setter stores the caller's instance as is,
        ''' so later edits made through either reference change the same object.
        ''' </summary>
        Private MiddleTierConfigurationField As MiddleTierConfiguration120051
        
        ''' <summary>
        ''' The data contract serializer writes unmatched elements into this on read and emits them
        ''' again on write. Unlike the data members, the setter raises no PropertyChanged.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing value is left out of the output rather than
        ''' written as a nil element. An empty string is not the default, so it is still written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property ServerID() As String
            Get
                Return Me.ServerIDField
            End Get
            Set
                ' Strings are compared by reference. Assigning the same instance does nothing, but
                ' assigning a different instance with equal text still stores it and raises the
                ' event.
                If (Object.ReferenceEquals(Me.ServerIDField, value) <> true) Then
                    Me.ServerIDField = value
                    Me.RaisePropertyChanged("ServerID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Name() As String
            Get
                Return Me.NameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NameField, value) <> true) Then
                    Me.NameField = value
                    Me.RaisePropertyChanged("Name")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired makes deserialization fail when the Enabled element is absent. False is still
        ''' written, because EmitDefaultValue keeps its default of true here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property Enabled() As Boolean
            Get
                Return Me.EnabledField
            End Get
            Set
                ' Equals compares by value. Setting True when already True leaves everything as
                ' is, while going from False to True stores the value and raises PropertyChanged
                ' with "Enabled".
                If (Me.EnabledField.Equals(value) <> true) Then
                    Me.EnabledField = value
                    Me.RaisePropertyChanged("Enabled")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same required, value-compared pattern as Enabled, at Order 3. The string passed to
        ''' RaisePropertyChanged must match the property name, or bound listeners will look for the
        ''' wrong property.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property EnabledFO() As Boolean
            Get
                Return Me.EnabledFOField
            End Get
            Set
                If (Me.EnabledFOField.Equals(value) <> true) Then
                    Me.EnabledFOField = value
                    Me.RaisePropertyChanged("EnabledFO")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property EnabledMW() As Boolean
            Get
                Return Me.EnabledMWField
            End Get
            Set
                If (Me.EnabledMWField.Equals(value) <> true) Then
                    Me.EnabledMWField = value
                    Me.RaisePropertyChanged("EnabledMW")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=5)>  _
        Public Property EnabledMO() As Boolean
            Get
                Return Me.EnabledMOField
            End Get
            Set
                If (Me.EnabledMOField.Equals(value) <> true) Then
                    Me.EnabledMOField = value
                    Me.RaisePropertyChanged("EnabledMO")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=6)>  _
        Public Property EnabledVT() As Boolean
            Get
                Return Me.EnabledVTField
            End Get
            Set
                If (Me.EnabledVTField.Equals(value) <> true) Then
                    Me.EnabledVTField = value
                    Me.RaisePropertyChanged("EnabledVT")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each flag raises its own event independently. Changing several flags in a row produces
        ''' one notification per changed flag, in the order they are set.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=7)>  _
        Public Property EnabledAHS() As Boolean
            Get
                Return Me.EnabledAHSField
            End Get
            Set
                If (Me.EnabledAHSField.Equals(value) <> true) Then
                    Me.EnabledAHSField = value
                    Me.RaisePropertyChanged("EnabledAHS")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=8)>  _
        Public Property EnabledSQ() As Boolean
            Get
                Return Me.EnabledSQField
            End Get
            Set
                If (Me.EnabledSQField.Equals(value) <> true) Then
                    Me.EnabledSQField = value
                    Me.RaisePropertyChanged("EnabledSQ")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=9)>  _
        Public Property EnabledAtR() As Boolean
            Get
                Return Me.EnabledAtRField
            End Get
            Set
                If (Me.EnabledAtRField.Equals(value) <> true) Then
                    Me.EnabledAtRField = value
                    Me.RaisePropertyChanged("EnabledAtR")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=10)>  _
        Public Property EnabledPS() As Boolean
            Get
                Return Me.EnabledPSField
            End Get
            Set
                If (Me.EnabledPSField.Equals(value) <> true) Then
                    Me.EnabledPSField = value
                    Me.RaisePropertyChanged("EnabledPS")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required at Order 11. A reader expecting the earlier Orders must find this element after
        ''' EnabledPS.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=11)>  _
        Public Property EnabledSaas() As Boolean
            Get
                Return Me.EnabledSaasField
            End Get
            Set
                If (Me.EnabledSaasField.Equals(value) <> true) Then
                    Me.EnabledSaasField = value
                    Me.RaisePropertyChanged("EnabledSaas")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=12)>  _
        Public Property EnabledCRM() As Boolean
            Get
                Return Me.EnabledCRMField
            End Get
            Set
                If (Me.EnabledCRMField.Equals(value) <> true) Then
                    Me.EnabledCRMField = value
                    Me.RaisePropertyChanged("EnabledCRM")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required Integer count at Order 13. Zero is always written, and the setter applies no
        ''' range check, so a negative number is stored and sent as given.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=13)>  _
        Public Property LicensesFO() As Integer
            Get
                Return Me.LicensesFOField
            End Get
            Set
                ' Integer Equals is a plain value comparison. Going from 5 to 5 raises nothing,
                ' and going from 5 to 6 raises "LicensesFO".
                If (Me.LicensesFOField.Equals(value) <> true) Then
                    Me.LicensesFOField = value
                    Me.RaisePropertyChanged("LicensesFO")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=14)>  _
        Public Property LicensesMW() As Integer
            Get
                Return Me.LicensesMWField
            End Get
            Set
                If (Me.LicensesMWField.Equals(value) <> true) Then
                    Me.LicensesMWField = value
                    Me.RaisePropertyChanged("LicensesMW")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=15)>  _
        Public Property LicensesMO() As Integer
            Get
                Return Me.LicensesMOField
            End Get
            Set
                If (Me.LicensesMOField.Equals(value) <> true) Then
                    Me.LicensesMOField = value
                    Me.RaisePropertyChanged("LicensesMO")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=16)>  _
        Public Property LicensesVT() As Integer
            Get
                Return Me.LicensesVTField
            End Get
            Set
                If (Me.LicensesVTField.Equals(value) <> true) Then
                    Me.LicensesVTField = value
                    Me.RaisePropertyChanged("LicensesVT")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional string at Order 17. When Nothing it is omitted from output, and a missing
        ''' element on read leaves the field Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=17)>  _
        Public Property ErrorDescription() As String
            Get
                Return Me.ErrorDescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ErrorDescriptionField, value) <> true) Then
                    Me.ErrorDescriptionField = value
                    Me.RaisePropertyChanged("ErrorDescription")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required at Order 18. The stored value is written even when it is the type's default.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=18)>  _
        Public Property Tier() As eTier120051
            Get
                Return Me.TierField
            End Get
            Set
                If (Me.TierField.Equals(value) <> true) Then
                    Me.TierField = value
                    Me.RaisePropertyChanged("Tier")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired combined with EmitDefaultValue false means a Nothing value cannot be written.
        ''' The data contract serializer raises a SerializationException instead of omitting the
        ''' element, and on read the element must be present.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, EmitDefaultValue:=false, Order:=19)>  _
        Public Property MiddleTierConfiguration() As MiddleTierConfiguration120051
            Get
                Return Me.MiddleTierConfigurationField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MiddleTierConfigurationField, value) <> true) Then
                    Me.MiddleTierConfigurationField = value
                    Me.RaisePropertyChanged("MiddleTierConfiguration")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden PropertyChangedEvent field, which RaisePropertyChanged
        ''' reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by every data-member setter after the field has been updated, so a handler that
        ''' reads the property back sees the new value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local means the null check and the call use the same
            ' handler list, even if a subscriber detaches in between.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread before the setter returns. An
                ' exception thrown by a handler propagates out of the property assignment.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds a ConfigurationID plus a primary and an alternate address, each with a port number.
    ''' ConfigurationID, PrimaryAddress and PrimaryPort have no Order and are written first in
    ''' alphabetical order, followed by AlternateAddress at Order 3 and AlternatePort at Order 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MiddleTierConfiguration120051", [Namespace]:="http://webservices.example/"),  _
     System.SerializableAttribute()>  _
    Public Class MiddleTierConfiguration120051
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ConfigurationIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrimaryAddressField As String
        
        ''' <summary>
        ''' Integer port with no range limit; it stays 0 until assigned.
        ''' </summary>
        Private PrimaryPortField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AlternateAddressField As String
        
        Private AlternatePortField As Integer
        
        ''' <summary>
        ''' Same round-trip holder as in the settings class. Setting it raises no change
        ''' notification.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted from output when Nothing. On read, an absent element leaves the field Nothing
        ''' rather than failing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property ConfigurationID() As String
            Get
                Return Me.ConfigurationIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ConfigurationIDField, value) <> true) Then
                    Me.ConfigurationIDField = value
                    Me.RaisePropertyChanged("ConfigurationID")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property PrimaryAddress() As String
            Get
                Return Me.PrimaryAddressField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PrimaryAddressField, value) <> true) Then
                    Me.PrimaryAddressField = value
                    Me.RaisePropertyChanged("PrimaryAddress")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required on read. A port of 0 is still written, because only the string members use
        ''' EmitDefaultValue false.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property PrimaryPort() As Integer
            Get
                Return Me.PrimaryPortField
            End Get
            Set
                ' Compared by value, so assigning the current port number again raises no event.
                If (Me.PrimaryPortField.Equals(value) <> true) Then
                    Me.PrimaryPortField = value
                    Me.RaisePropertyChanged("PrimaryPort")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 3 skips 1 and 2. Only the relative order matters, so this element still follows
        ''' the three unordered members.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property AlternateAddress() As String
            Get
                Return Me.AlternateAddressField
            End Get
            Set
                If (Object.ReferenceEquals(Me.AlternateAddressField, value) <> true) Then
                    Me.AlternateAddressField = value
                    Me.RaisePropertyChanged("AlternateAddress")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required at Order 4, so it must be the last element on read. A missing alternate port
        ''' fails deserialization even when AlternateAddress is absent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property AlternatePort() As Integer
            Get
                Return Me.AlternatePortField
            End Get
            Set
                If (Me.AlternatePortField.Equals(value) <> true) Then
                    Me.AlternatePortField = value
                    Me.RaisePropertyChanged("AlternatePort")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps an array of WebProductListRecord items together with an ErrorDescription. Both members
    ''' are optional and left out when Nothing, so an instance with neither set serializes to an
    ''' empty element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="WebProductVersionsList120051", [Namespace]:="http://webservices.example/"),  _
     System.SerializableAttribute()>  _
    Public Class WebProductVersionsList120051
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Array of nested records. Nothing here limits its length or forbids Nothing entries.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WebProductsListField() As WebProductListRecord
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ErrorDescriptionField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Compared by reference, so replacing the array raises PropertyChanged but changing
        ''' elements inside the current array raises nothing. An empty array is still written; only
        ''' Nothing is omitted.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property WebProductsList() As WebProductListRecord()
            Get
                Return Me.WebProductsListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.WebProductsListField, value) <> true) Then
                    Me.WebProductsListField = value
                    Me.RaisePropertyChanged("WebProductsList")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places this after WebProductsList, which has no Order. When Nothing it is
        ''' dropped from output.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property ErrorDescription() As String
            Get
                Return Me.ErrorDescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ErrorDescriptionField, value) <> true) Then
                    Me.ErrorDescriptionField = value
                    Me.RaisePropertyChanged("ErrorDescription")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same notification helper as in the other classes: it reads the event's backing field
        ''' once and invokes it only when someone is subscribed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The local copy keeps the null test and the call on one delegate instance, even if a
            ' handler is removed between them.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' One product entry made of five strings. Product and Version have no Order and come first
    ''' alphabetically, then MinVersion, URL and PatchURL at Orders 2 to 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="WebProductListRecord", [Namespace]:="http://webservices.example/"),  _
     System.SerializableAttribute()>  _
    Public Class WebProductListRecord
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Every field in this record is an optional string, so a stream with none of them still
        ''' reads, leaving all five Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProductField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MinVersionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private URLField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PatchURLField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Product() As String
            Get
                Return Me.ProductField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ProductField, value) <> true) Then
                    Me.ProductField = value
                    Me.RaisePropertyChanged("Product")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Version and MinVersion are plain strings. Nothing in this class parses or compares them,
        ''' so any ordering between versions is left to the caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Version() As String
            Get
                Return Me.VersionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VersionField, value) <> true) Then
                    Me.VersionField = value
                    Me.RaisePropertyChanged("Version")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 2 places it after both unordered members, Product and Version.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property MinVersion() As String
            Get
                Return Me.MinVersionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MinVersionField, value) <> true) Then
                    Me.MinVersionField = value
                    Me.RaisePropertyChanged("MinVersion")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as given, with no format check. Omitted from output when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property URL() As String
            Get
                Return Me.URLField
            End Get
            Set
                If (Object.ReferenceEquals(Me.URLField, value) <> true) Then
                    Me.URLField = value
                    Me.RaisePropertyChanged("URL")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Last element, at Order 4, and optional like the rest. A missing element leaves the field
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property PatchURL() As String
            Get
                Return Me.PatchURLField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PatchURLField, value) <> true) Then
                    Me.PatchURLField = value
                    Me.RaisePropertyChanged("PatchURL")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only by the data-member setters; ExtensionData changes never raise it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reading the backing field into a local lets the test and the invocation agree on one
            ' handler list.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Sends the instance itself as sender, so one handler attached to several records
                ' can tell them apart.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
