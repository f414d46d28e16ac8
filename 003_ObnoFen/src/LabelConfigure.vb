''' <summary>
''' Exposes a label configuration form through ILabelConfigure, forwarding the connection and
''' properties to it, so SetConnection and SetProperties belong before ShowDialog, which initializes
''' and shows it modally.
''' </summary>
Public Class LabelConfigure
    Implements ILabelConfigure

    Private frm As frmLabelConfigure

    Public Sub New()
        MyBase.New()
        frm = New frmLabelConfigure
    End Sub

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements ILabelConfigure.SetConnection
        frm.SetConnection(Conn)
    End Sub
    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements ILabelConfigure.SetProperties
        frm.SetProperties(Prop)
    End Sub
    Public Sub ShowDialog() Implements ObnoFen.ILabelConfigure.ShowDialog
        frm.Initialize()
        frm.ShowDialog()
        ' The form is built once in the constructor and disposed here after the modal dialog
        ' closes.
        frm.Dispose()
    End Sub
End Class
