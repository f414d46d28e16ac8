' Describes the vendor web service's SOAP operations as a service contract that a channel or
' client proxy can call. Each of the six operations takes a request message whose single Body
' member becomes, unwrapped, the body element named after the operation. Each returns a response
' whose Body element is named after the operation plus Response and holds one result member. The
' body classes list their parameters as ordered data members in the service namespace, and the
' licence record and tier enum fix their own XML type names.
Option Strict On
Option Explicit On

Namespace MainWebService

    ''' <summary>Release tier of the vendor's product versions.</summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="eTier120051", [Namespace]:="http://webservices.example/")>  _
    Public Enum eTier120051
        ''' <summary>
        ''' Serialized as the text Release; a reply carrying a tier name not listed here fails to
        ''' deserialize rather than mapping to a default.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()> Release
        ''' <summary>
        ''' Member names are the wire values, so renaming either one changes what is sent and what
        ''' is accepted.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()> Beta
    End Enum

    ''' <summary>The vendor account's licence record that GetLicenseInformation returns.</summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="LicenseInformation120059", [Namespace]:="http://webservices.example/")>  _
    Public Class LicenseInformation120059
        ''' <summary>
        ''' Omitted from the XML when Nothing; a reply without the element leaves it Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public Property Email As String
        ''' <summary>
        ''' No EmitDefaultValue setting, so zero is still written; Order fixes the element sequence,
        ''' which the serializer writes and expects in ascending order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)> Public Property ESC_Price As Decimal
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)> Public Property ESC_Quantity As Decimal
        ''' <summary>
        ''' A Date is always emitted, so an unset record carries Date.MinValue rather than no
        ''' element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)> Public Property ESC_ExpireDate As Date
        ''' <summary>
        ''' Nullable and emitted by default, so Nothing travels as a nil element instead of being
        ''' left out; callers must test HasValue before reading it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)> Public Property ESC_SaInactive As System.Nullable(Of Boolean)
        ''' <summary>
        ''' Like Email, left out when Nothing; callers see Nothing here whenever the reply has no
        ''' such element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=5)> Public Property ErrorDescription As String
    End Class

    ''' <summary>
    ''' ConfigurationName is the contract name a client endpoint in the configuration file must use,
    ''' so changing this string breaks the match with that endpoint.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute([Namespace]:="http://webservices.example/", ConfigurationName:="ValvaRio.MainWebService.MainWebService120059Soap")>  _
    Public Interface MainWebService120059Soap
        ''' <summary>
        ''' Action is sent as the SOAP action of the request and must match the service's operation;
        ''' ReplyAction "*" lets any reply action through unchecked.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/GetDetailsByServerID", ReplyAction:="*")>  _
        Function GetDetailsByServerID(ByVal request As GetDetailsByServerIDRequest) As GetDetailsByServerIDResponse
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/GetProductVersionsByVersion", ReplyAction:="*")>  _
        Function GetProductVersionsByVersion(ByVal request As GetProductVersionsByVersionRequest) As GetProductVersionsByVersionResponse
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/CheckVersion", ReplyAction:="*")>  _
        Function CheckVersion(ByVal request As CheckVersionRequest) As CheckVersionResponse
        ''' <summary>
        ''' Takes the account's email and password and answers with a LicenseInformation120059
        ''' record.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/GetLicenseInformation", ReplyAction:="*")>  _
        Function GetLicenseInformation(ByVal request As GetLicenseInformationRequest) As GetLicenseInformationResponse
        ''' <summary>
        ''' Sends the new licence count along with the credentials and answers with a plain string
        ''' result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/UpdateLicenseMW", ReplyAction:="*")>  _
        Function UpdateLicenseMW(ByVal request As UpdateLicenseMWRequest) As UpdateLicenseMWResponse
        ''' <summary>
        ''' Takes only the email, no password, and answers with a string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservices.example/RecoverLicensePassword", ReplyAction:="*")>  _
        Function RecoverLicensePassword(ByVal request As RecoverLicensePasswordRequest) As RecoverLicensePasswordResponse
    End Interface

    ''' <summary>
    ''' IsWrapped False puts the Body member straight into the SOAP body, so its own element name
    ''' below is the one the service sees as the operation element.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class GetDetailsByServerIDRequest
        ''' <summary>
        ''' Name and Namespace here give the element GetDetailsByServerID in the service namespace;
        ''' Order 0 places it first, and it is the only body member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetDetailsByServerID", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As GetDetailsByServerIDRequestBody
    End Class

    ''' <summary>
    ''' Its data members are written as child elements of the operation element, in this namespace.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class GetDetailsByServerIDRequestBody
        ''' <summary>
        ''' Both strings are omitted when Nothing, so a request without a ticket sends no ticket
        ''' element at all instead of an empty one.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public ticket As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> Public ServerID As String
    End Class

    ''' <summary>
    ''' Response messages mirror the request: unwrapped, with one Body member.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class GetDetailsByServerIDResponse
        ''' <summary>
        ''' The service's reply body element must carry this name and namespace to be read into
        ''' Body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetDetailsByServerIDResponse", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As GetDetailsByServerIDResponseBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class GetDetailsByServerIDResponseBody
        ''' <summary>
        ''' Nothing when the reply omits the element, so callers must test it before use.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public GetDetailsByServerIDResult As WebUserSettings120051
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class GetProductVersionsByVersionRequest
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetProductVersionsByVersion", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As GetProductVersionsByVersionRequestBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class GetProductVersionsByVersionRequestBody
        ''' <summary>
        ''' Three strings sent in the order ticket, Version, ServerID; any left Nothing is dropped
        ''' from the message.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public ticket As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> Public Version As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)> Public ServerID As String
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class GetProductVersionsByVersionResponse
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetProductVersionsByVersionResponse", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As GetProductVersionsByVersionResponseBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class GetProductVersionsByVersionResponseBody
        ''' <summary>
        ''' Only the result element; Nothing when the service sends none.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public GetProductVersionsByVersionResult As WebProductVersionsList120051
    End Class

    ''' <summary>
    ''' CheckVersion takes the same three parameters as GetProductVersionsByVersion, but its reply
    ''' carries only a string.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class CheckVersionRequest
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CheckVersion", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As CheckVersionRequestBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class CheckVersionRequestBody
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public ticket As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> Public Version As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)> Public ServerID As String
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class CheckVersionResponse
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CheckVersionResponse", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As CheckVersionResponseBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class CheckVersionResponseBody
        ''' <summary>
        ''' A plain string; Nothing when the reply leaves the element out.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public CheckVersionResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class GetLicenseInformationRequest
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLicenseInformation", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As GetLicenseInformationRequestBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class GetLicenseInformationRequestBody
        ''' <summary>
        ''' Credentials go in ticket, Email, Password order; an email left Nothing is dropped rather
        ''' than sent empty.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public ticket As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> Public Email As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)> Public Password As String
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class GetLicenseInformationResponse
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLicenseInformationResponse", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As GetLicenseInformationResponseBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class GetLicenseInformationResponseBody
        ''' <summary>
        ''' The whole licence record; its own property order is fixed in LicenseInformation120059.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public GetLicenseInformationResult As LicenseInformation120059
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class UpdateLicenseMWRequest
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateLicenseMW", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As UpdateLicenseMWRequestBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class UpdateLicenseMWRequestBody
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public ticket As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> Public Email As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)> Public Password As String
        ''' <summary>
        ''' Unlike the strings, NewLicenses is always written: with Email Nothing, ticket and
        ''' Password set and NewLicenses 0, the body holds ticket, Password and a NewLicenses
        ''' element of 0, but no Email.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)> Public NewLicenses As Integer
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class UpdateLicenseMWResponse
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateLicenseMWResponse", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As UpdateLicenseMWResponseBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class UpdateLicenseMWResponseBody
        ''' <summary>
        ''' The update's outcome as a string; Nothing if the element is absent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public UpdateLicenseMWResult As String
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class RecoverLicensePasswordRequest
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RecoverLicensePassword", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As RecoverLicensePasswordRequestBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class RecoverLicensePasswordRequestBody
        ''' <summary>
        ''' Only ticket and Email are sent; either is dropped when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public ticket As String
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> Public Email As String
    End Class

    <System.ServiceModel.MessageContractAttribute(IsWrapped:=False)>  _
    Public Class RecoverLicensePasswordResponse
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RecoverLicensePasswordResponse", [Namespace]:="http://webservices.example/", Order:=0)>  _
        Public Body As RecoverLicensePasswordResponseBody
    End Class

    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://webservices.example/")>  _
    Public Class RecoverLicensePasswordResponseBody
        ''' <summary>
        ''' The recovery result as a string, read from the RecoverLicensePasswordResult element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> Public RecoverLicensePasswordResult As String
    End Class

End Namespace
