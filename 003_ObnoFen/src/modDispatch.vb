Option Strict Off
Option Explicit On
''' <summary>
''' Helpers the dispatch classes call unqualified: a field's value as text, and growing the
''' two-dimensional technician table while keeping what it holds.
''' </summary>
Module modDispatch
    ''' <summary>
    ''' The field's value as a String; Null and Nothing give "".
    ''' </summary>
    Public Function dbStr(ByVal Field As Object) As String
        If Field Is Nothing Then Return ""
        Dim v As Object = Field.Value
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return CStr(v)
    End Function

    ''' <summary>
    ''' Resizes Table to (Rows, Cols) upper bounds. ReDim Preserve can only change the last
    ''' dimension, so the cells that still fit are copied into the new array.
    ''' </summary>
    Public Sub RedimStringArray(ByRef Table(,) As String, ByVal Rows As Integer, ByVal Cols As Integer)
        Dim NewTable(Rows, Cols) As String
        If Table IsNot Nothing Then
            For i As Integer = 0 To Math.Min(Rows, UBound(Table, 1))
                For j As Integer = 0 To Math.Min(Cols, UBound(Table, 2))
                    NewTable(i, j) = Table(i, j)
                Next
            Next
        End If
        Table = NewTable
    End Sub
End Module
