''' <summary>
''' The payment form as a child window: borderless and not top-level, so the host places it in its
''' own window and sizes it with SetSize.
''' </summary>
Friend Class frmReceivablesPaymentsInh
    Inherits frmReceivablesPayments

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.SetTopLevel(False)
    End Sub

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        Me.SetBounds(0, 0, width, height)
    End Sub
End Class
