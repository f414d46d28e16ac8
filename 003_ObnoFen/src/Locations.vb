' Loads, edits and saves the sales locations of one customer, optionally narrowed to a single
' location number. The locations are kept in a 1-based collection keyed by location number, with a
' current-record cursor. SetConnection and CustNo, and LocNo when wanted, must be set before
' LoadLocations or SaveLocations. LoadLocations clears the collection, reads each location row
' with its contacts and decrypted password, then attaches sort codes from a second query. Callers
' move the cursor with Move, MoveNext, MovePrevious or FindLocation, then read or overwrite the
' current entry through Record, and SaveLocations validates, updates, inserts and rewrites sort
' codes.
Imports SolveTia


''' <summary>
''' This class contains sales locations assigned to a customer.
''' It represents the Location table in the database, and is used
''' in Quotes, Invoices, and many other classes and forms.  Since
''' each location can have contacts assigned to it, the
''' Location class also has a Contact Collection.
''' </summary>
<System.Serializable()> _
Public Class Locations
    Implements ILocations
    ''' <summary>
    ''' Raised by SaveLocations with the location number each time a stored location that had
    ''' changes is rewritten; inserting a new location does not raise it.
    ''' </summary>
    Public Event UpdatedLocation As ILocations.UpdatedLocationEventHandler Implements ILocations.UpdatedLocation
    ''' <summary>
    ''' Excluded from both binary and XML serialization, so a deserialized instance needs
    ''' SetConnection again before it can load or save.
    ''' </summary>
    <NonSerialized(), Xml.Serialization.XmlIgnore()> Private m_Conn As SolveTia.DatabaseConnection

    Private m_CustNo As String = ""
    ''' <summary>
    ''' When non-empty, loading and the sort-code delete in saving are narrowed to this one
    ''' location; empty means every location of the customer.
    ''' </summary>
    Private m_LocNo As String = ""
    '
    '   This coolection is a collection of interfaces to the Location
    '   object.  This is done so that code behind WEB pages can just use
    '   the interface, and not realize they are dealing with a VB.NET
    '   type collection object.
    '
    <Xml.Serialization.XmlIgnore()> Private m_Loc As New Collection
    ''' <summary>
    ''' Current cursor position, 1-based to match the collection; Record returns Nothing when it
    ''' lies outside 1 to Count.
    ''' </summary>
    Private m_Index As Integer
    ''' <summary>
    ''' Holds the message of the last failure and is not cleared when a later call succeeds.
    ''' </summary>
    Private m_szErr As String = ""

    ''' <summary>
    ''' Disposes every entry before removing it, always taking item 1 so the collection shrinks
    ''' until empty, then leaves the cursor at 1 even though nothing remains.
    ''' </summary>
    Public Sub Clear() Implements ILocations.Clear
        m_Index = 1
        Do Until m_Loc.Count = 0
            With CType(m_Loc.Item(1), ILocation)
                .Dispose()
            End With
            m_Loc.Remove(1)
        Loop
    End Sub

    <System.ComponentModel.DefaultValue("")> Public Property CustNo() As String Implements ILocations.CustNo
        Get
            CustNo = m_CustNo
        End Get
        Set(ByVal Value As String)
            m_CustNo = Value
        End Set
    End Property

    Public Function ErrorDescription() As String Implements ILocations.ErrorDescription
        ErrorDescription = m_szErr
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlQuote(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Returns True when both queries finish; any failure outside the sort-code loop stores its
    ''' message and returns False, leaving whatever was read before it in the collection.
    ''' </summary>
    Public Function LoadLocations() As Boolean Implements ILocations.LoadLocations
        Dim rs As New SolveTia.Recordset
        Dim Loc As Location
        Dim sz As String = ""

        ' ***********************************************************

        Try
            ' Emptying first means a reload never mixes stale entries with fresh rows.
            Clear()
            With rs
                .QuietMode = True
                If m_LocNo.Length = 0 Then
                    .Open("SELECT * FROM Location WHERE CustNo = '" & SqlQuote(m_CustNo) & "' ORDER BY LocNo", m_Conn)
                Else
                    .Open("SELECT * FROM Location WHERE CustNo = '" & SqlQuote(m_CustNo) & "' and LocNo = '" & SqlQuote(m_LocNo) & "' ORDER BY LocNo", m_Conn)
                End If
                While Not .EOF
                    Loc = New Location
                    ' Committed marks the entry as already stored, so SaveLocations updates its
                    ' row instead of inserting a new one.
                    Loc.Committed = True
                    Loc.LocNo = rs.Fields("LocNo").Value
                    Loc.LocName = rs.Fields("LocName").Value
                    Loc.Add1 = rs.Fields("Add1").Value
                    Loc.Add2 = rs.Fields("Add2").Value
                    Loc.City = rs.Fields("City").Value
                    Loc.State = rs.Fields("State").Value
                    Loc.Zip = rs.Fields("Zip").Value
                    Loc.Notes = rs.Fields("Notes").Value
                    Loc.TaxCode = rs.Fields("TaxCode").Value
                    Loc.LaborID = rs.Fields("LaborID").Value
                    Loc.Zone = rs.Fields("Zone").Value
                    Loc.Branch = rs.Fields("Branch").Value
                    Loc.TripCharge = rs.Fields("TripCharge").Value
                    Loc.DisableEmails = rs.Fields("DisableEmails").Value
                    Loc.ReceivesNotifications = rs.Fields("ReceivesNotifications").Value
                    Loc.SalesRef = rs.Fields("SalesRef").Value
                    Loc.Inactive = rs.Fields("LocationInactive").Value
                    Loc.OriginalInactive = Loc.Inactive
                    Loc.Latitude = rs.Fields("Latitude").Value
                    Loc.Longitude = rs.Fields("Longitude").Value
                    '
                    '   Set the password
                    '
                    sz = rs.Fields("Password").Value
                    ' The decrypted text holds the security value in its first 50 characters and
                    ' the password after them; e.g. a 58-character result gives a 50-character
                    ' Security and an 8-character Password. When the column is empty, Security is
                    ' left unset.
                    If Len(sz) > 0 Then
                        Dim e As IEncryptString = New EncryptString
                        sz = e.Decrypt(sz)
                        e = Nothing
                        Loc.Password = Mid(sz, 51)
                        Loc.Security = Mid(sz, 1, 50)
                    Else
                        Loc.Password = ""
                    End If
                    Loc.Custom1 = rs.Fields("Custom1").Value
                    Loc.Custom2 = rs.Fields("Custom2").Value
                    Loc.Custom3 = rs.Fields("Custom3").Value
                    Loc.Custom4 = rs.Fields("Custom4").Value
                    Loc.Custom5 = rs.Fields("Custom5").Value
                    Loc.Custom6 = rs.Fields("Custom6").Value
                    Loc.Custom7 = rs.Fields("Custom7").Value
                    Loc.Custom8 = rs.Fields("Custom8").Value
                    Loc.Custom9 = rs.Fields("Custom9").Value
                    Loc.Custom10 = rs.Fields("Custom10").Value
                    Loc.Custom11 = rs.Fields("Custom11").Value
                    Loc.Custom12 = rs.Fields("Custom12").Value
                    Loc.Custom13 = rs.Fields("Custom13").Value
                    Loc.Custom14 = rs.Fields("Custom14").Value
                    Loc.Custom15 = rs.Fields("Custom15").Value
                    Loc.Custom16 = rs.Fields("Custom16").Value

                    ' The contacts read their own columns from the same current row before the
                    ' cursor advances.
                    Loc.Contacts.Read(rs)
                    ' Reset after every setter and the contact read have run, so a freshly loaded
                    ' location is not treated as edited when saved.
                    Loc.Changed = False

                    ' Adding with LocNo as key means a repeated location number throws, which the
                    ' outer handler turns into a False result.
                    m_Loc.Add(Loc, Loc.LocNo)
                    .MoveNext()
                End While
                .Close()
                '
                '   Grab sort codes
                '
                If m_LocNo.Length = 0 Then
                    ' The second query fetches each location's sort codes joined to their master
                    ' descriptions, using the same customer or single-location filter as the
                    ' first.
                    .Open("SELECT [LocNo], [Sort], [Desc] FROM CustSort LEFT JOIN SortMast ON CustSort.[Sort] = SortMast.[Code] WHERE CustNo = '" & SqlQuote(m_CustNo) & "' ORDER BY LocNo", m_Conn)
                Else
                    .Open("SELECT [LocNo], [Sort], [Desc] FROM CustSort LEFT JOIN SortMast ON CustSort.[Sort] = SortMast.[Code] WHERE CustNo = '" & SqlQuote(m_CustNo) & "' and LocNo = '" & SqlQuote(m_LocNo) & "' ORDER BY LocNo", m_Conn)
                End If
                While Not .EOF
                    ' Each sort-code row is handled on its own, so one bad row is skipped without
                    ' aborting the load or the rows after it.
                    Try
                        Dim list As Collection
                        '
                        '   Sometimes this fails.  The reason is that the SortCode
                        '   may have been removed from the Sort Master, but never
                        '   was removed from the associateions for a particular
                        '   customer and location number.
                        '
                        Loc = m_Loc.Item(.Fields("LocNo").Value)
                        ' A LocNo that matches no loaded location throws on the keyed lookup
                        ' above, and that row is dropped.
                        list = Loc.SortCodes
                        Dim Cs As New CustomerSortCode
                        Cs.Sort = .Fields("Sort").Value
                        ' Desc comes through the left join and is null when the code has no master
                        ' row; Cs.Desc then keeps its default.
                        If Not .Fields("Desc").Value Is DBNull.Value Then
                            Cs.Desc = .Fields("Desc").Value
                        End If
                        list.Add(Cs)
                    Catch ex As Exception

                    End Try


                    .MoveNext()
                End While
                .Close()
            End With
            LoadLocations = True
        Catch ex As Exception
            m_szErr = ex.Message
            LoadLocations = False
        End Try
        '
        ' ************************************************************
    End Function

    ''' <summary>
    ''' Out-of-range indexes are ignored and the cursor stays where it was.
    ''' </summary>
    Public Sub Move(ByVal Index As Integer) Implements ILocations.Move
        If Index > 0 And Index <= m_Loc.Count Then
            m_Index = Index
        End If
    End Sub

    Public Function MoveNext() As Boolean Implements ILocations.MoveNext
        ' At the last entry, or on an empty collection, the cursor does not move and False is
        ' returned.
        If m_Index < m_Loc.Count Then
            m_Index += 1
            MoveNext = True
        Else
            MoveNext = False
        End If
    End Function

    Public Function MovePrevious() As Boolean Implements ILocations.MovePrevious
        ' Returns False without moving when already at the first entry or when fewer than two
        ' entries exist.
        If m_Index > 1 And m_Loc.Count > 1 Then

            m_Index -= 1
            MovePrevious = True
        Else
            MovePrevious = False
        End If
    End Function

    <Xml.Serialization.XmlIgnore()> Public Property Record() As ILocation Implements ILocations.Record
        Get
            If m_Index > 0 And m_Index <= m_Loc.Count Then
                Return m_Loc.Item(m_Index)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As ILocation)
            Dim l As Location
            Dim i As Integer

            ' FindLocation moves the cursor to the matching entry as a side effect, and that
            ' stored object is then updated in place; when no entry has Value's LocNo nothing
            ' changes. Latitude, Longitude, password, security and custom fields are not copied.
            If FindLocation(Value.LocNo) Then
                l = m_Loc.Item(m_Index)
                l.Add1 = Value.Add1
                l.Add2 = Value.Add2
                l.Branch = Value.Branch
                ' Setting Changed makes SaveLocations rewrite this location's row.
                l.Changed = True
                l.City = Value.City
                l.DisableEmails = Value.DisableEmails
                l.ReceivesNotifications = Value.ReceivesNotifications
                l.LaborID = Value.LaborID
                l.LocName = Value.LocName
                l.Notes = Value.Notes
                l.SalesRef = Value.SalesRef
                l.State = Value.State
                l.TaxCode = Value.TaxCode
                l.TripCharge = Value.TripCharge
                l.Zip = Value.Zip
                l.Zone = Value.Zone
                l.Inactive = Value.Inactive

                '
                '   Contacts
                '
                For i = 0 To Value.Contacts.Count() - 1
                    ' Contacts are matched by zero-based position, so the stored location must
                    ' hold at least as many contacts as Value does.
                    l.Contacts(i).Email = Value.Contacts(i).Email
                    l.Contacts(i).Extension = Value.Contacts(i).Extension
                    l.Contacts(i).JobTitle = Value.Contacts(i).JobTitle
                    l.Contacts(i).Name = Value.Contacts(i).Name
                    l.Contacts(i).Phone = Value.Contacts(i).Phone
                    l.Contacts(i).Salutation = Value.Contacts(i).Salutation
                    l.Contacts(i).EmailTasks = Value.Contacts(i).EmailTasks
                Next
                '
            End If
        End Set
    End Property

    Public ReadOnly Property Records() As Integer Implements ILocations.Records
        Get
            Records = m_Loc.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns False with a message if any entry fails validation, before anything is written;
    ''' later database failures are reported the same way through ErrorDescription.
    ''' </summary>
    Public Function SaveLocations() As Boolean Implements ILocations.SaveLocations
        Dim l As Location
        ' *****************************************************

        '
        '   Check some fields first, making sure they are filled in
        '
        For Each l In m_Loc
            ' Entries are checked in collection order and the first failing one ends the save.
            If Len(l.LocName) = 0 Then
                m_szErr = "Location name is empty for location " & l.LocNo
                Return False
            End If
            If Len(l.TaxCode) = 0 Then
                m_szErr = "There is no tax code for location " & l.LocNo
                Return False
            End If
            If l.LocNo = "00000" Then
                m_szErr = "Location number '00000' is invalid"
                Return False
            End If
        Next
        Try
            '
            If m_LocNo.Length = 0 Then
                ' Sort-code rows are deleted here and re-inserted from memory at the end, so the
                ' in-memory lists become the complete set for the customer or the one location.
                m_Conn.Execute("DELETE FROM CustSort WHERE CustNo = '" & SqlQuote(m_CustNo) & "'")
            Else
                m_Conn.Execute("DELETE FROM CustSort WHERE CustNo = '" & SqlQuote(m_CustNo) & "' and LocNo = '" & SqlQuote(m_LocNo) & "'")
            End If

            Dim rs As New SolveTia.Recordset
            With rs
                .QuietMode = True

                For Each l In m_Loc
                    ' Each changed stored location is reopened by customer and location number
                    ' with an editable keyset cursor, rewritten and flagged unchanged.
                    If l.Committed And l.Changed Then
                        .Open("SELECT * FROM Location WHERE CustNo = '" & SqlQuote(m_CustNo) & "' and LocNo = '" & SqlQuote(l.LocNo) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        .Edit()
                        WriteFields(rs, l)
                        .Update()
                        .Close()
                        l.Changed = False
                        RaiseEvent UpdatedLocation(l.LocNo)
                    End If
                Next
                ' New locations share one open recordset over the customer's rows; AddNew appends
                ' each, and Committed is then set so a second save updates it rather than
                ' inserting it again.
                .Open("SELECT * FROM Location WHERE CustNo = '" & SqlQuote(m_CustNo) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                For Each l In m_Loc
                    If Not l.Committed Then
                        .AddNew()
                        WriteFields(rs, l)
                        .Update()
                        l.Committed = True
                        l.Changed = False
                    End If
                Next
                .Close()
                '
                .Open("SELECT * FROM CustSort WHERE CustNo = '" & SqlQuote(m_CustNo) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                ' Every entry's sort codes are inserted whether or not the location changed,
                ' because their rows were deleted above.
                For Each l In m_Loc
                    Dim list As Collection
                    Dim i As Integer
                    Dim Cs As CustomerSortCode
                    list = l.SortCodes
                    For i = 1 To list.Count
                        Cs = list.Item(i)
                        .AddNew()
                        .Fields("CustNo").Value = m_CustNo
                        .Fields("LocNo").Value = l.LocNo
                        ' Counter is the zero-based position in two digits, e.g. the third code in
                        ' the list is stored as "02".
                        .Fields("Counter").Value = Format$(i - 1, "00")
                        .Fields("Sort").Value = Cs.Sort
                        .Update()
                    Next
                Next
                .Close()
            End With
            SaveLocations = True
        Catch ex As Exception
            m_szErr = ex.Message
            SaveLocations = False
        End Try
        ' ********************************************************
    End Function

    ''' <summary>
    ''' Writes one location into the current record of rs, for both updates and inserts.
    ''' </summary>
    ''' <summary>
    ''' Stores the street name and number of the location's address in Street and StreetNum, the columns
    ''' the customer search and the duplicate check look addresses up by.
    ''' </summary>
    Private Sub StoreLocationSearch(ByRef rs As SolveTia.Recordset)
        rs.Fields("Street").Value = modADOLib.StreetNameFromAddress(rs.Fields("Add1").Value, rs.Fields("Add2").Value)
        rs.Fields("StreetNum").Value = modADOLib.StreetNumberFromAddress(rs.Fields("Add1").Value, rs.Fields("Add2").Value)
    End Sub

    ''' <summary>
    ''' Fills every column of the current row of rs from l; the caller decides whether that row is
    ''' being edited or was just added.
    ''' </summary>
    Private Sub WriteFields(ByRef rs As SolveTia.Recordset, ByRef l As ILocation)
        Dim sz As String = ""

        With rs
            .Fields("CustNo").Value = m_CustNo
            .Fields("LocNo").Value = l.LocNo
            .Fields("LocName").Value = l.LocName
            .Fields("Add1").Value = l.Add1
            .Fields("Add2").Value = l.Add2
            .Fields("City").Value = l.City
            .Fields("State").Value = l.State
            .Fields("Zip").Value = l.Zip
            .Fields("Notes").Value = FixUnicode(l.Notes)
            .Fields("TaxCode").Value = l.TaxCode
            .Fields("LaborID").Value = l.LaborID
            .Fields("Zone").Value = l.Zone
            .Fields("Branch").Value = l.Branch
            .Fields("TripCharge").Value = l.TripCharge
            ' CInt turns True into -1 and False into 0 for these integer columns.
            .Fields("DisableEmails").Value = CInt(l.DisableEmails)
            .Fields("ReceivesNotifications").Value = CInt(l.ReceivesNotifications)
            .Fields("SalesRef").Value = l.SalesRef
            .Fields("LocationInactive").Value = CInt(l.Inactive)
            .Fields("Latitude").Value = l.Latitude
            .Fields("Longitude").Value = l.Longitude
            ' Keeps OriginalInactive matching the value now written.
            l.OriginalInactive = l.Inactive
            ' Security goes before Password, mirroring the split at character 50 in LoadLocations,
            ' so the round trip holds only when Security is exactly 50 characters. If either part
            ' is empty the column is blanked.
            If Len(l.Password) > 0 And Len(l.Security) > 0 Then
                sz = l.Security & l.Password
                Dim e As IEncryptString = New EncryptString
                sz = e.Encrypt(sz)
                e = Nothing
                .Fields("Password").Value = sz
            Else
                .Fields("Password").Value = ""
            End If
            ' Each custom value is cut to its first 40 characters.
            .Fields("Custom1").Value = Mid(l.Custom1, 1, 40)
            .Fields("Custom2").Value = Mid(l.Custom2, 1, 40)
            .Fields("Custom3").Value = Mid(l.Custom3, 1, 40)
            .Fields("Custom4").Value = Mid(l.Custom4, 1, 40)
            .Fields("Custom5").Value = Mid(l.Custom5, 1, 40)
            .Fields("Custom6").Value = Mid(l.Custom6, 1, 40)
            .Fields("Custom7").Value = Mid(l.Custom7, 1, 40)
            .Fields("Custom8").Value = Mid(l.Custom8, 1, 40)
            .Fields("Custom9").Value = Mid(l.Custom9, 1, 40)
            .Fields("Custom10").Value = Mid(l.Custom10, 1, 40)
            .Fields("Custom11").Value = Mid(l.Custom11, 1, 40)
            .Fields("Custom12").Value = Mid(l.Custom12, 1, 40)
            .Fields("Custom13").Value = Mid(l.Custom13, 1, 40)
            .Fields("Custom14").Value = Mid(l.Custom14, 1, 40)
            .Fields("Custom15").Value = Mid(l.Custom15, 1, 40)
            .Fields("Custom16").Value = Mid(l.Custom16, 1, 40)
            '
            '   Contacts
            '
            l.Contacts.Write(rs)
            ' Runs last because it reads Add1 and Add2 back from rs, so they must already hold
            ' this location's address.
            StoreLocationSearch(rs)
        End With
    End Sub

    ''' <summary>
    ''' Must be called before LoadLocations or SaveLocations, which both use this connection.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As DatabaseConnection) Implements ILocations.SetConnection
        m_Conn = Conn
    End Sub

    ''' <summary>
    ''' Gives a location with no contacts its initial contact set, ignores it if its LocNo is
    ''' already present, and otherwise appends it and makes it current.
    ''' </summary>
    Public Sub Add(ByRef Record As ILocation) Implements ILocations.Add
        If Record.Contacts.Count = 0 Then
            Record.Contacts.Init()
        End If
        If m_Loc.Contains(Record.LocNo) Then Exit Sub
        m_Loc.Add(Record, Record.LocNo)
        m_Index = m_Loc.Count
    End Sub

    Public Function FindLocation(ByVal LocNo As String) As Boolean Implements ILocations.FindLocation
        Dim i As Integer
        ' Linear scan comparing LocNo exactly; the cursor is moved only on a match.
        For i = 1 To m_Loc.Count
            With CType(m_Loc.Item(i), ILocation)
                If .LocNo = LocNo Then
                    m_Index = i
                    FindLocation = True
                    Exit Function
                End If
            End With
        Next
        Return False
    End Function

    <System.ComponentModel.DefaultValue("")> Public Property LocNo() As String Implements ILocations.LocNo
        Get
            LocNo = m_LocNo
        End Get
        Set(ByVal Value As String)
            m_LocNo = Value
        End Set
    End Property

End Class
