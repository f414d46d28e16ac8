''' <summary>
''' Picks the template a new word-processor document is written from (or a blank document):
''' TemplateID and TemplateName are those of the template chosen ("" for blank).
''' </summary>
Public Class frmWPAddDocument

    Private m_IDs As New List(Of String)

    Public Sub New()
        InitializeComponent()
        lstTemplates.Items.Add("(Blank document)")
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
            If lstTemplates.SelectedIndex <= 0 Then Return ""
            Return CStr(lstTemplates.SelectedItem)
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lstTemplates.DoubleClick
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
