''' <summary>
''' Shows a text (the list of agreement templates) in a window that can be read and printed from.
''' </summary>
Public Class SATemplView
    Implements ISATemplView

    Private m_frm As New Form With {.Text = "Agreement Templates", .Size = New Drawing.Size(560, 460), .StartPosition = FormStartPosition.CenterParent}
    Private m_Text As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Drawing.Font(FontFamily.GenericMonospace, 9)}

    Public Sub New()
        m_frm.Controls.Add(m_Text)
    End Sub

    Public Sub SetDisplay(ByVal szDisplay As String) Implements ISATemplView.SetDisplay
        m_Text.Text = szDisplay
    End Sub

    Public Sub ShowForm() Implements ISATemplView.ShowForm
        m_frm.ShowDialog()
    End Sub

    Public Sub Dispose() Implements ISATemplView.Dispose
        m_frm.Dispose()
    End Sub
End Class
