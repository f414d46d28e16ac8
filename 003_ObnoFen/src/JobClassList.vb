''' <summary>
''' Holds job classes in an array that always ends with one spare, unfilled slot, so the count is
''' the array length minus one. Fill rebuilds the list from the JobClass table in name order through
''' Clear and Add. The lookups then scan only the filled slots by index.
''' </summary>
<Serializable()> Public Class JobClassList
    Implements IJobClassList

    '****************************************************************
    'Define the list structure
    '****************************************************************
    Private Structure ClassStruct
        Dim ID As String
        Dim Name As String
        Dim Inactive As Boolean
    End Structure

    Public Sub Add(ByVal ID As String, ByVal Name As String, ByVal Inactive As Boolean) Implements IJobClassList.Add

        Dim lUpper As Integer

        lUpper = m_Class.Length - 1

        With m_Class(lUpper)
            .ID = ID
            .Name = Name
            .Inactive = Inactive
        End With

        ReDim Preserve m_Class(lUpper + 1)

    End Sub

    '****************************************************************
    'Public Methods
    '****************************************************************
    Public Sub Clear() Implements IJobClassList.Clear
        ' redim the m_Class array
        ReDim m_Class(0)   'ubound is 0
    End Sub

    Public Function Count() As Integer Implements IJobClassList.Count
        ' Leaves out the trailing spare slot.
        Count = m_Class.Length - 1
    End Function

    Public Sub Fill(ByRef Conn As SolveTia.DatabaseConnection) Implements IJobClassList.Fill
        Dim rsTemp As New SolveTia.Recordset()

        ' Clearing first makes repeated Fill calls replace the list rather than append duplicates.
        Clear()

        With rsTemp
            '' retrieve the Classs from table if any exist
            .Open("SELECT JobClassID, Name, Inactive FROM JobClass ORDER BY Name", Conn)

            While Not .EOF
                Add(.Fields("JobClassID").Value, .Fields("Name").Value, .Fields("Inactive").Value)
                .MoveNext()
            End While

            .Close()
        End With
    End Sub

    Public Function IDFromName(ByVal Name As String) As String Implements IJobClassList.IDFromName

        Dim i As Integer

        ' Treating Nothing as an empty string lets ToUpper run. The match ignores case, the first
        ' match wins, and an empty string comes back when nothing matches.
        If Name Is Nothing Then Name = ""

        For i = 0 To Count() - 1
            If ItemName(i).ToUpper() = Name.ToUpper() Then
                IDFromName = ItemID(i)
                Exit Function
            End If
        Next i

        IDFromName = ""

    End Function

    Public Function ItemName(ByVal Index As Integer) As String Implements IJobClassList.ItemName
        ItemName = m_Class(Index).Name
    End Function

    Public Function NameFromId(ByVal ID As String) As String Implements IJobClassList.NameFromId
        Dim i As Integer

        ' Same rules as IDFromName: Nothing becomes an empty string, the match ignores case, and
        ' the first match wins.
        If ID Is Nothing Then ID = ""

        For i = 0 To Count() - 1
            If ItemID(i).ToUpper() = ID.ToUpper() Then
                NameFromId = ItemName(i)
                Exit Function
            End If
        Next i

        NameFromId = ""

    End Function

    '****************************************************************
    'Constructor to initialize a new list
    '****************************************************************
    Public Sub New()
        ' Starts with the single spare slot that Add and Count rely on.
        ReDim m_Class(0)
    End Sub

    Public Function Inactive(ByVal Index As Integer) As Boolean Implements IJobClassList.Inactive
        Inactive = m_Class(Index).Inactive
    End Function

    Public Function ItemID(ByVal Index As Integer) As String Implements IJobClassList.ItemID
        ItemID = m_Class(Index).ID
    End Function

    <System.NonSerialized()> Private m_Class() As ClassStruct

End Class
