' Keeps the list of technicians, each with an ID, name, hours text, an unassigned flag and a tag
' that is used only for lookup. Add appends entries into a spare trailing slot, so ListCount is
' Length - 1, and the properties read or edit entries by index with no range checking.
Imports ObnoFen.ESCDispatchBoard

#Region " Definitions Module "
Public Class TechClass
    Implements RENBEDORDispatchBoard.ITechs

	Private Structure TechStruct
		Dim ID As String
		Dim Name As String
		Dim Hours As String
		Dim Unassigned As Boolean
		Dim Tag As String
	End Structure

	Private aTechs() As TechStruct

	Shadows Property Hours(ByVal Index As Integer) As String Implements ITechs.Hours
		Get
			Hours = aTechs(Index).Hours
		End Get
		Set(ByVal Value As String)
			aTechs(Index).Hours = Value
		End Set
	End Property

	''' <summary>
	''' Default property, so techs(i) gives the ID; it is not part of ITechs.
	''' </summary>
	Default Shadows Property ID(ByVal Index As Integer) As String
		Get
			ID = aTechs(Index).ID
		End Get
		Set(ByVal Value As String)
			aTechs(Index).ID = Value
		End Set
	End Property

    Shadows ReadOnly Property ListCount() As Integer Implements ITechs.ListCount
        Get
            ListCount = aTechs.Length - 1
        End Get
    End Property

	Shadows Property Name(ByVal Index As Integer) As String Implements ITechs.Name
		Get
			Name = aTechs(Index).Name
		End Get
		Set(ByVal Value As String)
			aTechs(Index).Name = Value
		End Set
	End Property

	Shadows Property Unassigned(ByVal Index As Integer) As Boolean Implements ITechs.Unassigned
		Get
			Unassigned = aTechs(Index).Unassigned
		End Get
		Set(ByVal Value As Boolean)
			aTechs(Index).Unassigned = Value
		End Set
	End Property

    ''' <summary>
    ''' Fills the spare slot and then grows the array by one. Duplicate IDs or tags are kept, and
    ''' IndexFromTag finds only the first of them.
    ''' </summary>
    Shadows Sub Add(ByVal ID As String, ByVal Name As String, ByVal Hours As String, ByVal Unassigned As Boolean, ByVal Tag As String) Implements ITechs.Add
		Dim i As Integer = aTechs.Length - 1

		aTechs(i).Name = Name
		aTechs(i).ID = ID
		aTechs(i).Hours = Hours
		aTechs(i).Unassigned = Unassigned
		aTechs(i).Tag = Tag
		ReDim Preserve aTechs(i + 1)
	End Sub

	Sub New()
		ReDim aTechs(0)
	End Sub

	Shadows Sub Clear() Implements ITechs.Clear
		ReDim aTechs(0)
	End Sub

	''' <summary>
	''' The first match wins; returns -1 when no real entry carries the tag.
	''' </summary>
	Function IndexFromTag(ByVal Tag As String) As Integer Implements ITechs.IndexFromTag
		Dim i As Integer
		For i = 0 To aTechs.Length - 2
			If aTechs(i).Tag = Tag Then
				IndexFromTag = i
				Exit Function
			End If
		Next i
		IndexFromTag = -1
	End Function

End Class
#End Region
