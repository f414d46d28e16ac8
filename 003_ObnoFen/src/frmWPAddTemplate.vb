''' <summary>
''' Names a new word-processor template and picks the template it starts from (or a blank page):
''' TemplateName is the new name, TemplateID the starting template's ID ("" for blank).
''' </summary>
Public Class frmWPAddTemplate

    Private m_IDs As New List(Of String)

    Public Sub New()
        InitializeComponent()
        lstTemplates.Items.Add("(Blank page)")
        m_IDs.Add("")
        lstTemplates.SelectedIndex = 0
    End Sub

    Public Sub AddTemplate(ByVal Name As String, ByVal ID As String)
        lstTemplates.Items.Add(Name)
        m_IDs.Add(ID)
    End Sub

    Public ReadOnly Property TemplateID() As String
        Get
            Return m_IDs(Math.Max(0, lstTemplates.SelectedIndex))
        End Get
    End Property

    Public ReadOnly Property TemplateName() As String
        Get
            Return txtName.Text.Trim
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If TemplateName.Length = 0 Then
            ShowMessageBox("Enter a name for the template.", MsgBoxStyle.Exclamation, "Add Template")
            txtName.Focus()
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
