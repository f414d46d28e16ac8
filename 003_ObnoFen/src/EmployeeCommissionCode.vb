' Holds one employee commission code (a name, an active flag, a calculation basis and up to three
' percentage ranges) and moves it to and from the EmpCommCodes table. Call SetConnection before
' Load or Save, because both open recordsets on the stored connection. Load fills the fields from
' the row with a matching ItemID. Save checks the name, gives the item a new GUID if it has none,
' rejects duplicate names, then inserts or updates the row. Both return False on failure and leave
' the message for ErrorDescription.
Imports SolveTia

Public Class EmployeeCommissionCode
    Public Enum CalculateTypeEnum
        Sales
        Profit
    End Enum
    Public Const COMM_NAME_LENGTH = 15
    ''' <summary>
    ''' The table has three numbered column sets, Range1 to Range3, each with Low, High and Percent
    ''' columns. Load always builds exactly three ranges, and Save writes at most three.
    ''' </summary>
    Public Const MAX_RANGES = 3
    Dim m_ItemID As String = ""
    Dim m_Name As String = ""
    Dim m_Active As Boolean = True
    Dim m_Range As New List(Of CommissionRange)
    Dim m_CalculateType As CalculateTypeEnum = CalculateTypeEnum.Sales

    ''' <summary>
    ''' Holds the last failure message. It is never cleared on success, so read it only after a
    ''' False return.
    ''' </summary>
    Dim m_Err As String = ""

    Dim m_Conn As DatabaseConnection

    Public Class CommissionRange
        Public RangeLow As Integer = 0
        Public RangeHigh As Integer = 0
        Public Percent As Double = 0
    End Class

    Public Sub SetConnection(ByRef obj As DatabaseConnection)
        m_Conn = obj
    End Sub

    Public Overloads Function ErrorDescription() As String
        Return m_Err
    End Function

    Public Property ItemID As String
        Get
            Return m_ItemID
        End Get
        Set(value As String)
            m_ItemID = value
        End Set
    End Property


    Public Property Name As String
        Get
            Return m_Name
        End Get
        Set(value As String)
            If value.Length > COMM_NAME_LENGTH Then Throw New Exception("Max length of commission code name is " & COMM_NAME_LENGTH.ToString)
            m_Name = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return m_Active
        End Get
        Set(value As Boolean)
            m_Active = value
        End Set
    End Property

    Public Property CalculateType As CalculateTypeEnum
        Get
            Return m_CalculateType
        End Get
        Set(value As CalculateTypeEnum)
            m_CalculateType = value
        End Set
    End Property

    Public Property Ranges As IList
        Get
            Return m_Range
        End Get
        Set(value As IList)
            m_Range = value
        End Set
    End Property

    Public Overloads Function Load(ID As String) As Boolean
        Dim Result As Boolean = True
        Try
            Dim RS As New Recordset
            ' Apostrophes in ID are doubled so they stay inside the SQL literal; for example,
            ' O'Neil becomes O''Neil.
            RS.Open("SELECT * FROM EmpCommCodes WHERE ItemID = '" & Replace(ID, "'", "''") & "'", m_Conn, , , )
            If Not RS.EOF Then
                m_ItemID = RS.Fields("ItemId").Value
                m_Name = RS.Fields("Name").Value
                ' The table stores the opposite flag, Inactive, so the value is inverted here and
                ' again when saving.
                m_Active = Not RS.Fields("Inactive").Value
                m_CalculateType = CInt(RS.Fields("CalculateType").Value)
                ' Clearing first stops a second Load from appending to the ranges of an earlier
                ' one.
                m_Range.Clear()

                ' Column names are built from the index; for example, i = 2 reads Range2Low,
                ' Range2High and Range2Percent.
                For i = 1 To MAX_RANGES
                    Dim rng As New CommissionRange
                    rng.RangeLow = RS.Fields("Range" & i.ToString & "Low").Value
                    rng.RangeHigh = RS.Fields("Range" & i.ToString & "High").Value
                    rng.Percent = RS.Fields("Range" & i.ToString & "Percent").Value
                    m_Range.Add(rng)
                Next
            Else
                ' When no row matches, the fields keep whatever values they already had.
                m_Err = "Could not locate item " & ID
                Result = False
            End If
            RS.Close()
        Catch ex As Exception
            m_Err = ex.Message
            Result = False
        End Try
        Return Result
    End Function

    Public Overloads Function Save() As Boolean
        Try
            If m_Name.Length = 0 Then
                m_Err = "Name is required"
                Return False
            End If
            ' An empty ItemID marks a new record. The GUID stays assigned even if a later step
            ' fails.
            If m_ItemID.Length = 0 Then m_ItemID = System.Guid.NewGuid.ToString
            Dim RS As New Recordset
            ' The item's own row is excluded, so saving again under an unchanged name is not
            ' reported as a duplicate.
            RS.Open("SELECT [Name] FROM EmpCommCodes WHERE [Name] = '" & SQLStr(m_Name) & "' and ItemID <> '" & Replace(m_ItemID, "'", "''") & "'", m_Conn, , , )
            If Not RS.EOF Then
                RS.Close()
                m_Err = "There is already a commission code by that name."
                Return False
            End If
            RS.Close()

            ' The recordset is opened with a static cursor and optimistic locking so the row can
            ' be added or edited.
            RS.Open("SELECT * FROM EmpCommCodes WHERE ItemID = '" & Replace(m_ItemID, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If RS.EOF Then
                RS.AddNew()
            Else
                RS.Edit()
            End If
            RS.Fields("ItemId").Value = m_ItemID
            RS.Fields("Name").Value = m_Name
            RS.Fields("Inactive").Value = Not m_Active
            RS.Fields("CalculateType").Value = m_CalculateType
            Dim i As Integer = 1
            ' i numbers the column set for each range. With fewer than three ranges, the remaining
            ' columns are not written.
            For Each rng In m_Range
                If Not (i > MAX_RANGES) Then
                    RS.Fields("Range" & i.ToString & "Low").Value = rng.RangeLow
                    RS.Fields("Range" & i.ToString & "High").Value = rng.RangeHigh
                    RS.Fields("Range" & i.ToString & "Percent").Value = rng.Percent
                End If
                i += 1
            Next
            RS.Update()
            RS.Close()
        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try
        Return True
    End Function

End Class
