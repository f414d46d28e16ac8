''' <summary>
''' Dialog for editing note text, where toolbar tools insert bracketed placeholder tokens at the
''' caret and replace any selected text.
''' </summary>
Friend Class frmServAgrInvExp

    Public Property Notes() As String
        Get
            Return txtNotes.Text
        End Get
        Set(ByVal Value As String)
            txtNotes.Text = Value
        End Set
    End Property

    Public Sub DisableFillCodes()
        ' Hiding the toolbar removes the only way to insert tokens and leaves plain text editing.
        tb.Visible = False
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        ' Setting OK before Close makes ShowDialog return OK when this button is used.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub tb_ToolClick(ByVal eventSender As Object, ByVal eventArgs As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Dim szTool As String = eventArgs.Tool.Key
        Select Case szTool
            Case "Insert"
                ' The Insert tool adds no text, and any key not listed below does nothing either.
                Exit Sub
            Case "Agreement Number"
                txtNotes.SelectedText = "[AGREEMENT]"
            Case "Location Address"
                txtNotes.SelectedText = "[LOCATION]"
            Case "Period Beginning"
                txtNotes.SelectedText = "[BEGIN_DATE]"
            Case "Period Ending"
                txtNotes.SelectedText = "[END_DATE]"
        End Select
    End Sub

End Class
