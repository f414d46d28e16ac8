' Shows the send-support dialog modally with the given properties and customer number, then
' disposes the form once the dialog closes.
Imports SolveTia

Public Class SendSupport
    Implements ISendSupport

    Public Sub ShowForm(ByVal objProperties As RENBEDORProperties, ByVal szRENBEDORCustomerNumber As String) Implements ISendSupport.ShowForm
        Dim frmSS = New frmSendSupport
        With frmSS
            .SetProperties(objProperties)
            .RENBEDORCustomerNumber = szRENBEDORCustomerNumber
            .ShowDialog()
            .Dispose()
        End With
        frmSS = Nothing
    End Sub

End Class
