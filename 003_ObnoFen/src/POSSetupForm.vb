' Shows the point-of-sale setup form modally, handing it the given properties first and disposing
' it after it closes.
Imports SolveTia.RENBEDORBase
Public Class POSSetupForm
    Implements IPOSSetupForm

    Public Sub ShowForm(ByVal objProperties As RENBEDORProperties) Implements IPOSSetupForm.ShowForm
        Dim frm As New frmPOSSetup

        With frm
            .SetProperties(objProperties)

            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
