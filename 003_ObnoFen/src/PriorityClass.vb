' Keeps an ordered list of priority entries with their colors and tags, added one at a time and
' read back by position, by ID or by tag. The array always keeps one spare trailing slot, so Count
' is Length - 1 and the searches stop at Length - 2. AddWin32 converts a Win32 color integer and
' then passes it through Add.
Imports ObnoFen.ESCDispatchBoard

#Region "  Definitions Module  "
Public Class PriorityClass
    Implements RENBEDORDispatchBoard.IPriority

	Private Structure PriorityStruct
		Dim ID As Integer
		Dim Name As String
		Dim Order As Integer
		Dim Color As System.Drawing.Color
		Dim Tag As String
	End Structure

	Private aPriority() As PriorityStruct

	''' <summary>
	''' Color arrives as Object and is converted to System.Drawing.Color on assignment, so any value
	''' that is not a Color throws InvalidCastException. The entry fills the spare slot, and the
	''' array then grows by one.
	''' </summary>
	Shadows Sub Add(ByVal ID As Integer, ByVal Name As String, ByVal Order As Integer, ByVal Color As Object, ByVal Tag As String) Implements IPriority.Add
		Dim i As Integer = aPriority.Length - 1

		aPriority(i).Name = Name
		aPriority(i).ID = ID
		aPriority(i).Order = Order
		aPriority(i).Color = Color
		aPriority(i).Tag = Tag
		ReDim Preserve aPriority(i + 1)

	End Sub

	Shadows Sub AddWin32(ByVal ID As Integer, ByVal Name As String, ByVal Order As Integer, ByVal Color As Integer, ByVal Tag As String) Implements IPriority.AddWin32
		Add(ID, Name, Order, System.Drawing.ColorTranslator.FromWin32(Color), Tag)
	End Sub

	''' <summary>
	''' No range check here, unlike ColorFromID: an index outside the array throws.
	''' </summary>
	Shadows Function Color(ByVal Item As Integer) As Object Implements IPriority.Color
		Color = aPriority(Item).Color
	End Function

	''' <summary>
	''' Scans only the real entries. The first entry with a matching ID wins, and an unknown ID
	''' gives Black.
	''' </summary>
	Shadows Function ColorFromID(ByVal ID As Integer) As Object Implements IPriority.ColorFromID
		Dim i As Integer
		For i = 0 To aPriority.Length - 2
			If aPriority(i).ID = ID Then
				ColorFromID = aPriority(i).Color
				Exit Function
			End If
		Next i
		ColorFromID = System.Drawing.Color.Black
	End Function

    Function Count() As Integer Implements IPriority.Count
        Count = aPriority.Length - 1
    End Function

	Shadows Sub Dispose() Implements IPriority.Dispose
		ReDim aPriority(0)
	End Sub

	Shadows Sub FillCombo(ByVal txtPriority As Object) Implements IPriority.FillCombo

	End Sub

    Shadows Function ID(ByVal Item As Integer) As Integer Implements IPriority.ID
        ID = aPriority(Item).ID
    End Function

    Shadows Sub Load() Implements IPriority.Load

    End Sub

    Shadows Function Name(ByVal Item As Integer) As String Implements IPriority.Name
        Name = aPriority(Item).Name
    End Function

    Shadows Function Order(ByVal Item As Integer) As Integer Implements IPriority.Order
        Order = aPriority(Item).Order
    End Function

    Sub New()
        ReDim aPriority(0)
    End Sub

    Shadows Sub Clear() Implements IPriority.Clear
        ReDim aPriority(0)
    End Sub

	''' <summary>
	''' Returns the position of the first entry whose tag matches, or -1; the spare slot is never
	''' compared.
	''' </summary>
	Function IndexFromTag(ByVal Tag As String) As Integer Implements IPriority.IndexFromTag
		Dim i As Integer
		For i = 0 To aPriority.Length - 2
			If aPriority(i).Tag = Tag Then
				IndexFromTag = i
				Exit Function
			End If
		Next i
		IndexFromTag = -1
	End Function


End Class
#End Region
