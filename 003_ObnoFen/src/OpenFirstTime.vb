''' <summary>
''' The first-run choice (frmOpenFirstTime, "Welcome"): 0 = use the sample company, 1 = start a new
''' company, 2 = open an existing one; -1 when the window is cancelled.
''' </summary>
Public Class OpenFirstTime
    Implements IOpenFirstTime

    Public Function ShowForm() As Integer Implements IOpenFirstTime.ShowForm
        Using frm As New frmOpenFirstTime
            frm.Selected = 0
            If frm.ShowDialog() <> DialogResult.OK Then Return -1
            Return frm.Selected
        End Using
    End Function
End Class
