''' <summary>
''' A dialog for editing notes text, with toolbar tools that insert bracketed fill codes at the
''' caret. The properties given to SetProperties are handed to the text box on Load, so they must be
''' set before the form is shown. Closing with cmdExit returns DialogResult OK.
''' </summary>
Friend Class frmSpellCheckText
    Private m_Prop As RENBEDORProperties
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
    End Sub
    Public Property Notes() As String
        Get
            ' Reading runs the text through FixUnicode, while setting assigns it unchanged.
            Return FixUnicode(txtNotes.Text)
        End Get
        Set(ByVal Value As String)
            txtNotes.Text = Value
        End Set
    End Property
    Public Sub DisableFillCodes()
        ' Hiding the toolbar removes the only way to insert fill codes.
        tb.Visible = False
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Select Case e.Tool.Key
            ' This key is matched but inserts nothing.
            Case "Insert"
            Case "Agreement Number"
                ' Assigning SelectedText replaces any selection, or inserts at the caret when
                ' nothing is selected.
                txtNotes.SelectedText = "[AGREEMENT]"
            Case "Location Address"
                txtNotes.SelectedText = "[LOCATION]"
            Case "Period Beginning"
                txtNotes.SelectedText = "[BEGIN_DATE]"
            Case "Period Ending"
                txtNotes.SelectedText = "[END_DATE]"
        End Select
    End Sub
    Private Sub frmServAgrInvExp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtNotes.SetProperties(m_Prop)
    End Sub
    Private Sub txtNotes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.Enter
        ' As a Static local, the flag is kept for each form instance, so the caret moves to the
        ' start only on the first Enter.
        Static FirstTime As Boolean = False
        If FirstTime = False Then
            txtNotes.SelectionStart = 0
            txtNotes.SelectionLength = 0
            FirstTime = True
        End If
    End Sub
End Class
