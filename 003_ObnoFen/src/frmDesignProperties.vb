''' <summary>
''' Edits the options of a designed form (its name and value pairs, such as where the form splits
''' between header and body); a choice list offers its values, separated by "|", ";" or ",".
''' </summary>
Public Class frmDesignProperties

    ''' <summary>
    ''' The design whose options the grid edits. SetFormObject must set it before OK is clicked,
    ''' because the OK handler reads and writes its options.
    ''' </summary>
    Private m_objDesign As clsDesignInvoice

    Public Sub New()
        InitializeComponent()
        With fg
            .Cols.Count = 2
            .Cols.Fixed = 0
            .Rows.Count = 1
            .Cols(0).Caption = "Option"
            .Cols(0).Width = 160
            .Cols(0).AllowEditing = False
            .Cols(1).Caption = "Value"
            .Cols(1).Width = 160
        End With
    End Sub

    Public Sub SetFormObject(ByVal obj As clsDesignInvoice)
        m_objDesign = obj
        ' Row 0 is the caption row, so option i sits in grid row i + 1; a design with three
        ' options gives a four-row grid.
        fg.Rows.Count = obj.OptionsCount + 1
        For i As Integer = 0 To obj.OptionsCount - 1
            With obj.OptionsItem(i)
                fg(i + 1, 0) = .Name
                fg(i + 1, 1) = .Value
            End With
        Next
    End Sub

    Private Function Choices(ByVal ValueList As String) As String()
        ' Appending "" turns Nothing into an empty string. Empty entries are dropped, so "A||B"
        ' gives two choices, and an empty list means any value is accepted.
        Return (ValueList & "").Split(New Char() {"|"c, ";"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Commits a cell that is still being edited, so its text is read by the loop below.
        fg.FinishEditing()
        For i As Integer = 0 To m_objDesign.OptionsCount - 1
            Dim szValue As String = CStr(IIf(fg(i + 1, 1) Is Nothing, "", fg(i + 1, 1))).Trim
            Dim list() As String = Choices(m_objDesign.OptionsItem(i).ValueList)
            ' The match is exact and case-sensitive. A mismatch returns at once, and the options
            ' before it have already been given their new values.
            If list.Length > 0 AndAlso Array.IndexOf(list, szValue) < 0 Then
                ShowMessageBox(m_objDesign.OptionsItem(i).Name & " must be one of: " & String.Join(", ", list), MsgBoxStyle.Exclamation, "Form Options")
                Return
            End If
            m_objDesign.OptionsItem(i).Value = szValue
        Next
        ' Runs only after every option has passed its check.
        m_objDesign.SetSpecialOptions()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
