' Turns frmDashboard into a borderless, non-top-level child form with key preview, which SetSize
' stretches from the parent's top-left corner.
Option Explicit On
Friend Class frmDashboardInh
    Inherits frmDashboard

    Public Sub New()
        MyBase.New()

        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.SetTopLevel(False)
        Me.KeyPreview = True
    End Sub

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        Me.SetBounds(0, 0, width, height)
    End Sub
End Class
