' The caller sets FormType and calls SetPropertiesObject before showing the form, because the Load
' handler needs both to query SalesTemplate. Only names of that type are listed, in order, and the
' first one is selected. OK or a double-click closes with DialogResult.OK when a name is selected,
' and the caller then reads SelectedName.
Imports ADODB

''' <summary>
''' Lists the memorized templates of one document type (FormType) to pick the one to load.
''' </summary>
Public Class frmSalesTemplateSearch
    Private m_objProperties As RENBEDORProperties

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property FormType As SalesRecordBase.InvoiceTypeEnum = SalesRecordBase.InvoiceTypeEnum.Normal

    Public ReadOnly Property SelectedName As String
        Get
            Return lstNames.Text
        End Get
    End Property

    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties)
        m_objProperties = objProperties
    End Sub

    Private Sub frmSalesTemplateSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lstNames.Items.Clear()
        ' FormType is passed as its integer value to fill the ? parameter of the query.
        Dim rs As SolveTia.Recordset = ParamOpen(m_objProperties.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Name] FROM [SalesTemplate] WHERE [Type] = ? ORDER BY [Name]", CInt(FormType))
        Do While Not rs.EOF
            lstNames.Items.Add(rs.Fields("Name").Value & "")
            rs.MoveNext()
        Loop
        rs.Close()
        ' With no templates of this type nothing is selected, so OK does nothing.
        If lstNames.Items.Count > 0 Then lstNames.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lstNames.DoubleClick
        ' No selection means the dialog stays open rather than returning an empty name.
        If lstNames.SelectedIndex < 0 Then Return
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
