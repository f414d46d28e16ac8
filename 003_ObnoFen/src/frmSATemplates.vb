Imports System.IO

''' <summary>
''' Picks a memorized agreement template to load, or names one to save. Templates are kept as files
''' (name.xml) in the company's agreement template folder; the first line of a file holds its
''' description.
''' </summary>
Public Class frmSATemplates
    Friend SaveMode As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The folder the templates of the company are kept in (created when missing).
    ''' </summary>
    Friend Shared Function Folder(ByVal Prop As ESCProperties) As String
        Dim szCompany As String = Prop.ConnectionObject.DefaultDatabase & ""
        Dim szPath As String = Path.Combine(ApplicationDataPath(), "Agreement Templates", szCompany)
        If Not Directory.Exists(szPath) Then Directory.CreateDirectory(szPath)
        Return szPath
    End Function

    Friend Shared Function Description(ByVal FileName As String) As String
        Dim szFirst As String = File.ReadAllLines(FileName).FirstOrDefault & ""
        Return IIf(szFirst.StartsWith("<!--") AndAlso szFirst.EndsWith("-->"), szFirst.Substring(4, Math.Max(szFirst.Length - 7, 0)), "")
    End Function

    Friend Sub Fill(ByVal Prop As ESCProperties)
        lvTemplates.Items.Clear()
        For Each szFile As String In Directory.GetFiles(Folder(Prop), "*.xml").OrderBy(Function(f) f)
            lvTemplates.Items.Add(New ListViewItem(New String() {Path.GetFileNameWithoutExtension(szFile), Description(szFile)}))
        Next
        lblName.Visible = SaveMode
        txtName.Visible = SaveMode
        lblDesc.Visible = SaveMode
        txtDesc.Visible = SaveMode
    End Sub

    Private Sub lvTemplates_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvTemplates.SelectedIndexChanged
        If lvTemplates.SelectedItems.Count = 0 Then Return
        txtName.Text = lvTemplates.SelectedItems(0).Text
        txtDesc.Text = lvTemplates.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click, lvTemplates.DoubleClick
        If txtName.Text.Trim.Length = 0 OrElse txtName.Text.IndexOfAny(Path.GetInvalidFileNameChars) >= 0 Then
            ShowMessageBox(IIf(SaveMode, "Enter a name for the template.", "Select a template."), MsgBoxStyle.Information, "Agreement Templates")
            Return
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
