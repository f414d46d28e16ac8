''' <summary>Picks a character of the document's font to insert (the font's printable characters up to 255).</summary>
Public Class SymbolSelect
    Implements ISymbolSelect

    Private m_szSelected As String = ""
    ''' <summary>
    ''' True until OK is pressed with a character selected; closing the window any other way leaves
    ''' it True.
    ''' </summary>
    Private m_bCancelled As Boolean = True
    ''' <summary>
    ''' The form's font until SetFont runs. SetFont has to come before the form loads, because the
    ''' buttons take this font when they are built.
    ''' </summary>
    Private m_Font As Font = Me.Font

    Public Sub SetFont(ByVal FontName As String, ByVal Bold As Boolean, ByVal Italic As Boolean, ByVal Underline As Boolean) Implements ISymbolSelect.SetFont
        Dim style As FontStyle = FontStyle.Regular
        If Bold Then style = style Or FontStyle.Bold
        If Italic Then style = style Or FontStyle.Italic
        If Underline Then style = style Or FontStyle.Underline
        ' The size is always 12 points; only the name and the style come from the caller.
        m_Font = New Font(FontName, 12, style)
    End Sub

    Private Sub SymbolSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Codes 33 to 255 without 127 to 160 (delete, the C1 control range and the no-break
        ' space), which makes 94 + 95 = 189 buttons; code 65, for example, shows "A".
        For code As Integer = 33 To 255
            If code >= 127 AndAlso code < 161 Then Continue For
            Dim btn As New Button With {.Text = ChrW(code), .Font = m_Font, .Size = New Size(28, 28), .Margin = New Padding(1), .FlatStyle = FlatStyle.Flat}
            AddHandler btn.Click, Sub(s, a)
                                      ' A single click only selects, and the label shows the
                                      ' choice.
                                      m_szSelected = CType(s, Button).Text
                                      lblSelected.Text = m_szSelected
                                  End Sub
            ' A double click confirms through OK, whose handler sets the cancelled flag from the
            ' selection.
            AddHandler btn.DoubleClick, Sub(s, a) btnOK.PerformClick()
            pnlSymbols.Controls.Add(btn)
        Next
    End Sub

    Public Function SelectedSymbol() As String Implements ISymbolSelect.SelectedSymbol
        Return m_szSelected
    End Function

    Public Function Cancelled() As Boolean Implements ISymbolSelect.Cancelled
        Return m_bCancelled
    End Function

    ''' <summary>
    ''' The result of ShowDialog is dropped; callers read Cancelled and SelectedSymbol afterwards.
    ''' </summary>
    Private Sub ShowDialogSymbol() Implements ISymbolSelect.ShowDialog
        MyBase.ShowDialog()
    End Sub

    Private Sub DisposeSymbol() Implements ISymbolSelect.Dispose
        MyBase.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Pressing OK with nothing selected counts as cancelled.
        m_bCancelled = m_szSelected.Length = 0
        Me.Close()
    End Sub

End Class
