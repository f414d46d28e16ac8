' Form-showing contract fed an ESCProperties object and a logon name, returning a Boolean.
Option Strict Off
Option Explicit On

Public Interface IAgreementReserveBackload

    Sub SetProperties(ByRef Prop As ESCProperties)


    Sub Dispose()


    Function ShowForm() As Boolean


    Property LogonName() As String

End Interface
