''' <summary>
''' Makes the form a borderless, non-top-level child so that it can be embedded in and fill a host
''' window.
''' </summary>
Friend Class frmMemorizedTransactionViewInh
    Inherits ObnoFen.frmMemorizedTransactionView

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        SetBounds(0, 0, width, height)
    End Sub

    Public Sub New()
        MyBase.New()
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        SetTopLevel(False)
    End Sub

End Class
