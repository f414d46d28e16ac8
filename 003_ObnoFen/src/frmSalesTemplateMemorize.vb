' SetPropertiesObject has to run before the form is shown, because it is what fills lstNames with
' every template name in SalesTemplate, of all types. TemplateName reads and writes the list's
' text, so a name can be typed or picked from the list. OK closes with DialogResult.OK only for a
' non-empty name, and only after a Yes when that name is already listed. The caller then reads
' TemplateName.
Imports ADODB

''' <summary>
''' Asks the name to memorize the invoice lines under; the names already used are offered, so a
''' template can be stored over.
''' </summary>
Public Class frmSalesTemplateMemorize
    Private m_objProperties As RENBEDORProperties

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties)
        m_objProperties = objProperties
        lstNames.Items.Clear()
        Dim rs As SolveTia.Recordset = ParamOpen(m_objProperties.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Name] FROM [SalesTemplate] ORDER BY [Name]")
        Do While Not rs.EOF
            ' Appending "" turns a null Name into an empty string, so the Add call never gets
            ' DBNull.
            lstNames.Items.Add(rs.Fields("Name").Value & "")
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Public Property TemplateName As String
        Get
            ' Trimmed, so "  Spring " is checked and returned as "Spring".
            Return lstNames.Text.Trim
        End Get
        Set(ByVal value As String)
            lstNames.Text = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If TemplateName.Length = 0 Then
            ShowMessageBox("Enter a name for the template", MsgBoxStyle.Information, "Memorize Template")
            Return
        End If
        ' The check is an exact match against the listed names; Yes goes on to close with OK, and
        ' any other answer leaves the dialog open.
        If lstNames.Items.Contains(TemplateName) AndAlso ShowMessageBox("Template " & TemplateName & " exists. Replace it?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Memorize Template") <> MsgBoxResult.Yes Then Return
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
