' Holds a sales prospect whose data lives in three places: a Prospect table row keyed by CustNo, a
' customer record, and that customer's location "00001". Load reads the Prospect row first, then
' loads the customer and its location and copies their fields into this object. Save does the
' reverse: it assigns a number when Prospect is empty, saves the customer, then inserts or edits
' the Prospect row, all in one connection transaction. SetProperties must be called before Load or
' Save, because both take their connection from the stored ESCProperties, and both report failure
' by returning False with the message left for ErrorDescription.
Imports System 
Imports SolveTia
Imports ADODB
Imports System.Xml.Serialization

<Serializable()> _
Public Class ProspectRecord
#Region "Variables"
    ''' <summary>
    ''' Converted is 0 and Pending is 1; these numbers are what Save writes to the LeadStatus column
    ''' and what Load parses back.
    ''' </summary>
    Public Enum eLeadStatus
        Converted = 0
        Pending
    End Enum

    ''' <summary>
    ''' Load and Save write this only on failure and never clear it, so after a successful call it
    ''' still holds any earlier message.
    ''' </summary>
    Private m_szError As String = ""
    ''' <summary>
    ''' The properties object and its connection are excluded from serialization, so a deserialized
    ''' record needs SetProperties before Load or Save.
    ''' </summary>
    <NonSerialized()> _
    Private m_objProperties As ESCProperties = Nothing
#End Region
#Region "Properties"
    Public Property Prospect As String = ""
    Public Property LastName As String = ""
    Public Property FirstName As String = ""
    Public Property Add1 As String = ""
    Public Property Add2 As String = ""
    Public Property City As String = ""
    Public Property State As String = ""
    Public Property Zip As String = ""
    Public Property Website As String = ""
    Public Property Exported As Boolean = False
    Public Property Locked As Boolean = False
    Public Property SalesPerson As String = ""
    Public Property LeadStatus As eLeadStatus = eLeadStatus.Pending
    Public Property LeadSource As String = ""
    Public Property ReferredBy As String = ""
    Public Property RatingID As String = ""
    Public Property CreatedBy As String = ""
    Public Property LastModifiedBy As String = ""
    Public Property Modified As Date = Nothing
    Public Property Added As Date = Nothing
    Public Property Converted As Date = Nothing


    Public Property Notes As String = ""
    ''' <summary>
    ''' Load replaces this with the location's collection, and Save passes the same object to the
    ''' location record.
    ''' </summary>
    Public Property Contacts As Contacts = New LocationContacts
    Public Property Commited As Boolean
    Public Property Changed As Boolean
    Public Property Custom1 As String = ""
    Public Property Custom2 As String = ""
    Public Property Custom3 As String = ""
    Public Property Custom4 As String = ""
    Public Property Custom5 As String = ""
    Public Property Custom6 As String = ""
    Public Property Custom7 As String = ""
    Public Property Custom8 As String = ""
    Public Property Custom9 As String = ""
    Public Property Custom10 As String = ""
    Public Property Custom11 As String = ""
    Public Property Custom12 As String = ""
    Public Property Custom13 As String = ""
    Public Property Custom14 As String = ""
    Public Property Custom15 As String = ""
    Public Property Custom16 As String = ""
#End Region
#Region "Interfaces"
    Public Sub SetProperties(ByVal objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub
    ''' <summary>
    ''' Returns False if the Prospect row is missing or unreadable, and then the customer and
    ''' location are not read at all.
    ''' </summary>
    Public Function Load(ByVal CustomerNo As String) As Boolean

        Dim objRecordset As New SolveTia.Recordset()
        Dim bSuccess As Boolean = True

        Try

            With objRecordset
                .QuietMode = True
                ' The customer number goes through SQLStr before it is placed inside the quoted
                ' literal. A forward-only, read-only cursor is enough because the row is read
                ' once.
                .Open("SELECT * FROM Prospect WHERE CustNo='" & modADOLib.SQLStr(CustomerNo) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                If .EOF = False Then

                    ' Enum.Parse accepts either the stored number or the name, so a stored 1
                    ' becomes Pending.
                    Me.LeadStatus = System.Enum.Parse(GetType(eLeadStatus), .Fields("LeadStatus").Value)
                    Me.ReferredBy = .Fields("ReferredBy").Value
                    Me.RatingID = .Fields("RatingID").Value
                    Me.Exported = .Fields("Exported").Value
                    ' A prospect that has been exported is loaded as locked; Save never writes
                    ' Locked back.
                    Me.Locked = Me.Exported

                    Me.CreatedBy = .Fields("CreatedBy").Value
                    Me.LastModifiedBy = .Fields("LastModifiedBy").Value
                    ' DateConverted is passed through its string form and then parsed into a date.
                    Me.Converted = modConversions.StringToDateTime(.Fields("DateConverted").Value.ToString())
                Else
                    m_szError = "Prospect could not be found"
                    bSuccess = False
                End If
                .Close()
            End With

        Catch objException As Exception
            ' A nonzero State means the recordset is still open, so it is closed before the error
            ' is recorded.
            If objRecordset.State Then objRecordset.Close()

            m_szError = "Load prospect record: " & objException.Message
            bSuccess = False
        End Try

        If Not bSuccess Then
            Return False
        End If

        Dim objCustomer As CustomerRecord = New CustomerRecord()

        objCustomer.SetProperties(m_objProperties)
        If objCustomer.Load(CustomerNo) = False Then
            m_szError = objCustomer.ErrorDescription
            Return False
        End If


        Dim objLocations As Locations = objCustomer.Locations
        objLocations.SetConnection(m_objProperties.ConnectionObject)
        objLocations.CustNo = objCustomer.Customer
        ' Only location "00001" is read; the notes, contacts and custom fields all come from that
        ' one location.
        objLocations.LocNo = "00001"
        If objLocations.LoadLocations() = False Then
            m_szError = objLocations.ErrorDescription
            Return False
        End If

        With objCustomer
            Me.Prospect = .Customer
            Me.LastName = .LastName
            Me.FirstName = .FirstName
            Me.Add1 = .Add1
            Me.Add2 = .Add2
            Me.City = .City
            Me.State = .State
            Me.Zip = .Zip
            Me.Website = .Website
            Me.SalesPerson = .Salesperson
            ' LeadSource is kept in the customer's Sort field, and Save maps it back the same way.
            Me.LeadSource = .Sort
            Me.Added = .Added
            Me.Modified = .Modified
        End With

        With objLocations.Record
            Me.Notes = .Notes
            Me.Contacts = .Contacts
            Me.Changed = .Changed
            Me.Commited = .Committed
            Me.Custom1 = .Custom1
            Me.Custom2 = .Custom2
            Me.Custom3 = .Custom3
            Me.Custom4 = .Custom4
            Me.Custom5 = .Custom5
            Me.Custom6 = .Custom6
            Me.Custom7 = .Custom7
            Me.Custom8 = .Custom8
            Me.Custom9 = .Custom9
            Me.Custom10 = .Custom10
            Me.Custom11 = .Custom11
            Me.Custom12 = .Custom12
            Me.Custom13 = .Custom13
            Me.Custom14 = .Custom14
            Me.Custom15 = .Custom15
            Me.Custom16 = .Custom16
        End With


        Return True
    End Function

    ''' <summary>
    ''' Writes the customer and location first, then the Prospect row; a failure in either step
    ''' rolls back both.
    ''' </summary>
    Public Function Save() As Boolean

        ' An empty Prospect marks a new record. Its number comes from the Customer counter for
        ' CustNo, so prospects share customer numbering. The number is taken before the
        ' transaction, so it stays in Prospect even if the save rolls back.
        If String.IsNullOrEmpty(Me.Prospect) Then

            Dim objCounter As New Counters
            objCounter.SetConnection(m_objProperties.ConnectionObject)

            Me.Prospect = objCounter.GetNextNumber("Customer", "Customer", "CustNo")
        End If

        Dim objCustomer As New CustomerRecord
        objCustomer.SetProperties(m_objProperties)

        Dim objLocations As Locations
        objLocations = objCustomer.Locations

        objLocations.SetConnection(m_objProperties.ConnectionObject)


        ' The new location "00001" is what objLocations.Record refers to when the location fields
        ' are filled below.
        objCustomer.Locations.Add(New Location With {.LocNo = "00001"})
        objLocations = objCustomer.Locations


        With objCustomer
            .Customer = Me.Prospect
            .LastName = Me.LastName
            .FirstName = Me.FirstName
            .Add1 = Me.Add1
            .Add2 = Me.Add2
            .City = Me.City
            .State = Me.State
            .Zip = Me.Zip
            .Website = Me.Website
            .Salesperson = Me.SalesPerson
            .Sort = Me.LeadSource
            .Modified = Me.Modified
            .Added = Me.Added
        End With

        With objLocations.Record
            ' The location name is built from both names, so "Ann" and "Lee" give "Ann Lee".
            .LocName = Me.FirstName & " " & Me.LastName
            .Notes = Me.Notes
            .Contacts = Me.Contacts
            .Changed = Me.Changed
            .Committed = Me.Commited
            .Custom1 = Me.Custom1
            .Custom2 = Me.Custom2
            .Custom3 = Me.Custom3
            .Custom4 = Me.Custom4
            .Custom5 = Me.Custom5
            .Custom6 = Me.Custom6
            .Custom7 = Me.Custom7
            .Custom8 = Me.Custom8
            .Custom9 = Me.Custom9
            .Custom10 = Me.Custom10
            .Custom11 = Me.Custom11
            .Custom12 = Me.Custom12
            .Custom13 = Me.Custom13
            .Custom14 = Me.Custom14
            .Custom15 = Me.Custom15
            .Custom16 = Me.Custom16
        End With


        ' These three values are forced on every save and overwrite whatever the customer held
        ' before.
        objCustomer.PriceCode = "A"
        objCustomer.Location.TaxCode = "EXEMPT"
        objCustomer.Location.SortCodesClear()

        ' The transaction starts before the customer save so that the customer and the Prospect
        ' row commit or roll back together.
        m_objProperties.ConnectionObject.BeginTrans("", -1)

        Try

            If objCustomer.Save() = False Then
                Throw New ApplicationException(objCustomer.ErrorDescription)
            End If

            Dim objRecordset As New SolveTia.Recordset
            Try
                With objRecordset
                    .QuietMode = True
                    ' A static cursor with optimistic locking is needed here because the row may
                    ' be added or edited.
                    .Open("SELECT * FROM Prospect WHERE CustNo='" & modADOLib.SQLStr(Me.Prospect) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                    ' No existing row means a new insert, which must set CustNo itself; otherwise
                    ' the existing row is edited in place.
                    If .EOF Then
                        .AddNew()
                        .Fields("CustNo").Value = Me.Prospect
                    Else
                        .Edit()
                    End If
                    .Fields("LeadStatus").Value = Me.LeadStatus
                    .Fields("ReferredBy").Value = Me.ReferredBy
                    .Fields("RatingID").Value = Me.RatingID
                    .Fields("Exported").Value = Me.Exported
                    .Fields("CreatedBy").Value = Me.CreatedBy
                    .Fields("LastModifiedBy").Value = Me.LastModifiedBy
                    .Fields("DateConverted").Value = Me.Converted

                    .Update()
                    .Close()
                End With
            Catch ex As Exception
                ' Any pending AddNew or Edit is cancelled before closing, and the exception is
                ' rethrown so the outer handler rolls back the customer save too.
                If objRecordset.State Then
                    If objRecordset.EOF = False Then
                        If objRecordset.EditMode <> EditModeEnum.adEditNone Then
                            objRecordset.CancelUpdate()
                        End If
                    End If
                    objRecordset.Close()
                End If
                Throw ex
            End Try

            m_objProperties.ConnectionObject.CommitTrans()

        Catch ex As Exception
            ' The rollback undoes the customer save as well, and the message is kept for
            ' ErrorDescription.
            m_objProperties.ConnectionObject.RollbackTrans()

            m_szError = ex.Message
            Return False
        End Try


        Return True
    End Function
    ''' <summary>
    ''' Holds the message from the most recent failed Load or Save.
    ''' </summary>
    Public ReadOnly Property ErrorDescription As String
        Get
            Return m_szError
        End Get
    End Property
#End Region
End Class
