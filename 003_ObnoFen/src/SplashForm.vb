''' <summary>
''' Shows frmSplash modally and disposes it after the dialog closes.
''' </summary>
Public Class SplashForm
    Implements ISplashForm

    Public Sub Show() Implements ISplashForm.Show

        Dim frm As New frmSplash
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
