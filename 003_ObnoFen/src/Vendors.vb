' Maps one vendor row and its location rows between the database and in-memory objects, using a
' recordset wrapper driven by ADODB cursor and lock settings. VendorRecord holds the vendor's
' fields and owns a VendorLocations list. Both share the connection given to SetConnection, which
' has to be set before any query runs; the shared Create and Load factories do this. Loading reads
' the vendor row and then refills the location list from its own table. Saving validates, inserts
' or updates the vendor row, and then rewrites every location row for that vendor. VendorRecord's
' Load, Save and Delete report failure as a False return, with the text left in ErrorDescription.
Imports SolveTia.DatabaseConnection
Imports ADODB

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendorRecord
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Vendor As String
    Private m_Company As String
    Private m_FirstName As String
    Private m_Add1 As String
    Private m_Add2 As String
    Private m_City As String
    Private m_State As String
    Private m_Zip As String
    Private m_Phone1 As String
    Private m_Phone2 As String
    Private m_Fax As String
    Private m_Terms As String
    Private m_AccountNumber As String
    Private m_Discount As Decimal
    Private m_AcctKey As String
    Private m_Posted As Boolean
    Private m_ListID As String
    Private m_Email As String
    Private m_WebURL As String
    Private m_Notes As String
    ''' <summary>
    ''' Holds the message from the most recent failed Validate, Load, Save or Delete. Calls that
    ''' succeed leave it unchanged.
    ''' </summary>
    Private m_Err As String = ""
    ''' <summary>
    ''' Created with the record, so Locations is never Nothing. SetConnection passes the same
    ''' connection down to it.
    ''' </summary>
    Private m_Locations As New VendorLocations
    Private m_DefaultLocationID As String = ""
    Private m_RWVenDist As String = ""
    Private m_RWVenAcct As String = ""
    Private m_Print1099 As Boolean = False
    Private m_TaxID As String = ""
    Private m_DefAccount As String = ""
    ''' <summary>
    ''' Starts as True, so a freshly constructed or Create'd record reads as inactive until Active
    ''' is set or Clear runs.
    ''' </summary>
    Private m_Inactive As Boolean = True

    ''' <summary>
    ''' Factory that wires the connection and then loads the row. On any failure it returns Nothing,
    ''' and the error text is discarded with the instance.
    ''' </summary>
    Public Shared Function Load(ByVal Connection As SolveTia.DatabaseConnection, ByVal Vendor As String) As VendorRecord
        Dim V As New VendorRecord
        V.SetConnection(Connection)
        If V.Load(Vendor) Then
            Return V
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Factory for a new, unsaved vendor that already has its connection set. Its fields start as
    ''' Nothing apart from the ones declared with initial values.
    ''' </summary>
    Public Shared Function Create(ByVal Connection As SolveTia.DatabaseConnection) As VendorRecord
        Dim V As New VendorRecord
        V.SetConnection(Connection)
        Return V
    End Function

    Public Property DefaultAccountID() As String
        Get
            Return m_DefAccount
        End Get
        Set(ByVal Value As String)
            m_DefAccount = Value
        End Set
    End Property

    ''' <summary>
    ''' Inverts the stored inactive flag, so setting Active to False writes True into VendorInactive
    ''' on Save.
    ''' </summary>
    Public Property Active() As Boolean
        Get
            Return Not m_Inactive
        End Get
        Set(ByVal value As Boolean)
            m_Inactive = Not value
        End Set
    End Property

    ''' <summary>
    ''' Checks run in order and stop at the first failure, recording its message. A vendor number
    ''' like "12a" fails the numeric test, and one with a blank company fails next. Locations are
    ''' then checked in list order. A Nothing Vendor or Company would throw here rather than return
    ''' False.
    ''' </summary>
    Public Function Validate() As Boolean
        If Vendor.Length = 0 Then
            m_Err = "No vendor number is specified"
            Return False
        End If
        If Not IsNumeric(Vendor) Then
            m_Err = "The vendor number must be numeric"
            Return False
        End If
        If Company.Length = 0 Then
            m_Err = "The company name of the vendor is not specified"
            Return False
        End If
        ' Every location needs a name. Save adds an auto-named location only after this check, so
        ' an empty list passes.
        For Each Loc As VendorLocation In Locations
            If String.IsNullOrEmpty(Loc.Name) Then
                m_Err = "Location name is not specified for location " + Loc.Name + " in vendor " + Vendor
                Return False
            End If
        Next
        Return True
    End Function

    Public ReadOnly Property Locations() As VendorLocations
        Get
            Return m_Locations
        End Get
    End Property

    Public Property Vendor() As String
        Get
            Return m_Vendor
        End Get
        Set(ByVal Value As String)
            m_Vendor = Value
        End Set
    End Property

    Public Property Company() As String
        Get
            Return m_Company
        End Get
        Set(ByVal Value As String)
            m_Company = Value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return m_FirstName
        End Get
        Set(ByVal Value As String)
            m_FirstName = Value
        End Set
    End Property

    Public Property Add1() As String
        Get
            Return m_Add1
        End Get
        Set(ByVal Value As String)
            m_Add1 = Value
        End Set
    End Property

    Public Property Add2() As String
        Get
            Return m_Add2
        End Get
        Set(ByVal Value As String)
            m_Add2 = Value
        End Set
    End Property

    Public Property City() As String
        Get
            Return m_City
        End Get
        Set(ByVal Value As String)
            m_City = Value
        End Set
    End Property

    Public Property State() As String
        Get
            Return m_State
        End Get
        Set(ByVal Value As String)
            m_State = Value
        End Set
    End Property

    Public Property Zip() As String
        Get
            Return m_Zip
        End Get
        Set(ByVal Value As String)
            m_Zip = Value
        End Set
    End Property

    Public Property Phone1() As String
        Get
            Return m_Phone1
        End Get
        Set(ByVal Value As String)
            m_Phone1 = Value
        End Set
    End Property

    Public Property Phone2() As String
        Get
            Return m_Phone2
        End Get
        Set(ByVal Value As String)
            m_Phone2 = Value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return m_Fax
        End Get
        Set(ByVal Value As String)
            m_Fax = Value
        End Set
    End Property

    Public Property Terms() As String
        Get
            Return m_Terms
        End Get
        Set(ByVal Value As String)
            m_Terms = Value
        End Set
    End Property

    Public Property AccountNumber() As String
        Get
            Return m_AccountNumber
        End Get
        Set(ByVal Value As String)
            m_AccountNumber = Value
        End Set
    End Property

    Public Property Discount() As Decimal
        Get
            Return m_Discount
        End Get
        Set(ByVal Value As Decimal)
            m_Discount = Value
        End Set
    End Property

    Public Property AcctKey() As String
        Get
            Return m_AcctKey
        End Get
        Set(ByVal Value As String)
            m_AcctKey = Value
        End Set
    End Property

    Public Property Posted() As Boolean
        Get
            Return m_Posted
        End Get
        Set(ByVal Value As Boolean)
            m_Posted = Value
        End Set
    End Property

    Public Property ListID() As String
        Get
            Return m_ListID
        End Get
        Set(ByVal Value As String)
            m_ListID = Value
        End Set
    End Property

    Public Property WebURL() As String
        Get
            Return m_WebURL
        End Get
        Set(ByVal Value As String)
            m_WebURL = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return m_Email
        End Get
        Set(ByVal Value As String)
            m_Email = Value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal Value As String)
            m_Notes = Value
        End Set
    End Property

    Public Property RWVenDist() As String
        Get
            Return m_RWVenDist
        End Get
        Set(ByVal Value As String)
            m_RWVenDist = Value
        End Set
    End Property

    Public Property RWVenAcct() As String
        Get
            Return m_RWVenAcct
        End Get
        Set(ByVal Value As String)
            m_RWVenAcct = Value
        End Set
    End Property

    Public Property Print1099() As Boolean
        Get
            Return m_Print1099
        End Get
        Set(ByVal Value As Boolean)
            m_Print1099 = Value
        End Set
    End Property

    Public Property TaxID() As String
        Get
            Return m_TaxID
        End Get
        Set(ByVal Value As String)
            m_TaxID = Value
        End Set
    End Property

    ''' <summary>
    ''' When no default is stored, the first location's ListID is adopted and kept. Later reads
    ''' return that same ID even if the list changes. Save reads through this getter, so a vendor
    ''' saved with locations but no default gets the first one written.
    ''' </summary>
    Public Property DefaultLocationID() As String
        Get
            If m_DefaultLocationID.Length = 0 Then
                If Me.Locations.Count > 0 Then
                    m_DefaultLocationID = Me.Locations(0).ListID
                End If
            End If
            Return m_DefaultLocationID
        End Get
        Set(ByVal Value As String)
            m_DefaultLocationID = Value
        End Set
    End Property

    ''' <summary>
    ''' Searches on the stored field directly. The first-location fallback in DefaultLocationID
    ''' takes effect here only after that getter has run and stored it. Returns Nothing when no
    ''' location matches.
    ''' </summary>
    Public ReadOnly Property DefaultLocationObject() As VendorLocation
        Get
            Dim Ctr As Integer

            For Ctr = 0 To Me.Locations.Count - 1
                If Me.Locations.Item(Ctr).ListID = m_DefaultLocationID Then
                    Return Me.Locations.Item(Ctr)
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Must be called before Load, Save, Delete or ValidateExists, because every query uses m_Conn
    ''' and the location list needs the same connection.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
        m_Locations.SetConnection(m_Conn)
    End Sub

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>
    ''' Sets Vendor first, so the record keeps the requested number even when the row is missing.
    ''' Each column is assigned straight from the field. A DBNull in a string column fails the
    ''' conversion, and the inner Catch returns False with the exception message. Locations load
    ''' only after the vendor recordset is closed.
    ''' </summary>
    Public Function Load(ByVal szVendor As String) As Boolean
        Dim R As New SolveTia.Recordset

        Vendor = szVendor
        Try
            ' Single quotes are doubled so a vendor number such as O'Neil stays inside the SQL
            ' string literal.
            R.Open("SELECT * FROM Vendor WHERE Vendor = '" & Replace(Vendor, "'", "''") & "'", m_Conn, _
                ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If R.EOF Then
                R.Close()
                m_Err = "Record not found"
                Return False
            Else
                Try
                    With R
                        Me.Company = .Fields("Company").Value
                        Me.FirstName = .Fields("FirstName").Value
                        Me.Add1 = .Fields("Add1").Value
                        Me.Add2 = .Fields("Add2").Value
                        Me.City = .Fields("City").Value
                        Me.State = .Fields("State").Value
                        Me.Zip = .Fields("Zip").Value
                        Me.Phone1 = .Fields("Phone1").Value
                        Me.Phone2 = .Fields("Phone2").Value
                        Me.Fax = .Fields("Fax").Value
                        Me.Terms = .Fields("Terms").Value
                        Me.AccountNumber = .Fields("Account").Value
                        Me.Discount = .Fields("Discount").Value
                        Me.AcctKey = .Fields("AcctKey").Value
                        Me.ListID = .Fields("ListID").Value
                        Me.WebURL = .Fields("WebURL").Value
                        Me.Email = .Fields("Email").Value
                        Me.Notes = .Fields("VendorNotes").Value
                        ' This is assigned before the locations are loaded, so an empty stored
                        ' default is not replaced here by the first location's ID.
                        Me.DefaultLocationID = .Fields("DefaultLocationID").Value
                        Me.RWVenDist = .Fields("RWVenDist").Value
                        Me.RWVenAcct = .Fields("RWVenAcct").Value
                        ' The Post column holds "P" for posted. Any other value, including an
                        ' empty string, reads as not posted.
                        If .Fields("Post").Value = "P" Then
                            Me.Posted = True
                        Else
                            Me.Posted = False
                        End If
                        Me.Print1099 = .Fields("Print1099").Value
                        Me.TaxID = .Fields("TaxID").Value
                        m_Inactive = .Fields("VendorInactive").Value
                        Me.DefaultAccountID = .Fields("DefaultAccountID").Value
                    End With
                Catch ex As Exception
                    m_Err = ex.Message
                    R.Close()
                    Return False
                End Try
                R.Close()
                ' A failed location load returns False while the vendor fields stay populated, and
                ' the location error is copied up.
                If Not m_Locations.Load(Vendor) Then
                    m_Err = m_Locations.ErrorDescription
                    Return False
                End If
            End If
        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Resets every field through its property, including Active = True, which clears the inactive
    ''' flag that a new instance starts with. Clearing the list also disposes each location.
    ''' </summary>
    Public Sub Clear()
        Vendor = ""
        Company = ""
        FirstName = ""
        Add1 = ""
        Add2 = ""
        City = ""
        State = ""
        Zip = ""
        Phone1 = ""
        Phone2 = ""
        Fax = ""
        Terms = ""
        AccountNumber = ""
        Discount = 0
        AcctKey = ""
        ListID = ""
        WebURL = ""
        Email = ""
        Notes = ""
        DefaultLocationID = ""
        RWVenAcct = ""
        RWVenDist = ""
        Print1099 = False
        TaxID = ""
        Posted = False
        DefaultAccountID = ""
        Active = True
        m_Locations.Clear()
    End Sub
    ''' <summary>
    ''' Set by Save to show whether the last save inserted a new vendor row (True) or edited an
    ''' existing one (False).
    ''' </summary>
    Private _added As Boolean
    Public Property Added As Boolean
        Get
            Return _added
        End Get
        Set(value As Boolean)
            _added = value
        End Set
    End Property

    ''' <summary>
    ''' Validates, makes sure at least one location exists, and writes the vendor row through an
    ''' updatable cursor. It then rewrites all location rows. The vendor row is committed by Update
    ''' before the locations are saved, so a location failure returns False with the vendor row
    ''' already stored.
    ''' </summary>
    Public Function Save() As Boolean
        Dim R As New SolveTia.Recordset
        Dim FVal As String = ""

        If Not Validate() Then
            Return False
        End If
        ' A vendor with no locations gets one copied from its own address. For example, FirstName
        ' "" and Company "Acme" give " Acme", which trims to "Acme" as the location name.
        If m_Locations.Count = 0 Then
            Dim Loc As New VendorLocation
            Loc.Add1 = Me.Add1
            Loc.Add2 = Me.Add2
            Loc.City = Me.City
            Loc.State = Me.State
            Loc.Zip = Me.Zip
            Loc.Name = (Me.FirstName + " " + Me.Company).Trim
            m_Locations.Add(Loc)
        End If
        Try
            ' Opened dynamic and optimistic so the row can be changed in place. The same query
            ' either finds the existing row or comes back empty, which turns the write into an
            ' insert.
            R.Open("SELECT * FROM Vendor WHERE Vendor = '" & Replace(Vendor, "'", "''") & "'", m_Conn, _
                ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            Try
                With R
                    If R.EOF Then
                        .AddNew()
                        Added = True
                    Else
                        .Edit()
                        Added = False
                    End If
                    ' FVal records the column about to be written, so the error message can name
                    ' the field whose assignment threw.
                    FVal = .Fields("Vendor").Name
                    .Fields("Vendor").Value = Me.Vendor
                    FVal = .Fields("Company").Name
                    .Fields("Company").Value = Me.Company
                    FVal = .Fields("FirstName").Name
                    .Fields("FirstName").Value = Me.FirstName
                    FVal = .Fields("Add1").Name
                    .Fields("Add1").Value = Me.Add1
                    FVal = .Fields("Add2").Name
                    .Fields("Add2").Value = Me.Add2
                    FVal = .Fields("City").Name
                    .Fields("City").Value = Me.City
                    FVal = .Fields("State").Name
                    .Fields("State").Value = Me.State
                    FVal = .Fields("Zip").Name
                    .Fields("Zip").Value = Me.Zip
                    FVal = .Fields("Phone1").Name
                    .Fields("Phone1").Value = Me.Phone1
                    FVal = .Fields("Phone2").Name
                    .Fields("Phone2").Value = Me.Phone2
                    FVal = .Fields("Fax").Name
                    .Fields("Fax").Value = Me.Fax
                    FVal = .Fields("Terms").Name
                    .Fields("Terms").Value = Me.Terms
                    FVal = .Fields("Account").Name
                    .Fields("Account").Value = Me.AccountNumber
                    FVal = .Fields("Discount").Name
                    .Fields("Discount").Value = Me.Discount
                    FVal = .Fields("AcctKey").Name
                    .Fields("AcctKey").Value = Me.AcctKey
                    FVal = .Fields("ListID").Name
                    .Fields("ListID").Value = Me.ListID
                    FVal = .Fields("WebURL").Name
                    .Fields("WebURL").Value = Me.WebURL
                    FVal = .Fields("Email").Name
                    .Fields("Email").Value = Me.Email
                    FVal = .Fields("VendorNotes").Name
                    ' Notes pass through modUnicode.FixUnicode before storage, while Load reads
                    ' VendorNotes back without it.
                    .Fields("VendorNotes").Value = modUnicode.FixUnicode(Me.Notes)
                    FVal = .Fields("DefaultLocationID").Name
                    .Fields("DefaultLocationID").Value = Me.DefaultLocationID
                    FVal = .Fields("RWVenAcct").Name
                    .Fields("RWVenAcct").Value = Me.RWVenAcct
                    FVal = .Fields("RWVenDist").Name
                    .Fields("RWVenDist").Value = Me.RWVenDist
                    FVal = .Fields("Print1099").Name
                    ' CInt of a Boolean gives -1 for True and 0 for False, and that is the number
                    ' stored in the column.
                    .Fields("Print1099").Value = CInt(Me.Print1099)
                    FVal = .Fields("TaxID").Name
                    .Fields("TaxID").Value = Me.TaxID
                    FVal = .Fields("VendorInactive").Name
                    .Fields("VendorInactive").Value = m_Inactive
                    FVal = .Fields("DefaultAccountID").Name
                    .Fields("DefaultAccountID").Value = Me.DefaultAccountID
                    If Me.Posted Then
                        .Fields("Post").Value = "P"
                    Else
                        .Fields("Post").Value = ""
                    End If

                    ' Cleared before Update, so a failure during the commit itself is not blamed
                    ' on the last column written.
                    FVal = ""
                    .Update()
                End With
            Catch ex As Exception
                ' The message joins vendor number, display name, failing column and exception
                ' text, for example "100 Acme City " followed by the error.
                m_Err = Vendor + " " + (Me.FirstName + " " + Me.Company).Trim + " " + FVal + " " + ex.Message
                ' A pending AddNew or Edit is cancelled before closing, so the half-written row is
                ' not committed.
                If R.EditMode <> EditModeEnum.adEditNone Then
                    R.CancelUpdate()
                End If
                R.Close()
                Return False
            End Try
            R.Close()
            ' Handle setting all locations to inactive if vendor is
            If Not Me.Active Then
                For Each Loc As VendorLocation In m_Locations
                    Loc.Inactive = True
                Next
            End If
            ' Location rows are deleted and re-inserted under the current vendor number, so the
            ' list in memory becomes the full stored set.
            If Not m_Locations.Save(Vendor) Then
                m_Err = m_Locations.ErrorDescription
                Return False
            End If
        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Refuses deletion while the vendor is referenced anywhere. Checks run in order: ledger,
    ''' purchase orders, inventory preferred vendor, then tax codes. The first reference found stops
    ''' with its own message. Only after all four come back empty are the vendor row and its
    ''' location rows removed.
    ''' </summary>
    Public Function Delete() As Boolean
        If Vendor.Length = 0 Then
            m_Err = "No vendor is selected"
            Return False
        End If
        Dim R As New SolveTia.Recordset
        ' First, determine if the vendor is used anywhere else
        Try
            R.Open("SELECT TOP 1 DocNum FROM FinLedger WHERE AccrualVendor = '" + Replace(Vendor, "'", "''") + _
                   "' or CheckTieVendorNo = '" + Replace(Vendor, "'", "''") + "'", _
                   m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not R.EOF Then
                R.Close()
                m_Err = "The vendor can't be deleted.  It is being used in the ledger."
                Return False
            End If
            R.Close()
            R.Open("SELECT [PO] FROM [PO] WHERE Vendor = '" & Replace(Vendor, "'", "''") & "' ORDER BY [PO] DESC", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                   ADODB.LockTypeEnum.adLockReadOnly)
            If Not R.EOF Then
                R.Close()
                m_Err = "The vendor can't be deleted.  It is being used in purchase orders."
                Return False
            End If
            R.Close()
            R.Open("SELECT TOP 1 Part FROM Inven WHERE Vendor = '" & Replace(Vendor, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                   ADODB.LockTypeEnum.adLockReadOnly)
            If Not R.EOF Then
                R.Close()
                m_Err = "The vendor can't be deleted.  It is being used in inventory as a preferred vendor."
                Return False
            End If
            R.Close()
            ' A tax code may name the vendor in any of six slots, and the first matching code is
            ' quoted in the error message.
            R.Open("SELECT TOP 1 [Code] FROM [TaxCodes] WHERE Vendor1 = '" & Replace(Vendor, "'", "''") & "' or Vendor2 = '" & Replace(Vendor, "'", "''") & "' or Vendor3 = '" & Replace(Vendor, "'", "''") & "' or Vendor4 = '" & Replace(Vendor, "'", "''") & "' or Vendor5 = '" & Replace(Vendor, "'", "''") & "' or Vendor6 = '" & Replace(Vendor, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                   ADODB.LockTypeEnum.adLockReadOnly)
            If Not R.EOF Then
                m_Err = "The vendor can't be deleted.  It is being used in tax code " & R.Fields("Code").Value
                R.Close()
                Return False
            End If
            R.Close()
        Catch ex As Exception
            ' An exception may occur while a recordset is open or already closed, so it is closed
            ' only when it is still open.
            If R.State <> ADODB.ObjectStateEnum.adStateClosed Then
                R.Close()
            End If
            m_Err = "Error validating delete of vendor: " + ex.Message
            Return False
        End Try
        ' No other references to the vendor, so delete the vendor and locations
        Try
            ' The vendor row is removed before its locations. If the second statement fails, the
            ' vendor row is already gone and False is returned.
            m_Conn.Execute("DELETE FROM Vendor WHERE Vendor = '" & Replace(Vendor, "'", "''") & "'")
            m_Conn.Execute("DELETE FROM VendorLocations WHERE Vendor = '" & Replace(Vendor, "'", "''") & "'")
        Catch ex As Exception
            m_Err = "Error deleting vendor: " + ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Checks only whether a row with this number exists. It does not touch the record's fields or
    ''' m_Err, and an exception from the query propagates to the caller.
    ''' </summary>
    Public Function ValidateExists(ByVal VendorNumber As String) As Boolean
        Dim R As New SolveTia.Recordset
        R.Open("SELECT Vendor FROM Vendor WHERE Vendor = '" & Replace(VendorNumber, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
               ADODB.LockTypeEnum.adLockReadOnly)
        Dim Temp As Boolean = R.EOF
        R.Close()
        If Temp Then
            Return False
        Else
            Return True
        End If
    End Function
End Class

''' <summary>
''' Typed list of a vendor's locations built on ArrayList. It loads and saves all rows for one
''' vendor number at a time, with each location's contacts read from and written to the same
''' recordset row.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendorLocations
    Inherits ArrayList
    Private m_Err As String = ""
    Private m_Conn As SolveTia.DatabaseConnection

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>
    ''' Case-insensitive name match done by upper-casing both sides, so "Main" matches "MAIN". A
    ''' Nothing name on either side would throw.
    ''' </summary>
    Public Shadows ReadOnly Property ContainsName(ByVal Name As String) As Boolean
        Get
            Dim Loc As VendorLocation

            For Each Loc In Me
                If Name.ToUpper = Loc.Name.ToUpper Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Initializes the location's contacts before storing it, so every location added through this
    ''' overload has a ready contact set.
    ''' </summary>
    Public Overloads Function Add(ByRef Location As VendorLocation) As Integer
        Location.Contacts.Init()
        Return MyBase.Add(Location)
    End Function

    ''' <summary>
    ''' Hides the untyped ArrayList indexer and casts each element to VendorLocation. Anything of
    ''' another type placed in the list fails the cast here.
    ''' </summary>
    Default Public Shadows Property Item(ByVal index As Integer) As VendorLocation
        Get
            Return CType(MyBase.Item(index), VendorLocation)
        End Get
        Set(ByVal value As VendorLocation)
            MyBase.Item(index) = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the first location with this ListID, or Nothing. The setter replaces
    ''' every location whose ListID matches, not just the first.
    ''' </summary>
    Public Property ItemByID(ByVal ListID As String) As VendorLocation
        Get
            Dim Loc As VendorLocation

            For Each Loc In Me
                If Loc.ListID = ListID Then
                    Return Loc
                End If
            Next
            Return Nothing
        End Get
        Set(ByVal value As VendorLocation)
            Dim Ctr As Integer

            For Ctr = 0 To Me.Count - 1
                If Me.Item(Ctr).ListID = ListID Then
                    Me.Item(Ctr) = value
                End If
            Next
        End Set
    End Property

    Public Sub Dispose()
        Clear()
    End Sub

    ''' <summary>
    ''' Disposes each location before emptying the list. Load depends on this when it refills, and
    ''' so do VendorRecord.Clear and Dispose.
    ''' </summary>
    Public Overrides Sub Clear()
        Dim Ctr As Integer

        For Ctr = 0 To Me.Count - 1
            Me.Item(Ctr).Dispose()
        Next
        MyBase.Clear()
    End Sub

    ''' <summary>
    ''' Replaces the list with the vendor's stored locations in LocName order. Contacts for each
    ''' location are read from the same current row before it is added. A contact read failure stops
    ''' the load and leaves the locations read so far in the list.
    ''' </summary>
    Public Function Load(ByVal Vendor As String) As Boolean
        Dim R As New SolveTia.Recordset

        Clear()
        Try
            With R
                R.Open("SELECT * FROM VendorLocations WHERE Vendor = '" & Replace(Vendor, "'", "''") + "' ORDER BY LocName",
                       m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                       ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    Do Until R.EOF
                        Dim Loc As New VendorLocation
                        Loc.ListID = .Fields("ListID").Value
                        Loc.Name = .Fields("LocName").Value
                        Loc.Add1 = .Fields("LocAdd1").Value
                        Loc.Add2 = .Fields("LocAdd2").Value
                        Loc.City = .Fields("LocCity").Value
                        Loc.State = .Fields("LocState").Value
                        Loc.Zip = .Fields("LocZip").Value
                        ' LocInactive is read straight into the flag, matching the -1/0 integer
                        ' that Save writes.
                        Loc.Inactive = .Fields("LocInactive").Value
                        If Not Loc.Contacts.Read(R) Then
                            R.Close()
                            m_Err = Loc.Contacts.ErrorDescription
                            Return False
                        End If
                        Me.Add(Loc)
                        .MoveNext()
                    Loop
                Catch ex As Exception
                    R.Close()
                    m_Err = "Error loading vendor locations: " + ex.Message
                    Return False
                End Try
                R.Close()
            End With
        Catch ex As Exception
            m_Err = "Error loading vendor locations: " + ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Deletes every stored location for the vendor and then inserts one row per list item, in list
    ''' order, keeping each item's ListID. A failure partway leaves only the rows inserted so far,
    ''' because the delete has already run.
    ''' </summary>
    Public Function Save(ByVal Vendor As String) As Boolean
        Dim R As New SolveTia.Recordset
        Dim Ctr As Integer

        Try
            m_Conn.Execute("DELETE FROM VendorLocations WHERE Vendor = '" & Replace(Vendor, "'", "''") & "'")
            With R
                R.Open("SELECT * FROM VendorLocations WHERE Vendor = '" & Replace(Vendor, "'", "''") & "'", _
                       m_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                Try
                    For Ctr = 0 To Me.Count - 1
                        ' Each item becomes a new row. Its contacts write into that same pending
                        ' row, and the row is cancelled if they fail.
                        .AddNew()
                        With Me.Item(Ctr)
                            R.Fields("Vendor").Value = Vendor
                            R.Fields("ListID").Value = .ListID
                            R.Fields("LocName").Value = .Name
                            R.Fields("LocAdd1").Value = .Add1
                            R.Fields("LocAdd2").Value = .Add2
                            R.Fields("LocCity").Value = .City
                            R.Fields("LocState").Value = .State
                            R.Fields("LocZip").Value = .Zip
                            R.Fields("LocInactive").Value = CInt(.Inactive)
                            If Not .Contacts.Write(R) Then
                                R.CancelUpdate()
                                R.Close()
                                m_Err = .Contacts.ErrorDescription
                                Return False
                            End If
                            R.Update()
                        End With
                    Next
                Catch ex As Exception
                    If R.EditMode <> EditModeEnum.adEditNone Then
                        R.CancelUpdate()
                    End If
                    R.Close()
                    m_Err = "Error saving vendor locations: " + ex.Message
                    Return False
                End Try
                R.Close()
            End With
        Catch ex As Exception
            m_Err = "Error saving vendor locations: " + ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Removes a location only when no purchase order references it; otherwise the message names
    ''' the PO and suggests deactivating. The row is deleted from the table at once, not on the next
    ''' Save. An ID that is not in the list returns True with nothing done.
    ''' </summary>
    Public Function Delete(ByVal szListID As String) As Boolean
        Dim Loc As VendorLocation
        Dim R As New SolveTia.Recordset

        For Each Loc In Me
            If Loc.ListID = szListID Then
                R.Open("SELECT TOP 1 PO FROM PO WHERE VendorLocID = '" & Replace(szListID, "'", "''") & "'", _
                       m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not R.EOF Then
                    m_Err = "The location you are attempting to delete is being used on purchase order " & R.Fields("PO").Value & ".  Please set the location to be inactive instead of deleting."
                    R.Close()
                    Return False
                End If
                R.Close()
                ' The list changes during the For Each, and the loop exits straight after, before
                ' the enumerator moves again.
                Me.Remove(Loc)
                m_Conn.Execute("DELETE FROM VendorLocations WHERE ListID = '" & Replace(szListID, "'", "''") & "'")
                Exit For
            End If
        Next
        Return True
    End Function

End Class
