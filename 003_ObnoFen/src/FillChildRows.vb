Imports System.Text.RegularExpressions

''' <summary>
''' Fills a word-processor table from a collection (equipment, technicians, parts, subtasks,
''' history): the table's row that holds [ROW:Property] codes is repeated once per item with the
''' codes replaced by that item's property values, and the code row itself is removed. A table
''' whose codes are not properties of T is left to another collection.
''' </summary>
Public Class FillChildRows(Of T)

    Private ReadOnly m_TX As TXTextControl.TextControl
    Private ReadOnly m_Table As TXTextControl.Table
    Private Shared ReadOnly s_Code As New Regex("\[ROW:([^\]]+)\]")

    Public Sub New(ByVal TX As TXTextControl.TextControl, ByVal Table As TXTextControl.Table)
        m_TX = TX
        m_Table = Table
    End Sub

    ''' <summary>Character position where line Index of the text starts.</summary>
    Private Function LineStart(ByVal Index As Integer) As Integer
        Dim lines() As String = m_TX.Text.Split(ChrW(10))
        Dim pos As Integer = 0
        For i As Integer = 0 To Index - 1
            pos += lines(i).Length + 1
        Next
        Return pos
    End Function

    ''' <summary>True when the table was this collection's and is filled.</summary>
    Public Function Fill(ByVal Items As Object) As Boolean
        Dim lines() As String = m_TX.Text.Split(ChrW(10))
        For i As Integer = 0 To lines.Length - 1
            Dim matches As MatchCollection = s_Code.Matches(lines(i))
            If matches.Count = 0 Then Continue For
            m_TX.Selection.Start = LineStart(i)
            m_TX.Selection.Length = 0
            If m_TX.Tables.GetItem() IsNot m_Table Then Continue For
            For Each m As Match In matches
                If GetType(T).GetProperty(m.Groups(1).Value) Is Nothing Then Return False
            Next

            Dim szTemplate As String = lines(i)
            Dim list As New List(Of T)
            For Each item As Object In CType(Items, IEnumerable)
                list.Add(CType(item, T))
            Next
            If list.Count > 0 Then m_Table.Rows.Add(TXTextControl.TableAddPosition.After, list.Count)
            For k As Integer = 0 To list.Count - 1
                Dim item As T = list(k)
                Dim szRow As String = s_Code.Replace(szTemplate, Function(m As Match) ValueText(GetType(T).GetProperty(m.Groups(1).Value).GetValue(item, Nothing)))
                Dim nStart As Integer = LineStart(i + 1 + k)
                m_TX.Selection.Start = nStart
                m_TX.Selection.Length = m_TX.Text.Split(ChrW(10))(i + 1 + k).Length
                m_TX.Selection.Text = szRow
            Next
            m_TX.Selection.Start = LineStart(i)
            m_TX.Selection.Length = 0
            m_Table.Rows.Remove()
            Return True
        Next
        Return False
    End Function

    Private Shared Function ValueText(ByVal Value As Object) As String
        If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return ""
        If TypeOf Value Is Date Then Return CDate(Value).ToShortDateString
        Return CStr(Value)
    End Function

End Class
