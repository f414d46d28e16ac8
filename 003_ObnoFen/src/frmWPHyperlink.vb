''' <summary>Inserts a link at the insertion point of the document: the text shown, then its address.</summary>
Public Class frmWPHyperlink

    Private m_TX As TXTextControl.TextControl

    Public WriteOnly Property TextControl() As Object
        Set(ByVal value As Object)
            m_TX = value
            ' When text is selected it becomes the default link text, and OK replaces it.
            txtText.Text = IIf(m_TX.Selection.Length > 0, m_TX.Selection.Text, "")
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim szAddress As String = txtAddress.Text.Trim
        If szAddress.Length = 0 Then
            ShowMessageBox("Enter the address of the link.", MsgBoxStyle.Exclamation, "Insert Hyperlink")
            Return
        End If
        If InStr(szAddress, "://") = 0 AndAlso InStr(szAddress, "mailto:") = 0 Then szAddress = IIf(InStr(szAddress, "@") > 0, "mailto:", "http://") & szAddress
        ' Assigning Selection.Text replaces the selection or inserts at the caret, giving "text
        ' <address>", or just the address when no text is given.
        m_TX.Selection.Text = IIf(txtText.Text.Trim.Length > 0, txtText.Text.Trim & " <" & szAddress & ">", szAddress)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
