''' <summary>
''' A size-limited list of items with full names and last-used dates. FullName and LastUsed take an
''' Integer index, while Remove takes the item itself. The list can be read or written as XML or
''' through a disk file.
''' </summary>
Public Interface IRecentlyUsed
    'Add an item to the list
    Sub Add(ByVal Item As String, ByVal FullName As String)

    'How many items are in the list?
    ReadOnly Property Count() As Integer

    'Remove an item from the list
    Sub Remove(ByVal Item As String)

    'Returns the item name of the given index number
    Default ReadOnly Property Item(ByVal Index As Integer) As String

    'Returns the full item name of the given index number
    ReadOnly Property FullName(ByVal Index As Integer) As String

    'Returns the last used date of the given item
    ReadOnly Property LastUsed(ByVal Index As Integer) As Date

    'Maximum number of records allowed.
    Property MaximumRecords() As Integer

    'XML Representation of the items
    Property XML() As String

    'Save to a disk file
    Sub Save(ByVal File As String)

    'Load from disk file
    Sub Load(ByVal File As String)

    'Dispose of the object
    Sub Dispose()

    'Remove missing files
    Property RemoveMissing() As Boolean
	
	
End Interface
