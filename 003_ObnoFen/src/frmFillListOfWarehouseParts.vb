''' <summary>
''' Dialog that lets the user pick a warehouse and choose whether to include zero quantities; the
''' caller reads these choices through the read-only properties after it closes. SetProperties must
''' be called before the form loads, because Load takes the database connection from the stored
''' properties object to fill the warehouse combo. OK closes the dialog only when a warehouse is
''' selected.
''' </summary>
Public Class frmFillListOfWarehouseParts
    Private m_objProperties As RENBEDORProperties = Nothing

    Public Sub New()

        'Add any initialization after the InitializeComponent() call.
        InitializeComponent()

    End Sub

    Public ReadOnly Property WarehouseID() As Object
        Get
            ' Returns the combo's selected value unconverted, while the warehouse name comes from
            ' its text.
            Return cbWarehouse.Value
        End Get
    End Property
    Public ReadOnly Property Warehouse() As String
        Get
            Return cbWarehouse.Text
        End Get
    End Property

    Public ReadOnly Property ZeroQuantities() As Boolean
        Get
            Return chkZeroQuantities.Checked
        End Get
    End Property
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp(Me.Text)
    End Sub

    Private Sub frmFillListOfWarehouseParts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'fill warehouse combo box
        Call cbWarehouse.SetConnection(m_objProperties.ConnectionObject)
        cbWarehouse.FillNameValue(ctlADOFillCombo.FillTypeEnum.Warehouse, "", "", False)

    End Sub
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_objProperties = Prop

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click

        ' An empty or missing selection keeps the dialog open and returns focus to the combo.
        If (String.IsNullOrEmpty(Me.cbWarehouse.Value)) Then
            ShowMessageBox("You must select a warehouse", MsgBoxStyle.Information, "Warehouse Error")
            cbWarehouse.Focus()
        Else
            ' An OK result tells the caller that the warehouse properties hold a valid choice.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click

        'cancel out of the form
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
End Class
