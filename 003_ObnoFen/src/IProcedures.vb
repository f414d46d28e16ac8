''' <summary>
''' Helper procedures that work through ConnectionObject. Dispose is part of the contract, so
''' callers release the object through it.
''' </summary>
Public Interface IProcedures

    'Sets/returns the connection for the class
    Property ConnectionObject() As SolveTia.DatabaseConnection

    'Dispose of the object
    Sub Dispose()

    'Deletes any records that might reference the given part number
    Sub Inven_DeleteRelatedRecords(ByVal Part As String)
End Interface
