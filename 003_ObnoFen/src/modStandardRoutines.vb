''' <summary>
''' Holds two helpers: one blanks the text and combo boxes on a form, and the other returns one
''' field of a delimited string.
''' </summary>
Friend Module modStandardRoutines
    Public Sub ClearForm(ByVal frm As Form)
        ' Errors are ignored, and only the form's own top-level controls are checked, by exact
        ' type name.
        On Error Resume Next
        Dim ctl As Control
        For Each ctl In frm.Controls
            If ctl.GetType.Name = "TextBox" Or ctl.GetType.Name = "ComboBox" Then
                ctl.Text = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' The pos argument is 1-based. For "a,b,c" split on "," at pos 2, strt ends at 3 and strp at
    ''' 3, so "b" is returned. At pos 4, no fourth field exists, so an empty string is returned.
    ''' </summary>
    Public Function GetDelim(ByVal str As String, ByVal delm As String, ByVal pos As Integer) As String
        Dim strt As Integer, strp As Integer
        If pos > 1 Then
            strt = 1
            Do
                strt = InStr(strt, str, delm)
                If strt > 0 Then
                    strt = strt + Len(delm)
                End If
                pos = pos - 1
            Loop Until strt = 0 Or pos = 1
            If strt = 0 Then
                GetDelim = ""
                Exit Function
            End If
        Else
            strt = 1
        End If

        strp = InStr(strt, str, delm)
        If strp = 0 Then
            strp = Len(str)
        Else
            strp -= 1
        End If

        GetDelim = Mid(str, strt, strp - strt + 1)
    End Function
End Module
