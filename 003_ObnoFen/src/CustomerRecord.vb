' Holds one customer row and its Locations collection in memory. It loads them from and saves them
' to the Customer table, and decides whether the customer, or a single location, may be deleted or
' made inactive. Instances come from the shared Load and Create factories, or from New followed by
' SetProperties, because queries run through the stored connection or the ESCProperties
' connection, and neither of those is serialized. Load fills the fields and then the locations;
' Save runs Validate, writes the Customer row, pushes the inactive flag down to the locations and
' then saves them. Delete, AllowDelete and AllowInactive act on the location the collection is
' currently positioned on, treating LocNo "00001" as the whole customer and any other number as
' that location alone, and report refusals as False with text left in ErrorDescription.
Imports System.Xml.Serialization
''' <summary>
''' Serializable covers the fields for binary serialization, while the XmlIgnore and XmlAttribute
''' markers below shape the XML form of the same record.
''' </summary>
<Serializable()> Public Class CustomerRecord

    ''' <summary>
    ''' Last error or refusal text, read through ErrorDescription. Load, Save, Delete and
    ''' LoadLocation clear it on entry, while VerifyDuplicate, AllowDelete, AllowInactive and
    ''' Validate only overwrite or append to it.
    ''' </summary>
    Private m_Err As String = ""
    ''' <summary>
    ''' Connection used by Load, Save, the DELETE statements in Delete and GetNextNumber. It and the
    ''' three fields below are left out of binary serialization, so a deserialized record needs
    ''' SetProperties or SetConnection again before it touches the database.
    ''' </summary>
    <NonSerialized()> Private m_Conn As SolveTia.DatabaseConnection           'Database connection object
    ''' <summary>
    ''' Supplies settings and the ConnectionObject used by VerifyDuplicate, AllowDelete,
    ''' AllowInactive and the SELECTs in Delete, so those methods need SetProperties to have been
    ''' called, not just SetConnection.
    ''' </summary>
    <NonSerialized()> Private m_objProperties As ESCProperties                    'Global properties class
    ''' <summary>
    ''' Accounting-package objects handed to Receivables in AllowInactive; they stay Nothing unless
    ''' SetQuickBooksObject or SetPeachtreeObject is called first.
    ''' </summary>
    <NonSerialized()> Private m_objQB As QBInterface = Nothing
    <NonSerialized()> Private m_objPT As PeachtreeInt = Nothing

    ''' <summary>
    ''' XmlIgnore keeps the error text out of the XML form of the record.
    ''' </summary>
    <XmlIgnore> Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing rather than a partly filled record when Load fails, so the failure text is
    ''' not reachable by the caller. The location number is placed on Locations before Load runs, so
    ''' it is already set when Load calls LoadLocations. SetProperties already assigns the
    ''' connection, so the SetConnection call that follows repeats it.
    ''' </summary>
    Public Shared Function Load(ByVal Prop As ESCProperties, ByVal CustomerNumber As String, ByVal LocationNumber As String) As CustomerRecord
        Dim objCust As New CustomerRecord
        objCust.SetProperties(Prop)
        objCust.SetConnection(Prop.ConnectionObject)

        objCust.Locations.LocNo = LocationNumber
        If objCust.Load(CustomerNumber) = True Then
            Return objCust
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same construction without presetting Locations.LocNo; a missing customer, a query exception
    ''' or a location-load failure all give Nothing.
    ''' </summary>
    Public Shared Function Load(ByVal Prop As ESCProperties, ByVal CustomerNumber As String) As CustomerRecord
        Dim objCust As New CustomerRecord
        objCust.SetProperties(Prop)
        objCust.SetConnection(Prop.ConnectionObject)

        If objCust.Load(CustomerNumber) = True Then
            Return objCust
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives a record in add mode with the default field values; it does not call Clear, so the
    ''' "00001" location that Clear adds is not created here.
    ''' </summary>
    Public Shared Function Create(ByVal Prop As ESCProperties) As CustomerRecord
        Dim objCust As New CustomerRecord
        objCust.SetProperties(Prop)
        objCust.SetConnection(Prop.ConnectionObject)

        Return objCust
    End Function

    Public Enum CustomerRecordStateEnum
        ModeAdd
        ModeEdit
    End Enum

    ''' <summary>
    ''' Created together with the record and never replaced in this class. WithEvents lets
    ''' m_Locations_UpdatedLocation react to its UpdatedLocation event. Its current position (Move
    ''' and Record) is shared state: Location, Delete, AllowDelete, AllowInactive, Save and Validate
    ''' all read or move it.
    ''' </summary>
    Private WithEvents m_Locations As Locations = New Locations

    ''' <summary>
    ''' Save never reads this flag; it inserts or updates depending on whether the Customer row
    ''' exists. Load sets Edit or Add from the lookup, Save sets Edit after the locations are saved,
    ''' and Clear sets Add.
    ''' </summary>
    Private m_Editmode As CustomerRecord.CustomerRecordStateEnum = CustomerRecordStateEnum.ModeAdd

    Public Property EditMode() As CustomerRecord.CustomerRecordStateEnum
        Get
            Return m_Editmode
        End Get
        Set(ByVal Value As CustomerRecord.CustomerRecordStateEnum)
            m_Editmode = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the phone number whose label contains "FAX" in any case, checking slots 1 to 4 in
    ''' order and stopping at the first match. For example, lblPhone1 "Office" and lblPhone2 "Home
    ''' Fax" return Phone2. When no label matches, the result is "". Each colon-joined Return is
    ''' part of its single-line If, so later slots are only reached when the earlier labels do not
    ''' match.
    ''' </summary>
    Public ReadOnly Property GetFaxPhone() As String
        Get
            Dim Ret As String = ""
            If InStr(lblPhone1.ToUpper, "FAX") > 0 Then Ret = Phone1 : Return Ret
            If InStr(lblPhone2.ToUpper, "FAX") > 0 Then Ret = Phone2 : Return Ret
            If InStr(lblPhone3.ToUpper, "FAX") > 0 Then Ret = Phone3 : Return Ret
            If InStr(lblPhone4.ToUpper, "FAX") > 0 Then Ret = Phone4 : Return Ret
            Return Ret
        End Get
    End Property
    ''' <summary>
    ''' Also assigns the connection, so after this call m_Conn and m_objProperties.ConnectionObject
    ''' refer to the same object and every method here has what it needs.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProperties = Prop
        SetConnection(Prop.ConnectionObject)
    End Sub
    ''' <summary>
    ''' Hands the same connection to the Locations collection, so the location records use the
    ''' connection the customer row uses.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
        m_Locations.SetConnection(Conn)
    End Sub
    Public Sub SetQuickBooksObject(ByRef QBObj As QBInterface)
        m_objQB = QBObj
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObj As PeachtreeInt)
        m_objPT = PTObj
    End Sub

    ''' <summary>
    ''' Returns True when no possible duplicate is found. Otherwise it returns False and leaves a
    ''' message naming the first matching customer and address. A match is either an exact
    ''' first-and-last-name pair or, OR-ed with it, a street prefix plus a street-number prefix,
    ''' searched over Customer joined to Location.
    ''' </summary>
    Public Function VerifyDuplicate() As Boolean
        Dim strWhere As String = ""
        Dim bRet As Boolean = True

        ' Either name being present adds the pair clause, which still compares both columns. Last
        ' name "Smith" with no first name therefore matches only rows whose FirstName is empty.
        If LastName.Length > 0 Or FirstName.Length > 0 Then
            strWhere = "(LastName = '" & modADOLib.SQLStr(LastName) & "' AND FirstName = '" & modADOLib.SQLStr(FirstName) & "')"
        End If

        ' Both parts come from modADOLib helpers applied to Add1 and Add2, and the street clause
        ' is added only when both come back non-empty.
        Dim strStreet As String = modADOLib.StreetNameFromAddress(Add1, Add2)
        Dim strStreetNum As String = modADOLib.StreetNumberFromAddress(Add1, Add2)

        If strStreet.Length > 0 And strStreetNum.Length > 0 Then
            If strWhere.Length > 0 Then strWhere = strWhere & " OR "
            ' Only the first five characters of the street are compared with LIKE. If the helper
            ' returns "Maple Avenue", the pattern is 'Maple%', which also matches "Maple Court".
            ' The street number is prefix-matched in the same way.
            strWhere = strWhere & "(Street LIKE '" & modADOLib.SQLStr(Mid(strStreet, 1, 5)) & "%' AND StreetNum LIKE '" & modADOLib.SQLStr(strStreetNum) & "%')"
        End If

        ' With no name and no usable address, no query runs and the method returns True.
        If strWhere.Length > 0 Then
            Dim Rst As New SolveTia.Recordset
            ' Runs on the properties connection rather than m_Conn, and TOP 1 means at most one
            ' candidate is reported.
            Rst.Open("SELECT TOP 1 Lastname, Firstname, Location.Add1, Location.Add2 FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo WHERE " & strWhere, m_objProperties.ConnectionObject, 0, 1, -1)

            If Not Rst.EOF Then
                bRet = False
                m_Err = "Possible duplicate customer found: " & Rst.Fields("Firstname").Value & " " & Rst.Fields("Lastname").Value & " at " & Rst.Fields("Add1").Value & " " & Rst.Fields("Add2").Value
            End If
            Rst.Close()
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' Looks the customer up by number and copies each column into the matching property, so the
    ''' setters' Nothing-to-"" handling and truncation apply. It records OriginalInactive for the
    ''' later inactive-transition checks and then loads the locations. Returns False with m_Err set
    ''' when the row is missing, the query throws or LoadLocations reports failure.
    ''' </summary>
    Public Function Load(ByVal CustomerNo As String) As Boolean
        m_Err = ""
        Dim objRST As New SolveTia.Recordset
        Dim bRet As Boolean = True
        Dim strSQL As String

        Try
            With objRST
                .QuietMode = True

                strSQL = "SELECT * FROM Customer WHERE CustNo = '" & SQLStr(CustomerNo) & "'"
                .Open(strSQL, m_Conn, 0, 1, -1)

                If Not .EOF Then
                    ' Assigning Customer also writes the number onto m_Locations through the
                    ' property setter, so the collection carries this customer's number when
                    ' LoadLocations runs below.
                    EditMode = CustomerRecordStateEnum.ModeEdit
                    Customer = CustomerNo
                    LastName = .Fields("LastName").Value
                    FirstName = .Fields("FirstName").Value
                    Add1 = .Fields("Add1").Value
                    Add2 = .Fields("Add2").Value
                    City = .Fields("City").Value
                    State = .Fields("State").Value
                    Zip = .Fields("Zip").Value
                    Phone1 = .Fields("Phone1").Value
                    Phone2 = .Fields("Phone2").Value
                    Phone3 = .Fields("Phone3").Value
                    Phone4 = .Fields("Phone4").Value
                    lblPhone1 = .Fields("lblPhone1").Value
                    lblPhone2 = .Fields("lblPhone2").Value
                    lblPhone3 = .Fields("lblPhone3").Value
                    lblPhone4 = .Fields("lblPhone4").Value
                    CreditRate = .Fields("CreditRate").Value
                    Terms = .Fields("Terms").Value
                    PriceCode = .Fields("PriceCode").Value
                    Discount = .Fields("Discount").Value
                    LateCharge = .Fields("LateCharge").Value
                    CustRef = .Fields("CustRef").Value
                    RequirePO = .Fields("RequirePO").Value
                    Sort = .Fields("Sort").Value
                    DefPriority = .Fields("DefPriority").Value
                    Salesperson = .Fields("Salesperson").Value
                    Inactive = .Fields("CustomerInactive").Value
                    AcctKey = .Fields("AcctKey").Value
                    QuickBooksListID = .Fields("ListID").Value
                    ' Snapshot that Validate and Save compare with Inactive, to tell a fresh
                    ' deactivation (True now, False here) from a reactivation or no change.
                    OriginalInactive = Inactive
                    Website = .Fields("WebSite").Value
                    ProspectReference = .Fields("ProspectReference").Value

                    ' A NULL date becomes Nothing, which for a Date is Date.MinValue, the same
                    ' value a new record starts with.
                    If .Fields("DateAdded").Value Is DBNull.Value Then
                        Added = Nothing
                    Else
                        Added = .Fields("DateAdded").Value
                    End If

                    If .Fields("DateModified").Value Is DBNull.Value Then
                        Modified = Nothing
                    Else
                        Modified = .Fields("DateModified").Value
                    End If

                Else
                    ' A missing row leaves the previous field values in place; only EditMode and
                    ' the error text change.
                    EditMode = CustomerRecordStateEnum.ModeAdd
                    m_Err = "Customer could not be found"
                    bRet = False
                End If
                .Close()
            End With
        Catch ex As Exception
            ' Close is skipped when State is 0, the value the code treats as already closed, so
            ' the handler itself does not fail on a closed recordset.
            If Not (objRST.State = 0) Then objRST.Close()
            m_Err = "Load customer record: " & ex.Message
            bRet = False
        End Try

        'Load locations
        If m_Locations.LoadLocations() = False Then
            ' This step runs even after a missing row or an exception above, and its message
            ' replaces any earlier m_Err. bRet is False if either step failed.
            bRet = False
            m_Err = m_Locations.ErrorDescription
        End If

        Return bRet
    End Function

    'Load the specified location record.  
    '  This record can now be accessed by referencing the location property.
    <Obsolete("Use Locations.FindLocation instead")> Public Function LoadLocation(ByVal LocationNo As String) As Boolean
        ' Obsolete. Moves Locations to the given LocNo through FindLocation, so that the Location
        ' property returns that record, and reports False with a message when the number is not
        ' found.
        m_Err = ""
        Dim bRet As Boolean = True
        If m_Locations Is Nothing Then
            bRet = False
            m_Err = "Please load locations first."
        End If

        If m_Locations.FindLocation(LocationNo) = False Then
            bRet = False
            m_Err = "Location " & LocationNo & " could not be found. "
        End If

        Return bRet
    End Function

    <Obsolete("Use Locations.Add instead")> Public Sub AddLocation()
        Dim lNum As Integer
        ' The new number is one more than the current record's LocNo, padded to five digits:
        ' current "00003" gives 4 and then "00004". The record the collection is positioned on,
        ' not the highest number, drives this, and Int32.Parse throws if that LocNo is not
        ' numeric.
        lNum = Int32.Parse(m_Locations.Record.LocNo) + 1

        Dim objLoc As New Location
        objLoc.LocNo = lNum.ToString.PadLeft(5, "0"c)
        m_Locations.Add(objLoc)
    End Sub

    ''' <summary>
    ''' Runs Validate first, then inserts or updates the Customer row, pushes Inactive onto the
    ''' locations and saves them. EditMode becomes Edit only when the locations save. The Customer
    ''' row is already written at that point, so a False return can come back with the customer row
    ''' stored.
    ''' </summary>
    Public Function Save() As Boolean
        m_Err = ""
        Dim objRST As New SolveTia.Recordset
        Dim bRet As Boolean = True

        ' Validate may call AllowInactive, which needs m_objProperties and moves the Locations
        ' position before the save continues.
        If Validate() = False Then
            Return False
        End If
        Try
            With objRST
                .QuietMode = True

                ' The row is looked up by number whatever EditMode says, so saving a new record
                ' whose number already exists edits that row instead of adding a second one.
                .Open("SELECT * FROM Customer WHERE CustNo = '" & SQLStr(Customer) & "'", m_Conn, 3, 3, -1)
                If .EOF Then
                    ' CustNo and DateAdded are written only on insert, and DateModified is stamped
                    ' with the current time on every save. Neither value is copied back into Added
                    ' or Modified.
                    .AddNew()
                    .Fields("CustNo").Value = Me.Customer
                    .Fields("DateAdded").Value = Now()
                Else
                    .Edit()
                End If

                .Fields("DateModified").Value = Now()
                .Fields("LastName").Value = Me.LastName
                .Fields("FirstName").Value = Me.FirstName
                .Fields("Add1").Value = Me.Add1
                .Fields("Add2").Value = Me.Add2
                .Fields("City").Value = Me.City
                .Fields("State").Value = Me.State
                .Fields("Zip").Value = Me.Zip
                .Fields("Phone1").Value = Me.Phone1
                .Fields("Phone2").Value = Me.Phone2
                .Fields("Phone3").Value = Me.Phone3
                .Fields("Phone4").Value = Me.Phone4
                .Fields("lblPhone1").Value = Me.lblPhone1
                .Fields("lblPhone2").Value = Me.lblPhone2
                .Fields("lblPhone3").Value = Me.lblPhone3
                .Fields("lblPhone4").Value = Me.lblPhone4
                .Fields("CreditRate").Value = Me.CreditRate
                .Fields("Terms").Value = Me.Terms
                .Fields("PriceCode").Value = Me.PriceCode
                .Fields("Discount").Value = Me.Discount
                .Fields("LateCharge").Value = Me.LateCharge
                .Fields("CustRef").Value = Me.CustRef
                .Fields("RequirePO").Value = Me.RequirePO
                .Fields("Sort").Value = Me.Sort
                .Fields("DefPriority").Value = Me.DefPriority
                .Fields("Salesperson").Value = Me.Salesperson
                ' Stored as CInt of the Boolean, which in VB gives -1 for True and 0 for False.
                .Fields("CustomerInactive").Value = CInt(Me.Inactive)
                .Fields("AcctKey").Value = Me.AcctKey
                .Fields("ListID").Value = Me.QuickBooksListID
                .Fields("WebSite").Value = Me.Website
                .Fields("ProspectReference").Value = Me.ProspectReference

                ' FullName is the last name, a comma, the first name, then the customer number.
                ' "Smith", "Ann" and "0001234" give "Smith,Ann 0001234"; with no first name the
                ' result is "Smith 0001234".
                If FirstName.Length = 0 Then
                    .Fields("FullName").Value = LastName & " " & Customer
                Else
                    .Fields("FullName").Value = LastName & "," & FirstName & " " & Customer
                End If

                .Update()
                .Close()
            End With

            'Set location's inactive property if customer is inactive
            If Inactive = True Then
                ' Positions 1 to Records are visited through Move, leaving the collection on the
                ' last location afterwards. Deactivating the customer forces every location
                ' inactive, and reactivating it (OriginalInactive True) forces every location back
                ' to active. In all other cases each location keeps its own flag.
                For i As Integer = 1 To m_Locations.Records
                    m_Locations.Move(i)
                    m_Locations.Record.Inactive = True
                Next
            Else
                If Inactive = False And OriginalInactive = True Then
                    For i As Integer = 1 To m_Locations.Records
                        m_Locations.Move(i)
                        m_Locations.Record.Inactive = False
                    Next
                End If
            End If

            ' Location changes, including the flags set just above, reach the database only
            ' through SaveLocations.
            If m_Locations.SaveLocations() = False Then
                bRet = False
                m_Err = "Error saving Customer Record Locations. Error: " & m_Locations.ErrorDescription()
            Else
                EditMode = CustomerRecordStateEnum.ModeEdit
            End If

        Catch ex As Exception
            bRet = False
            m_Err = "Error saving Customer Record. Error: " & ex.Message
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Removes the whole customer when the current location is "00001", or only that location
    ''' otherwise, after AllowDelete agrees. Dependent rows are removed before their parents, and
    ''' the Customer row last. A False return comes only from the checks at the start; an exception
    ''' thrown by Execute during the deletes reaches the caller.
    ''' </summary>
    Public Function Delete() As Boolean
        m_Err = ""
        ' An empty customer number or a missing location stops the method before any query runs.
        If String.IsNullOrEmpty(Customer) Then
            m_Err = "Invalid customer"
            Return False
        End If

        ' The Locations collection must be positioned on the location to delete, because its LocNo
        ' decides the scope of every statement below.
        If Me.Location Is Nothing OrElse String.IsNullOrEmpty(Me.Location.LocNo) Then
            m_Err = "Invalid location"
            Return False
        End If

        Dim objRST As New SolveTia.Recordset
        Dim strCust As String = Customer
        Dim strLoc As String = Me.Location.LocNo
        ' "00001" stands for the whole customer: every statement in that case filters by CustNo
        ' alone, and every other location adds a LocNo filter.
        Dim isFirstLoc As Boolean = (strLoc = "00001")

        ' AllowDelete leaves m_Err empty when it returns True, because Delete cleared it above.
        ' The "other locations" test below relies on that empty text.
        If AllowDelete() = False Then Return False

        Dim objAX As AttachedDocuments

        With objRST
            'Check if the customer has any other locations
            If isFirstLoc Then
                ' Deleting the first location is refused while any location above "00001" exists.
                ' The comparison is on strings, which orders like numbers only while LocNo values
                ' share the five-digit padding.
                .Open("SELECT CustNo FROM Location WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo > '00001';", m_objProperties.ConnectionObject, 0, 1, -1)
                If Not .EOF Then
                    m_Err = "The customer has records in the following modules:" & vbCrLf &
                        vbCrLf &
                        "Other Locations" & vbCrLf
                End If

                .Close()
            End If

            'Exit if customer has other locations
            If String.IsNullOrEmpty(m_Err) = False Then Return False

            'delete all dispatch records
            'Delete related tech and component records
            If isFirstLoc Then
                ' Only dispatches with Complete NULL are handled. For each one, its DispTech and
                ' DispComp rows are deleted before the Dispatch rows themselves.
                .Open("SELECT Dispatch FROM Dispatch WHERE CustNo = '" & SQLStr(strCust) & "' and Complete IS NULL;", m_objProperties.ConnectionObject, 0, 1, -1)
            Else
                .Open("SELECT Dispatch FROM Dispatch WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "' and Complete IS NULL;", m_objProperties.ConnectionObject, 0, 1, -1)
            End If

            While .EOF = False
                m_Conn.Execute("DELETE FROM DispTech WHERE Dispatch = '" & .Fields("Dispatch").Value & "';")
                m_Conn.Execute("DELETE FROM DispComp WHERE Dispatch = '" & .Fields("Dispatch").Value & "';")
                .MoveNext()
            End While

            .Close()

            'Now delete the dispatch record
            If isFirstLoc Then
                ' The Dispatch rows go only after the DispTech and DispComp rows that reference
                ' them have been removed in the loop above.
                m_Conn.Execute("DELETE FROM Dispatch WHERE CustNo = '" & SQLStr(strCust) & "' and Complete IS NULL")
            Else
                m_Conn.Execute("DELETE Dispatch FROM Dispatch WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "' and Complete IS NULL")
            End If

            'Delete revenue history, equipment history and labor records, history sort records
            If isFirstLoc Then
                'Delete history, labor and sort records
                m_Conn.Execute("DELETE FROM History WHERE CustNo = '" & SQLStr(strCust) & "';")
                ' The same scope rule applies: the first location clears all of the customer's
                ' History and HistLed rows, and any other location clears only its own.
                m_Conn.Execute("DELETE FROM HistLed WHERE CustNo = '" & SQLStr(strCust) & "';")
            Else
                'Delete history, labor and sort records
                m_Conn.Execute("DELETE FROM History WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "';")
                m_Conn.Execute("DELETE FROM HistLed WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "';")
            End If

            'delete all equipment records
            If isFirstLoc Then
                ' Equipment rows are removed with the same CustNo or CustNo-plus-LocNo filter.
                m_Conn.Execute("DELETE FROM Equip WHERE CustNo = '" & SQLStr(strCust) & "'")
            Else
                m_Conn.Execute("DELETE FROM Equip WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")
            End If

            'Delete agreement information
            If isFirstLoc Then
                ' The six agreement-related tables are cleared with the same filter, ending with
                ' ServAgr.
                m_Conn.Execute("DELETE FROM AgrParts WHERE CustNo = '" & SQLStr(strCust) & "'")
                m_Conn.Execute("DELETE FROM AgrSched WHERE CustNo = '" & SQLStr(strCust) & "'")
                m_Conn.Execute("DELETE FROM AgrTask WHERE CustNo = '" & SQLStr(strCust) & "'")
                m_Conn.Execute("DELETE FROM AgrTools WHERE CustNo = '" & SQLStr(strCust) & "'")
                m_Conn.Execute("DELETE FROM SAUseBal WHERE CustNo = '" & SQLStr(strCust) & "'")
                m_Conn.Execute("DELETE FROM ServAgr WHERE CustNo = '" & SQLStr(strCust) & "'")
            Else
                m_Conn.Execute("DELETE FROM AgrParts WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")
                m_Conn.Execute("DELETE FROM AgrSched WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")
                m_Conn.Execute("DELETE FROM AgrTask WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")
                m_Conn.Execute("DELETE FROM AgrTools WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")
                m_Conn.Execute("DELETE FROM SAUseBal WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")
                m_Conn.Execute("DELETE FROM ServAgr WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")
            End If

            If isFirstLoc Then
                'Delete all locations
                m_Conn.Execute("DELETE FROM Location WHERE CustNo = '" & SQLStr(strCust) & "'")
                ' CallerIDAlt and CustSort rows follow the Location rows and use the same scope.
                m_Conn.Execute("DELETE FROM CallerIDAlt WHERE CustNo = '" & SQLStr(strCust) & "'")

                'Delete all sort records
                m_Conn.Execute("DELETE FROM CustSort WHERE CustNo = '" & SQLStr(strCust) & "';")
            Else
                'Delete location (Specified Location).
                m_Conn.Execute("DELETE FROM Location WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")
                m_Conn.Execute("DELETE FROM CallerIDAlt WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'")

                'Delete sort record
                m_Conn.Execute("DELETE FROM CustSort WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "';")
            End If

            'Delete customer
            If isFirstLoc Then m_Conn.Execute("DELETE FROM Customer WHERE CustNo = '" & SQLStr(strCust) & "';")

            ' Attached documents are deleted for the Location source of the current LocNo only.
            ' For the first location this removes the "00001" documents and no others, and it runs
            ' after the Customer row is gone.
            objAX = New AttachedDocuments
            With objAX
                .ConnectionObject = m_Conn
                .PropertiesObject = m_objProperties
                .CanDeleteDocuments = True

                .Source = AttachedDocuments.AttachedSource.Location
                .CustNo = strCust
                .LocNo = Me.Location.LocNo

                .LoadDocuments()
                .DeleteAllDocuments()
                .Dispose()
            End With
        End With
        Return True
    End Function

    ''' <summary>
    ''' Runs blocking checks in order and stops at the first one that fails, each with its own
    ''' message. The order is: cash customer, invoices, billing-location invoices, receivables,
    ''' jobs, collections, dispatches, memorized transactions. History, equipment and agreements are
    ''' gathered into one list instead. It needs Location set, and m_Err must be empty on entry for
    ''' the final list test to mean anything.
    ''' </summary>
    Public Function AllowDelete() As Boolean
        Dim strCust As String = Customer
        Dim strLoc As String = Me.Location.LocNo
        Dim isFirstLoc As Boolean = (strLoc = "00001")
        Dim objRST As New SolveTia.Recordset
        Dim i As Integer = 0
        Dim objMT As MemorizedTransaction

        ' "0000000" is the cash customer, and it is refused whatever location is current.
        If strCust = "0000000" Then
            m_Err = "You can't delete the cash customer"
            Return False
        End If

        'Check if customer has an invoice
        If (isFirstLoc) Then
            ' The first location checks every invoice of the customer; any other location checks
            ' only invoices whose LocNo is that location.
            objRST.Open("SELECT Invoice FROM Sales WHERE CustNo = '" & SQLStr(strCust) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
        Else
            objRST.Open("SELECT Invoice FROM Sales WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
        End If

        If Not objRST.EOF Then
            m_Err = "This customer has invoices and cannot be deleted."
            objRST.Close()
            Return False
        End If

        objRST.Close()

        'If a secondary location is being deleted, check if any invoice has this location as billing location
        If Not isFirstLoc Then
            ' A secondary location also blocks deletion when it is the BillLoc of any invoice,
            ' including one recorded under a different LocNo.
            objRST.Open("SELECT Invoice FROM Sales WHERE CustNo = '" & SQLStr(strCust) & "' and BillLoc = '" & SQLStr(strLoc) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
            If Not objRST.EOF Then
                m_Err = "This customer has invoices and cannot be deleted."
                objRST.Close()
                Return False
            End If
            objRST.Close()
        End If

        'Check receivables
        If (isFirstLoc) Then
            objRST.Open("SELECT Invoice FROM Receivab WHERE CustNo = '" & SQLStr(strCust) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
        Else
            objRST.Open("SELECT Invoice FROM Receivab WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
        End If

        If Not objRST.EOF Then
            m_Err = "This customer has records in receivables and cannot be deleted."
            objRST.Close()
            Return False
        End If
        objRST.Close()

        'Check jobs
        If (isFirstLoc) Then
            objRST.Open("SELECT * FROM Jobs WHERE CustNo = '" & SQLStr(strCust) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
        Else
            ' The Jobs table keeps the location in a column named Location rather than LocNo.
            objRST.Open("SELECT * FROM Jobs WHERE CustNo = '" & SQLStr(strCust) & "' and Location = '" & SQLStr(strLoc) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
        End If

        If Not objRST.EOF Then
            objRST.Close()
            m_Err = "This customer has jobs and can't be deleted"
            Return False
        End If
        objRST.Close()

        'Check collection Manager
        If (isFirstLoc) Then
            ' Collection records are checked only when the first location is being deleted.
            objRST.Open("SELECT * FROM Collectn WHERE CustNo = '" & SQLStr(strCust) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
            If Not objRST.EOF Then
                objRST.Close()
                m_Err = "This customer has collection manager records and can't be deleted"
                Return False
            End If
            objRST.Close()
        End If

        'Check dispatch
        If (isFirstLoc) Then
            ' Any dispatch blocks deletion here, whether complete or not.
            objRST.Open("SELECT Dispatch FROM Dispatch WHERE CustNo = '" & SQLStr(strCust) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
        Else
            objRST.Open("SELECT Dispatch FROM Dispatch WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
        End If

        If Not objRST.EOF Then
            m_Err = "This customer has records in dispatch and cannot be deleted."
            objRST.Close()
            Return False
        End If
        objRST.Close()

        'Checking memorized transactions
        objMT = New MemorizedTransaction
        ' Empty strings are passed for the remaining filters; a secondary location adds its LocNo
        ' as the second filter.
        objMT.SetConnectionObject(m_objProperties.ConnectionObject)
        If isFirstLoc Then
            If (objMT.TransactionsExist(strCust, "", "", "", "")) Then
                m_Err = "This customer has memorized transactions and cannot be deleted."
                Return False
            End If
        Else
            If (objMT.TransactionsExist(strCust, strLoc, "", "", "")) Then
                m_Err = "This customer has memorized transactions and cannot be deleted."
                Return False
            End If
        End If
        objMT = Nothing

        'Now look for history, equipment and agreement records
        With objRST
            'History records
            If isFirstLoc Then
                ' These three checks do not stop early. Each module found adds a line, with
                ' History starting the text and the others appending to it.
                .Open("SELECT CustNo FROM History WHERE CustNo = '" & SQLStr(strCust) & "';", m_objProperties.ConnectionObject, 0, 1, -1)
            Else
                .Open("SELECT CustNo FROM History WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "';", m_objProperties.ConnectionObject, 0, 1, -1)
            End If
            If Not .EOF Then m_Err = "Service History" & vbCrLf
            .Close()

            'Check equipment information
            If isFirstLoc Then
                .Open("SELECT CustNo FROM Equip WHERE CustNo = '" & SQLStr(strCust) & "';", m_objProperties.ConnectionObject, 0, 1, -1)
            Else
                .Open("SELECT CustNo FROM Equip WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "';", m_objProperties.ConnectionObject, 0, 1, -1)
            End If

            If Not .EOF Then m_Err &= "Equipment" & vbCrLf
            .Close()

            'Now check agreements
            If isFirstLoc Then
                .Open("SELECT CustNo FROM ServAgr WHERE CustNo = '" & SQLStr(strCust) & "';", m_objProperties.ConnectionObject, 0, 1, -1)
            Else
                .Open("SELECT CustNo FROM ServAgr WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "';", m_objProperties.ConnectionObject, 0, 1, -1)
            End If

            If Not .EOF Then m_Err &= "Service Agreements" & vbCrLf
            .Close()
        End With

        If Len(m_Err) > 0 Then
            ' Example: with history and equipment found, the message is the header, a blank line,
            ' then "Service History" and "Equipment" on separate lines.
            m_Err = "The customer has records in the following modules:" & vbCrLf &
            vbCrLf & m_Err
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Decides whether the current location, or the whole customer for "00001", may be made
    ''' inactive, stopping at the first blocking check. Depending on the accounting package setting,
    ''' the first check is unposted invoices or a nonzero receivable balance. Then come invoices on
    ''' hold, open dispatches and active service agreements. Any blocking documents found are listed
    ''' by number in m_Err.
    ''' </summary>
    Public Function AllowInactive() As Boolean
        Dim strCust As String = Customer
        Dim strLoc As String = Me.Location.LocNo
        Dim isFirstLoc As Boolean = (strLoc = "00001")
        Dim objRST As New SolveTia.Recordset
        Dim i As Integer = 0
        Dim Balance As Double
        Dim Day30 As Double, Day60 As Double, Day90 As Double
        Dim objReceivables As Receivables

        ' When propAcctPackageInt is 4 or 5, unposted invoices are the test. Any other value uses
        ' the receivables balance instead, and only for the first location.
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Or m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
            If isFirstLoc Then
                ' Selects invoices with Hold = 0 that are not quotes and whose Post is not 'P'.
                objRST.Open("SELECT Invoice FROM Sales WHERE Hold = 0 and CustNo = '" & SQLStr(strCust) & "' and InvType <> 'Quote' and [Post] <> 'P'", m_objProperties.ConnectionObject, 0, 1, -1)
            Else
                objRST.Open("SELECT Invoice FROM Sales WHERE Hold = 0 and CustNo = '" & SQLStr(strCust) & "' and InvType <> 'Quote' and [Post] <> 'P' and LocNo = '" & SQLStr(strLoc) & "'", m_objProperties.ConnectionObject, 0, 1, -1)
            End If
            If Not objRST.EOF Then
                m_Err = "This customer or location has the following unposted invoices." & vbCrLf &
                vbCrLf
                i = 0
                ' Lists at most four numbers: passes 1 to 4 append an invoice number, and pass 5
                ' appends "More..." and ends the loop. Three rows give three numbers; seven rows
                ' give four numbers and "More...".
                While Not (objRST.EOF) And i <> 5
                    i += 1
                    If i < 5 Then
                        m_Err = m_Err & objRST.Fields("Invoice").Value & vbCrLf
                    Else
                        m_Err = m_Err & "More..."
                    End If
                    objRST.MoveNext()
                End While
                objRST.Close()
                Return False
            End If
            objRST.Close()
        Else
            'If the customer is the first location then check the balance display so that the correct 
            '  balance is calculated.
            If isFirstLoc Then
                ' The receivables helper receives both accounting-package objects, which may be
                ' Nothing, and has LogonDate set before the balance call.
                objReceivables = New Receivables
                With objReceivables
                    .SetConnection(m_objProperties.ConnectionObject)
                    .SetProperties(m_objProperties)
                    .SetQuickBooksObject(m_objQB)
                    .SetPeachtreeObject(m_objPT)
                    .LogonDate = DateAndTime.Now  'This is required for peachtree
                End With

                ' Only the returned balance is used here; Day30, Day60 and Day90 are passed in but
                ' not read afterwards.
                Balance = objReceivables.RecCustomerBalance(strCust, 0, 0.0#, Day30, Day60, Day90, 0, 0.0#, True)
                objReceivables.Dispose()

                ' Any nonzero result blocks, whether positive or negative.
                If Not Balance = 0.0# Then
                    m_Err = "This customer has an outstanding accounts receivable balance."
                    Return False
                End If
            End If
        End If


        ' Runs for every accounting package setting. Rows with Hold = -1 are listed with the same
        ' four-numbers-then-"More..." pattern, in invoice order.
        If isFirstLoc Then
            objRST.Open("SELECT Invoice FROM Sales WHERE Hold = -1 and CustNo = '" & SQLStr(strCust) & "' ORDER BY Invoice;", m_objProperties.ConnectionObject, 0, 1, -1)
        Else
            objRST.Open("SELECT Invoice FROM Sales WHERE Hold = -1 and CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "' ORDER BY Invoice;", m_objProperties.ConnectionObject, 0, 1, -1)
        End If

        If Not objRST.EOF Then
            m_Err = "This customer or location has the following invoices on hold." & vbCrLf &
            vbCrLf
            i = 0
            While Not objRST.EOF And i <> 5
                i += 1
                If i < 5 Then
                    m_Err &= objRST.Fields("Invoice").Value & vbCrLf
                Else
                    m_Err &= "More..."
                End If
                objRST.MoveNext()
            End While
            objRST.Close()
            Return False
        End If
        objRST.Close()

        'Check dispatch
        If isFirstLoc Then
            ' Open dispatches are those with Complete NULL; up to four are listed, followed by
            ' "More...." when there are more.
            objRST.Open("SELECT Dispatch FROM Dispatch WHERE CustNo = '" & SQLStr(strCust) & "' and Complete IS NULL ORDER BY Dispatch;", m_objProperties.ConnectionObject, 0, 1, -1)
        Else
            objRST.Open("SELECT Dispatch FROM Dispatch WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "' and Complete IS NULL ORDER BY Dispatch;", m_objProperties.ConnectionObject, 0, 1, -1)
        End If
        If Not objRST.EOF Then
            m_Err = "This customer or location has the following dispatches outstanding. " _
                & vbCrLf + vbCrLf
            i = 0
            While Not objRST.EOF And i <> 5
                i += 1
                If i < 5 Then
                    m_Err &= objRST.Fields("Dispatch").Value & vbCrLf
                Else
                    m_Err &= "More...."
                End If
                objRST.MoveNext()
            End While
            objRST.Close()
            Return False
        End If
        objRST.Close()

        With objRST
            'Checking service agreements
            If isFirstLoc Then
                ' Only agreements with SAInactive = 0 block, and no agreement numbers are listed.
                .Open("SELECT CustNo FROM ServAgr WHERE CustNo = '" & SQLStr(strCust) & "' and SAInactive = 0", m_objProperties.ConnectionObject, 0, 1, -1)
            Else
                .Open("SELECT CustNo FROM ServAgr WHERE CustNo = '" & SQLStr(strCust) & "' and LocNo = '" & SQLStr(strLoc) & "' and SAInactive = 0", m_objProperties.ConnectionObject, 0, 1, -1)
            End If

            If Not .EOF Then
                m_Err = "The customer has active service agreement(s) and cannot be made inactive."
                .Close()
                Return False
            End If

            .Close()
        End With

        Return True
    End Function

    ''' <summary>
    ''' Delegates to a new Counters object on this record's connection, passing the counter name,
    ''' table and field, and returns its result.
    ''' </summary>
    Private Function GetNextNumber(ByVal CounterName As String, ByVal tbl As String, ByVal field As String) As String
        Dim objCounter As ICounters
        Dim Ret As String

        objCounter = New Counters
        objCounter.SetConnection(m_Conn)
        Ret = objCounter.GetNextNumber(CounterName, tbl, field)
        objCounter = Nothing

        Return Ret
    End Function

    ''' <summary>
    ''' Resets the fields and EditMode to Add, then replaces the locations with a single active
    ''' "00001" location. Delete and AllowDelete therefore see a first location afterwards.
    ''' </summary>
    Public Sub Clear()
        Dim l As Location

        EditMode = CustomerRecordStateEnum.ModeAdd
        Customer = ""
        FirstName = ""
        LastName = ""
        Add1 = ""
        Add2 = ""
        City = ""
        State = ""
        Zip = ""
        Phone1 = ""
        Phone2 = ""
        Phone3 = ""
        Phone4 = ""
        lblPhone1 = ""
        lblPhone2 = ""
        lblPhone3 = ""
        lblPhone4 = ""
        CreditRate = ""
        Terms = ""
        PriceCode = ""
        Discount = 0.0#
        LateCharge = 0.0#
        CustRef = ""
        RequirePO = 0
        Sort = ""
        DefPriority = ""
        Salesperson = ""
        Added = Nothing
        Modified = Nothing
        Inactive = False
        AcctKey = ""
        QuickBooksListID = ""
        OriginalInactive = False
        Website = ""

        m_Locations.Clear()
        'Add one empty location
        l = New Location
        ' "00001" is the number the delete and inactive checks treat as the whole customer.
        l.LocNo = "00001"
        l.Inactive = False
        m_Locations.Add(l)
    End Sub

    ''' <summary>
    ''' Save calls this before writing. It checks the required fields, then runs AllowInactive
    ''' wherever the inactive state is changing. The first failing rule sets m_Err and returns
    ''' False.
    ''' </summary>
    Public Function Validate() As Boolean
        If Len(LastName) = 0 Then
            m_Err = "Last name is required"
            Return False
        End If

        If Len(Customer) = 0 Then
            m_Err = "Customer number is required"
            Return False
        End If

        ' PriceCode must be "A", "B" or "C"; any other value, including empty, fails with this
        ' message.
        If PriceCode <> "A" And PriceCode <> "B" And PriceCode <> "C" Then
            m_Err = "Price code is required"
            Return False
        End If

        ' Checked after the required fields, so an empty number reports "required" before reaching
        ' this test.
        If Customer = "0000000" Then
            m_Err = "Can't save the cash customer"
            Return False
        End If

        'Check if location has open invoices?
        If Inactive = True And OriginalInactive = False Then
            ' A newly deactivated customer is checked through position 1, and AllowInactive treats
            ' that check as customer-wide only if the record there has LocNo "00001".
            m_Locations.Move(1)
            If AllowInactive() = False Then
                Return False
            End If
        Else
            If Inactive = False Then
                ' For an active customer, each location newly switched to inactive is checked on
                ' its own. A customer that stays inactive gets no check at all. The loop leaves
                ' Locations on the last position.
                For i As Integer = 1 To m_Locations.Records
                    m_Locations.Move(i)
                    If m_Locations.Record.Inactive = True And m_Locations.Record.OriginalInactive = False Then
                        If AllowInactive() = False Then
                            Return False
                        End If
                    End If
                Next
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Date.MinValue means no date, matching what Load stores for a NULL DateAdded.
    ''' </summary>
    Private m_Added As Date = Date.MinValue

    Public Property Added() As Date
        Get
            Return m_Added
        End Get
        Set(ByVal Value As Date)
            m_Added = Value
        End Set
    End Property

    Private m_Modified As Date = Date.MinValue

    Public Property Modified() As Date
        Get
            Return m_Modified
        End Get
        Set(ByVal Value As Date)
            m_Modified = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps m_Locations.CustNo equal to the customer number and turns Nothing into ""
    ''' for both.
    ''' </summary>
    Private m_CustNo As String = ""

    Public Property Customer() As String
        Get
            Return m_CustNo
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_CustNo = ""
                m_Locations.CustNo = ""

            Else
                m_CustNo = Value
                m_Locations.CustNo = Value
            End If
        End Set
    End Property

    Private m_FirstName As String = ""
    ''' <summary>
    ''' Like the other string properties below, the setter stores "" for Nothing, so reads never
    ''' return Nothing. DefaultValue is metadata only and does not set the stored value.
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> Public Property FirstName() As String
        Get
            Return m_FirstName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_FirstName = ""
            Else
                m_FirstName = Value
            End If
        End Set
    End Property

    Private m_LastName As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property LastName() As String
        Get
            Return m_LastName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_LastName = ""
            Else
                m_LastName = Value
            End If
        End Set
    End Property

    Private m_Add1 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Add1() As String
        Get
            Return m_Add1
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Add1 = ""
            Else
                m_Add1 = Value
            End If
        End Set
    End Property

    Private m_Add2 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Add2() As String
        Get
            Return m_Add2
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Add2 = ""
            Else
                m_Add2 = Value
            End If
        End Set
    End Property

    Private m_City As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property City() As String
        Get
            Return m_City
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_City = ""
            Else
                m_City = Value
            End If
        End Set
    End Property

    Private m_State As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property State() As String
        Get
            Return m_State
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_State = ""
            Else
                m_State = Value
            End If
        End Set
    End Property

    Private m_Zip As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Zip() As String
        Get
            Return m_Zip
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Zip = ""
            Else
                m_Zip = Value
            End If
        End Set
    End Property

    Private m_Phone1 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Phone1() As String
        Get
            Return m_Phone1
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Phone1 = ""
            Else
                m_Phone1 = Value
            End If
        End Set
    End Property

    Private m_Phone2 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Phone2() As String
        Get
            Return m_Phone2
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Phone2 = ""
            Else
                m_Phone2 = Value
            End If
        End Set
    End Property

    Private m_Phone3 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Phone3() As String
        Get
            Return m_Phone3
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Phone3 = ""
            Else
                m_Phone3 = Value
            End If
        End Set
    End Property

    Private m_Phone4 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Phone4() As String
        Get
            Return m_Phone4
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Phone4 = ""
            Else
                m_Phone4 = Value
            End If
        End Set
    End Property

    Private m_lblPhone1 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property lblPhone1() As String
        Get
            Return m_lblPhone1
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_lblPhone1 = ""
            Else
                ' Labels keep their first 12 characters. GetFaxPhone searches the shortened text,
                ' so "Emergency Fax" (13 characters) is stored as "Emergency Fa" and no longer
                ' counts as a fax label.
                m_lblPhone1 = Mid(Value, 1, 12)
            End If
        End Set
    End Property

    Private m_lblPhone2 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property lblPhone2() As String
        Get
            Return m_lblPhone2
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_lblPhone2 = ""
            Else
                m_lblPhone2 = Mid(Value, 1, 12)
            End If
        End Set
    End Property

    Private m_lblPhone3 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property lblPhone3() As String
        Get
            Return m_lblPhone3
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_lblPhone3 = ""
            Else
                m_lblPhone3 = Mid(Value, 1, 12)
            End If
        End Set
    End Property

    Private m_lblPhone4 As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property lblPhone4() As String
        Get
            Return m_lblPhone4
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_lblPhone4 = ""
            Else
                m_lblPhone4 = Mid(Value, 1, 12)
            End If
        End Set
    End Property

    Private m_CreditRate As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property CreditRate() As String
        Get
            Return m_CreditRate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_CreditRate = ""
            Else
                ' Credit rate text is kept to its first 7 characters; shorter values are stored
                ' whole.
                m_CreditRate = Mid(Value, 1, 7)
            End If
        End Set
    End Property

    Private m_Terms As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Terms() As String
        Get
            Return m_Terms
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Terms = ""
            Else
                m_Terms = Value
            End If
        End Set
    End Property

    Private m_PriceCode As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property PriceCode() As String
        Get
            Return m_PriceCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_PriceCode = ""
            Else
                m_PriceCode = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given with no range check; a new record and Clear both give 0.
    ''' </summary>
    Private m_Discount As Double
    <System.ComponentModel.DefaultValue(0.0#)> Public Property Discount() As Double
        Get
            Return m_Discount
        End Get
        Set(ByVal Value As Double)
            m_Discount = Value
        End Set
    End Property

    Private m_LateCharge As Double
    <System.ComponentModel.DefaultValue(0.0#)> Public Property LateCharge() As Double
        Get
            Return m_LateCharge
        End Get
        Set(ByVal Value As Double)
            m_LateCharge = Value
        End Set
    End Property

    Private m_CustRef As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property CustRef() As String
        Get
            Return m_CustRef
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_CustRef = ""
            Else
                m_CustRef = Value
            End If
        End Set
    End Property

    Private m_RequirePO As Integer
    <System.ComponentModel.DefaultValue(0)> Public Property RequirePO() As Integer
        Get
            Return m_RequirePO
        End Get
        Set(ByVal Value As Integer)
            m_RequirePO = Value
        End Set
    End Property

    Private m_Sort As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Sort() As String
        Get
            Return m_Sort
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Sort = ""
            Else
                ' Sort text is kept to its first 6 characters.
                m_Sort = Mid(Value, 1, 6)
            End If
        End Set
    End Property

    Private m_Website As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Website() As String
        Get
            Return m_Website
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Website = ""
            Else
                ' Website text is kept to its first 128 characters.
                m_Website = Mid(Value, 1, 128)
            End If
        End Set
    End Property

    Private m_ProspectReference As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property ProspectReference() As String
        Get
            Return m_ProspectReference
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ProspectReference = ""
            Else
                m_ProspectReference = Value
            End If
        End Set
    End Property

    Private m_DefPriority As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property DefPriority() As String
        Get
            Return m_DefPriority
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_DefPriority = ""
            Else
                m_DefPriority = Value
            End If
        End Set
    End Property

    Private m_Salesperson As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property Salesperson() As String
        Get
            Return m_Salesperson
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Salesperson = ""
            Else
                m_Salesperson = Value
            End If
        End Set
    End Property

    Private m_AcctKey As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property AcctKey() As String
        Get
            Return m_AcctKey
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_AcctKey = ""
            Else
                m_AcctKey = Value
            End If
        End Set
    End Property

    Private m_ListID As String = ""
    <System.ComponentModel.DefaultValue("")> Public Property QuickBooksListID() As String
        Get
            Return m_ListID
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ListID = ""
            Else
                m_ListID = Value
            End If
        End Set
    End Property


    Private m_Inactive As Boolean = False
    ''' <summary>
    ''' Save writes this flag as an integer and pushes it onto the locations; XmlAttribute makes the
    ''' XML serializer write it as an attribute.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> <XmlAttribute()>
    Public Property Inactive() As Boolean
        Get
            Return m_Inactive
        End Get
        Set(ByVal Value As Boolean)
            m_Inactive = Value
        End Set
    End Property
    Private m_OrgInactive As Boolean = False
    ''' <summary>
    ''' Set in this class only by Load, Clear and direct assignment; Save does not refresh it, so a
    ''' later Validate still compares against the loaded value.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> <XmlAttribute()>
    Public Property OriginalInactive() As Boolean
        Get
            Return m_OrgInactive
        End Get
        Set(ByVal Value As Boolean)
            m_OrgInactive = Value
        End Set
    End Property

    <XmlIgnore> Public ReadOnly Property Location() As Location
        Get
            ' Returns whatever record Locations is positioned on, so the Move calls in Save and
            ' Validate change what this returns.
            Location = m_Locations.Record
        End Get
    End Property
    <XmlIgnore> Public ReadOnly Property Locations() As Locations
        Get
            Locations = m_Locations
        End Get
    End Property

    ''' <summary>
    ''' Handles UpdatedLocation from the collection. When properties are set and propServFreqToken
    ''' is non-empty, it calls MobileMessage.SendMobileMsg with the customer number and the LocNo
    ''' separated by a tab, e.g. "0001234" &amp; vbTab &amp; "00002". Nothing is sent before
    ''' SetProperties has been called.
    ''' </summary>
    Private Sub m_Locations_UpdatedLocation(LocNo As String) Handles m_Locations.UpdatedLocation
        If Not m_objProperties Is Nothing Then
            If Len(m_objProperties.Value(ESCPropertiesBase.eProperties.propServFreqToken)) > 0 Then
                MobileMessage.SendMobileMsg(m_objProperties.ConnectionObject, "", MobileMessage.eMsgType.eMsgTypeSFUpdCust, m_CustNo & vbTab & LocNo, Nothing)
            End If
        End If
    End Sub
End Class
