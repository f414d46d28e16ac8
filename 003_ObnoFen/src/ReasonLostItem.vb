' Loads and saves one row of the ReasonLostList table through the DatabaseConnection given to
' SetConnection, which has to be called before Load or Save. Load fills ItemID, Name and Active
' from the row whose ListID matches. Save requires a name, gives a new item a GUID, rejects a name
' already held by another row, then inserts or updates. Both return False on failure and leave the
' message for ErrorDescription.
Imports SolveTia

Public Class ReasonLostItem
	Private m_ItemID As String
	Private m_Name As String
	Private m_Active As Boolean
	Private m_Err As String
	''' <summary>
	''' Both Load and Save open their recordsets on this connection.
	''' </summary>
	Private m_Conn As DatabaseConnection

    Public Sub New()
		m_ItemID = ""
		m_Name = ""
		m_Active = True
		m_Err = ""
	End Sub

	Public Sub SetConnection(ByRef obj As DatabaseConnection)
		m_Conn = obj
	End Sub

	''' <summary>
	''' Returns the last failure message. A later successful call does not reset it.
	''' </summary>
	Public Function ErrorDescription() As String
		ErrorDescription = m_Err
	End Function

	Public Property ItemID() As String
		Get
			ItemID = m_ItemID
		End Get
		Set(ByVal Value As String)
			m_ItemID = Value
		End Set
	End Property

	Public Property Name() As String
		Get
			Name = m_Name
		End Get
		Set(ByVal Value As String)
			' Names longer than 60 characters throw immediately instead of waiting for Save.
			If Value.Length > 60 Then Throw New Exception("Max length of name is 60")
			m_Name = Value
		End Set
	End Property

	Public Property Active() As Boolean
		Get
			Active = m_Active
		End Get
		Set(ByVal Value As Boolean)
			m_Active = Value
		End Set
	End Property

	Public Function Load(ByVal ID As String) As Boolean
		Dim rst As Recordset

		Load = True
		Try

			rst = New Recordset
			rst.Open("SELECT * FROM ReasonLostList WHERE ListID = '" & SQLStr(ID) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
			' If no row matches, the fields keep their previous values and Load returns False with
			' a "Could not locate" message.
			If Not rst.EOF Then
				m_ItemID = rst.Fields("ListId").Value
				m_Name = rst.Fields("Value").Value
				' The table stores an inverted Inactive flag, so it is negated both here and in
				' Save.
				m_Active = Not rst.Fields("Inactive").Value
			Else
				m_Err = "Could not locate item " & ID
				Load = False
			End If
			rst.Close()

		Catch ex As Exception
			' Any exception during open or read ends up here, and its message becomes the error
			' text.
			m_Err = ex.Message
			Load = False
		End Try

	End Function

	Public Function Save() As Boolean
		Dim rst As Recordset

		Save = True
		Try
			' An empty name fails before any database access.
			If m_Name.Length = 0 Then
				m_Err = "Name is required"
				Return False
			End If

			If m_ItemID.Length = 0 Then
				' The new GUID stays in m_ItemID even if a later check fails, so a retry reuses
				' the same ID.
				m_ItemID = System.Guid.NewGuid().ToString()
			End If

			rst = New Recordset
			' The check excludes the item's own ListID, so saving an item under its current name
			' passes, and only another row with the same Value is rejected.
			rst.Open("SELECT [Value] FROM ReasonLostList WHERE [Value] = '" & SQLStr(m_Name) & "' and ListID <> '" & SQLStr(m_ItemID) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
			If Not rst.EOF Then
				rst.Close()
				m_Err = "There is already an item by that name."
				Return False
			End If
			rst.Close()

			' The recordset is reopened as static with optimistic locking so that the row can be
			' written.
			rst.Open("SELECT * FROM ReasonLostList WHERE ListID = '" & SQLStr(m_ItemID) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
			' No matching row means a new item, which gets AddNew; otherwise the existing row is
			' edited in place.
			If rst.EOF Then
				rst.AddNew()
			Else
				rst.Edit()
			End If
			rst.Fields("ListId").Value = m_ItemID
			rst.Fields("Value").Value = m_Name
			rst.Fields("Inactive").Value = Not m_Active
			rst.Update()
            rst.Close()

		Catch ex As Exception
			m_Err = ex.Message
			Save = False
		End Try

	End Function
End Class
