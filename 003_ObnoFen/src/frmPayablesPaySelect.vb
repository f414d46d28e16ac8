' Lets the user pick a payment date and a vendor; OK copies both into fields that callers read
' through PayDate and Vendor after the form closes. SetConnection must run before the vendor box
' is entered, because the box fills from that connection.
Imports SolveTia

Friend Class frmPayablesPaySelect
    Private m_PayDate As DateTime = Nothing
    Private m_Vendor As String = ""

    Private m_Conn As DatabaseConnection

    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub

    Private Sub cbPayTo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPayTo.Enter
        ' The list loads only on the first entry, while it is still empty.
        If cbPayTo.Items.Count = 0 Then
            cbPayTo.SetConnection(m_Conn)
            cbPayTo.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
        End If
    End Sub

    Private Sub frmPayablesPaySelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpDate.Value = Nothing
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' If the form closes without OK, PayDate keeps its default and Vendor stays empty.
        m_PayDate = CDate(dtpDate.Value)
        m_Vendor = cbPayTo.Value
        Me.Close()

    End Sub

    Public ReadOnly Property PayDate() As DateTime
        Get
            Return m_PayDate
        End Get
    End Property


    Public ReadOnly Property Vendor() As String
        Get
            Return m_Vendor
        End Get
    End Property
End Class
