' Loads, validates, saves, locks and deletes one service dispatch record, spread over the
' Dispatch, DispComp, DispTech, DispLock and related tables, and sends mobile and status messages
' when technician assignments change. Load fills the base-class properties and the Techs and Parts
' collections, then snapshots the loaded technicians into OrgTechs and records the current status.
' Save, or SaveBatch inside a transaction, first runs Validate and then writes the main row, the
' request codes and the child collections. It then compares Techs against that snapshot to decide
' which notifications to send. SetConnection (or a constructor) must supply the database
' connection before any query runs. SetProperties must be called before the Fill methods, credit
' checks, Delete and the notification steps, which all read m_Prop.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports ObnoFen.XmlObjectTransfer
Imports SolveTia
Imports SolveTia.SQLControllers

''' <summary>
''' The XmlInclude attributes tell the XML serializer about the DispatchTechs and DispatchParts
''' collection types, so those child objects can be written and read back with the record.
''' </summary>
<XmlObjectTransfer.Request("DispatchRecordRequest")>
<XmlObjectTransfer.Response("DispatchRecordResponse")>
<Serializable()>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
<XmlInclude(GetType(DispatchTechs))>
<XmlInclude(GetType(DispatchParts))>
Public Class DispatchRecord
    Inherits DispatchRecordBase
    ''' <summary>
    ''' Used when the object is created empty, for example by deserialization; the child collections
    ''' are still wired up, but no connection is set, so SetConnection or SetProperties must follow
    ''' before any database call.
    ''' </summary>
    Public Sub New()
        InitObjectRefs()
    End Sub

    ''' <summary>
    ''' Wires the child collections, then passes the connection on to Techs and Parts through
    ''' SetConnection; LogonName is later written into DispLock by LockDispatch.
    ''' </summary>
    Public Sub New(ByRef Conn As DatabaseConnection, LogonName As String, LogonDate As DateTime)
        InitObjectRefs()

        SetConnection(Conn)
        Me.LogonName = LogonName
        Me.LogonDate = LogonDate
    End Sub

    ''' <summary>
    ''' Database connection used by Load, Save, Validate and the lock methods; it is kept out of
    ''' serialization, so it must be set again after an object is deserialized.
    ''' </summary>
    <NonSerialized()>
    Dim m_Conn As DatabaseConnection

    ''' <summary>
    ''' Settings object from SetProperties; FillLocation, FillBillLocation, FillAgreementFields, the
    ''' credit-rating check, Delete and the notification steps in Save read it without a null check,
    ''' so they need SetProperties to have been called.
    ''' </summary>
    <NonSerialized()>
    Private m_Prop As ESCProperties = Nothing

    ''' <summary>
    ''' Status captured at the end of Load; Save compares it with CurrentStatus so that a
    ''' status-change entry is queued for an existing AHS dispatch only when the status has actually
    ''' moved.
    ''' </summary>
    Dim m_PreviousStatus As String = ""
    ''' <summary>
    ''' Set by Save to True when the Dispatch row was inserted and False when an existing row was
    ''' edited; the AHS queueing and HandleSageQuest use it to treat a brand-new dispatch
    ''' differently from an edit.
    ''' </summary>
    Dim m_Added As Boolean = False

    ''' <summary>
    ''' The DefaultValue matches the field initializer True, so the XML serializer leaves this
    ''' element out when the value is True and the object still reads back as True.
    ''' </summary>
    <DefaultValueAttribute(True)>
    Public Property AllowRequiredPO() As Boolean
        Get
            Return m_bAllowRequiredPO
        End Get
        Set(ByVal value As Boolean)
            m_bAllowRequiredPO = value
        End Set
    End Property

    <DefaultValueAttribute(True)>
    Public Property AllowLoadChildRecords() As Boolean
        Get
            Return m_bAllowLoadChildRecords
        End Get
        Set(ByVal value As Boolean)
            m_bAllowLoadChildRecords = value
        End Set
    End Property
#Region "Child objects"

    ''' <summary>
    ''' Techs holds the technicians as currently edited, while OrgTechs holds the copy taken at Load
    ''' time; Save compares the two to decide which technician notifications to send.
    ''' </summary>
    Dim m_Techs As DispatchTechs = New DispatchTechs
    Dim m_OrgTechs As DispatchTechs = New DispatchTechs
    Dim m_Parts As DispatchParts = New DispatchParts

    Dim m_SubTasks As AgreementSubTasks = New AgreementSubTasks
    Dim m_Tools As AgreementTools = New AgreementTools
    Dim m_History As HistoryRecords = New HistoryRecords() ' List the recent histories for this location
    Dim m_bAllowRequiredPO As Boolean = True
    Dim m_bAllowLoadChildRecords As Boolean = True

#End Region

    ''' <summary>
    ''' Hands each collection held in a field to the matching inherited property. Both constructors
    ''' run this because Validate and the Fill methods use the fields, while Load and Save use the
    ''' properties.
    ''' </summary>
    Private Sub InitObjectRefs()
        Me.Techs = m_Techs
        Me.OrgTechs = m_OrgTechs
        Me.Parts = m_Parts

        Me.Subtasks = m_SubTasks
        Me.History = m_History
        Me.Tools = m_Tools
    End Sub

    ''' <summary>
    ''' Stores the settings object and routes its ConnectionObject through SetConnection, so one
    ''' call gives the record, Techs and Parts their connection.
    ''' </summary>
    <SetPropertiesMethod()>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop

        Me.SetConnection(m_Prop.ConnectionObject)
    End Sub

    ''' <summary>
    ''' Returns True only when the dispatch row exists and the signature, Techs and Parts loads all
    ''' succeed; on failure ErrorDescription says why. Steps run in this order: main row, quote
    ''' prepayment and signature, request codes, technicians, then parts. Because CopyOriginalTechs
    ''' and m_PreviousStatus are set here, Save expects Load to have run first for an existing
    ''' dispatch.
    ''' </summary>
    <SelectMethod()>
    Public Function Load(ByVal DispatchNo As String) As Boolean
        Dim rs As Recordset = New Recordset
        Dim bReturn As Boolean = True

        ' Resets the record first, so a failed lookup does not leave values from a previously
        ' loaded dispatch mixed with the new number.
        Clear()

        Try
            ' The LEFT JOIN keeps the dispatch row even when it has no matching agreement; in that
            ' case the ServAgr columns come back as DBNull.
            rs.Open("SELECT Dispatch, Dispatch.CustNo, Dispatch.LocNo, BillLoc, Zone, CalledInBy, Terms, PONum, RecDate, RecTime, RecBy, Priority, Dispatch.Notes, Invoice, Invoiced, Complete, ServAgrNum, Skill, TechTime, Sort, Dispatch.JobNumber, ServAgrOrderParts, AHSDispatch, ServAgr.AgrmtType, RenewDate, OrigContr, ExpireDate, ServAgrPer, TaskNo, QuoteSource, ServFreqFlag FROM Dispatch LEFT JOIN ServAgr ON Dispatch.CustNo = ServAgr.CustNo and Dispatch.LocNo = ServAgr.LocNo and Dispatch.ServAgrNum = ServAgr.AgrmtNo WHERE Dispatch = '" & SQLStr(DispatchNo) & "'", m_Conn)

            If Not rs.EOF Then
                Me.NewRecord = False

                Me.Dispatch = DispatchNo
                Me.Customer = rs.Fields("CustNo").Value
                Me.Location = rs.Fields("LocNo").Value
                Me.BillLocation = rs.Fields("BillLoc").Value
                Me.Zone = rs.Fields("Zone").Value
                Me.CalledInBy = rs.Fields("CalledInBy").Value
                Me.Terms = rs.Fields("Terms").Value
                Me.PurchaseOrder = rs.Fields("PONum").Value
                ' A NULL date is mapped to Nothing; Save maps Nothing back to DBNull, so empty
                ' dates round-trip.
                If Not IsDBNull(rs.Fields("RecDate").Value) Then
                    Me.ReceivedDate = CType(rs.Fields("RecDate").Value, Date)
                Else
                    Me.ReceivedDate = Nothing
                End If
                Me.ReceivedTime = rs.Fields("RecTime").Value
                Me.ReceivedBy = rs.Fields("RecBy").Value
                Me.Priority = rs.Fields("Priority").Value
                Me.Notes = rs.Fields("Notes").Value
                Me.Invoice = rs.Fields("Invoice").Value
                Me.Invoiced = rs.Fields("Invoiced").Value
                If Not IsDBNull(rs.Fields("Complete").Value) Then
                    Me.Complete = CType(rs.Fields("Complete").Value, Date)
                Else
                    Me.Complete = Nothing
                End If
                ' CompleteOrg keeps the completion date as loaded; Validate uses it to tell
                ' whether the dispatch was already complete before this edit.
                Me.CompleteOrg = Complete
                Me.Agreement = rs.Fields("ServAgrNum").Value
                Me.ServAgrPeriod = rs.Fields("ServAgrPer").Value
                Me.TaskNo = rs.Fields("TaskNo").Value
                Me.Skill = rs.Fields("Skill").Value
                Me.TechTime = rs.Fields("TechTime").Value
                Me.Sort = rs.Fields("Sort").Value
                Me.Job = rs.Fields("JobNumber").Value
                Me.ServiceAgreementOrderParts = CType(rs.Fields("ServAgrOrderParts").Value, Boolean)
                ' Any error while reading QuoteSource or ServFreqFlag is swallowed, so the load
                ' goes on and those properties keep whatever value they held before.
                Try
                    Me.QuoteSource = rs.Fields("QuoteSource").Value
                    Me.ServFreqFlag = rs.Fields("ServFreqFlag").Value
                Catch ex As Exception

                End Try
                Try
                    Me.AHSDispatch = rs.Fields("AHSDispatch").Value
                Catch ex As Exception

                End Try

                ' AgrmtType is DBNull when the LEFT JOIN found no agreement; both agreement
                ' display fields are then blanked rather than left unset.
                If Not IsDBNull(rs.Fields("AgrmtType").Value) Then
                    Me.AgreementType = rs.Fields("AgrmtType").Value
                    Me.AgreementPeriod = GetAgreementPeriod(rs)
                Else
                    Me.AgreementType = ""
                    Me.AgreementPeriod = ""
                End If
            Else
                Me.ErrorDescription = "Dispatch number could not be found"
                bReturn = False
            End If

            rs.Close()

            If bReturn Then

                ' A non-empty QuoteSource is treated as an invoice number: Paid from Receivab
                ' becomes Prepayment, and the AuthorizeID from Sales is used to load the
                ' authorization signature.
                If Not String.IsNullOrEmpty(Me.QuoteSource) Then
                    With rs
                        .Open("SELECT Paid FROM Receivab WHERE Invoice = '" & SQLStr(Me.QuoteSource) & "'", m_Conn)

                        If Not .EOF Then
                            Me.Prepayment = .Fields("Paid").Value
                        End If

                        .Close()
                    End With

                    With rs
                        .Open("SELECT AuthorizeID FROM Sales WHERE Invoice = '" & SQLStr(Me.QuoteSource) & "'", m_Conn)

                        If Not .EOF Then
                            Dim SignatureId As String

                            SignatureId = .Fields("AuthorizeID").Value

                            ' A signature id that is present but fails to load makes the whole
                            ' Load return False with its own message, although the request codes
                            ' and technicians below are still loaded.
                            If Not String.IsNullOrEmpty(SignatureId) Then
                                Try
                                    Me.AuthorizeSignature = SignatureController.Load(SignatureId)
                                Catch ex As Exception
                                    ErrorDescription = "Authorization signature could not be found"
                                    bReturn = False
                                End Try
                            End If
                        End If

                        .Close()
                    End With
                End If

                ' Request slots are cleared first, so slots with no DispComp row end up empty
                ' instead of keeping earlier values.
                Me.ClearRequestCodes()

                rs.Open("SELECT * FROM [DispComp] WHERE [Dispatch] = '" & SQLStr(Me.Dispatch) & "' ORDER BY [Count]", m_Conn)

                While Not rs.EOF
                    ' The Count column picks the slot: a row with Count "2" gives Val 2 and fills
                    ' ServiceRequest3. Rows with counts outside 0 to 3 are skipped, so at most
                    ' four requests are kept.
                    Select Case CInt(Val(rs.Fields("count").Value))
                        Case 0
                            Me.ServiceRequest1 = rs.Fields("Complaint").Value
                            Me.ServiceRequestDesc1 = rs.Fields("Desc").Value
                            Me.ServiceRequestTime1 = Val(rs.Fields("Time").Value)
                        Case 1
                            Me.ServiceRequest2 = rs.Fields("Complaint").Value
                            Me.ServiceRequestDesc2 = rs.Fields("Desc").Value
                            Me.ServiceRequestTime2 = Val(rs.Fields("Time").Value)
                        Case 2
                            Me.ServiceRequest3 = rs.Fields("Complaint").Value
                            Me.ServiceRequestDesc3 = rs.Fields("Desc").Value
                            Me.ServiceRequestTime3 = Val(rs.Fields("Time").Value)
                        Case 3
                            Me.ServiceRequest4 = rs.Fields("Complaint").Value
                            Me.ServiceRequestDesc4 = rs.Fields("Desc").Value
                            Me.ServiceRequestTime4 = Val(rs.Fields("Time").Value)
                    End Select

                    rs.MoveNext()
                End While

                rs.Close()

                ' A technician load failure sets the error but does not stop the snapshot below;
                ' Parts are then skipped.
                If Not Me.Techs.Load() Then
                    bReturn = False
                    Me.ErrorDescription = Me.Techs.ErrorDescription
                End If

                ' Snapshot taken right after Techs is loaded, so OrgTechs reflects what is stored
                ' in the database before the user edits anything.
                Me.CopyOriginalTechs()

                ' Parts load only when everything before has succeeded, so ErrorDescription keeps
                ' the first failure's message.
                If bReturn Then
                    If Not Me.Parts.Load() Then
                        bReturn = False
                        Me.ErrorDescription = Me.Parts.ErrorDescription
                    End If
                End If
            End If

            ' Runs even when the dispatch was not found, since only an exception reaches the Catch
            ' that blanks it.
            m_PreviousStatus = Me.CurrentStatus

        Catch ex As Exception
            ' An exception leaves no trustworthy status, so the previous status is blanked and any
            ' open recordset is closed before reporting.
            m_PreviousStatus = ""

            If rs.State Then
                rs.Close()
            End If

            Me.ErrorDescription = "Load dispatch record: " & ex.Message

            bReturn = False
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Builds the "start - end" period text. RenewDate is preferred over OrigContr for the start,
    ''' and "??" stands in for a missing date. For example, a NULL RenewDate, an OrigContr date and
    ''' a NULL ExpireDate give "&lt;OrigContr short date&gt; - ??". Dates use the current culture's
    ''' short format.
    ''' </summary>
    Private Function GetAgreementPeriod(ByVal rs As Recordset)
        Dim FirstDate As String = ""
        Dim SecondDate As String = ""

        With rs
            If IsDBNull(.Fields("RenewDate").Value) Then
                If IsDBNull(.Fields("OrigContr").Value) Then
                    FirstDate = "??"
                Else
                    FirstDate = CDate(.Fields("OrigContr").Value).ToShortDateString
                End If
            Else
                FirstDate = CDate(.Fields("RenewDate").Value).ToShortDateString
            End If

            If IsDBNull(.Fields("ExpireDate").Value) Then
                SecondDate = "??"
            Else
                SecondDate = CDate(.Fields("ExpireDate").Value).ToShortDateString
            End If
        End With

        Return FirstDate & " - " & SecondDate
    End Function

    ''' <summary>
    ''' Overridden only to attach DefaultValue(""), so the XML serializer omits an empty agreement
    ''' number.
    ''' </summary>
    <DefaultValue("")>
    Public Overrides Property Agreement() As String
        Get
            Return MyBase.Agreement
        End Get
        Set(ByVal value As String)
            MyBase.Agreement = value
        End Set
    End Property

    ''' <summary>
    ''' Fills AgreementType and AgreementPeriod for the given customer, location and agreement. An
    ''' empty agreement number, or no matching ServAgr row, blanks both fields. Runs on m_Prop's
    ''' connection, so SetProperties must have been called.
    ''' </summary>
    Public Sub FillAgreementFields(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String)
        If Agreement.Length > 0 Then
            Dim rs As Recordset = New Recordset

            rs.Open("SELECT AgrmtType, ContrPer, OrigContr, RenewDate, ExpireDate FROM ServAgr WHERE CustNo = '" & SQLStr(Customer) & "' and LocNo = '" & SQLStr(Location) & "' and AgrmtNo = '" & SQLStr(Agreement) & "'", m_Prop.ConnectionObject)

            If Not rs.EOF Then
                Me.AgreementType = rs.Fields("AgrmtType").Value
                Me.AgreementPeriod = GetAgreementPeriod(rs)
            Else
                Me.AgreementType = ""
                Me.AgreementPeriod = ""
            End If

            rs.Close()
        Else
            Me.AgreementType = ""
            Me.AgreementPeriod = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies the service location row into Address, its contacts and, when the location has a
    ''' labor id, the labor and helper rates. Returns False when no Location row matches Customer
    ''' and Location; Address is then left untouched.
    ''' </summary>
    Function FillLocation() As Boolean
        Dim rs As Recordset = New Recordset
        Dim bReturn As Boolean = True

        With rs
            'NOTE some of the addresses may come back blank because the CustNo may be in Customer instead of Location
            .Open("SELECT * FROM Location WHERE CustNo = '" & SQLStr(Me.Customer) & "' and LocNo = '" & SQLStr(Me.Location) & "'", m_Prop.ConnectionObject)

            If Not .EOF Then
                Me.Address.LocName = .Fields("LocName").Value
                Me.Address.Add1 = .Fields("Add1").Value
                Me.Address.Add2 = .Fields("Add2").Value
                Me.Address.City = .Fields("City").Value
                Me.Address.State = .Fields("State").Value
                Me.Address.Zip = .Fields("Zip").Value
                Me.Address.Notes = .Fields("Notes").Value
                Me.Address.Zone = .Fields("Zone").Value
                Me.Address.TripCharge = .Fields("TripCharge").Value
                Me.Address.Custom1 = .Fields("Custom1").Value
                Me.Address.Custom2 = .Fields("Custom2").Value
                Me.Address.Custom3 = .Fields("Custom3").Value
                Me.Address.Custom4 = .Fields("Custom4").Value
                Me.Address.Custom5 = .Fields("Custom5").Value
                Me.Address.Custom6 = .Fields("Custom6").Value
                Me.Address.Custom7 = .Fields("Custom7").Value
                Me.Address.Custom8 = .Fields("Custom8").Value
                Me.Address.Custom9 = .Fields("Custom9").Value
                Me.Address.Custom10 = .Fields("Custom10").Value
                Me.Address.Custom11 = .Fields("Custom11").Value
                Me.Address.Custom12 = .Fields("Custom12").Value
                Me.Address.Custom13 = .Fields("Custom13").Value
                Me.Address.Custom14 = .Fields("Custom14").Value
                Me.Address.Custom15 = .Fields("Custom15").Value
                Me.Address.Custom16 = .Fields("Custom16").Value

                Me.Address.Contacts.Read(rs)

                ' LaborID links to CustLaborRate; an empty id, or an id with no matching row,
                ' leaves LaborRate and HelperRate unchanged.
                If Len(.Fields("LaborID").Value) > 0 Then
                    Dim rsLabor As SolveTia.Recordset = New SolveTia.Recordset

                    rsLabor.Open("SELECT * FROM CustLaborRate WHERE [ID] = '" & SQLStr(.Fields("LaborID").Value) & "'", m_Prop.ConnectionObject)

                    If Not rsLabor.EOF Then
                        Me.LaborRate = rsLabor.Fields("Labor").Value
                        Me.HelperRate = rsLabor.Fields("Helper").Value
                    End If

                    rsLabor.Close()
                End If

            Else
                bReturn = False
            End If

            .Close()

        End With

        Return bReturn
    End Function

    ''' <summary>
    ''' Fills BillAddress, RequirePO, PriceCode and CustomerTerms. With an explicit BillLocation,
    ''' the address comes from that Location row and the settings from the Customer row. With an
    ''' empty BillLocation, both come from the customer master joined to location "00001". A missing
    ''' bill location row returns False, but the customer settings are still read.
    ''' </summary>
    Function FillBillLocation() As Boolean
        Dim rs As Recordset = New Recordset
        Dim bReturn As Boolean = True

        If Len(Me.BillLocation) > 0 Then
            With rs
                'NOTE some of the addresses may come back blank because the CustNo may be in Customer instead of Location
                .Open("SELECT * FROM Location WHERE CustNo = '" & SQLStr(Me.Customer) & "' and LocNo = '" & SQLStr(Me.BillLocation) & "'", m_Prop.ConnectionObject)

                If Not .EOF Then
                    Me.BillAddress.LocName = .Fields("LocName").Value
                    Me.BillAddress.Add1 = .Fields("Add1").Value
                    Me.BillAddress.Add2 = .Fields("Add2").Value
                    Me.BillAddress.City = .Fields("City").Value
                    Me.BillAddress.State = .Fields("State").Value
                    Me.BillAddress.Zip = .Fields("Zip").Value

                    Me.BillAddress.Contacts.Read(rs)
                Else
                    bReturn = False
                End If

                .Close()

                ' Runs whether or not the bill location was found, so RequirePO and the terms are
                ' refreshed even when the address lookup failed.
                .Open("SELECT RequirePO, PriceCode, Terms FROM Customer WHERE CustNo = '" & SQLStr(Me.Customer) & "'", m_Conn)

                If Not .EOF Then
                    ' Any non-zero flag counts as required, so a stored -1 or 1 both set RequirePO
                    ' to True; Save checks it for new dispatches.
                    If .Fields("RequirePO").Value <> 0 Then
                        Me.RequirePO = True
                    Else
                        Me.RequirePO = False
                    End If

                    Me.PriceCode = .Fields("PriceCode").Value
                    Me.CustomerTerms = .Fields("Terms").Value
                End If

                .Close()
            End With
        Else
            '-- if the billing location is empty then automatically fill with Customer and Location 00001 (defaut bill to address)
            With rs
                'NOTE some of the addresses may come back blank because their place in Customer instead of Location
                'DO the Locno = 00001 to get the rest of the default bill to address

                .Open("SELECT Customer.FirstName, Customer.LastName, Customer.Add1, Customer.Add2, Customer.City, Customer.State, Customer.Zip, Customer.lblPhone1 AS Contact, Customer.lblPhone2 AS Contact2, Customer.lblPhone3 AS Contact3, Customer.lblPhone4 AS Contact4, '' AS Contact5, '' AS Contact6, Location.Email, Location.Email2, Location.Email3, Location.Email4, Location.Email5, Location.Email6, Customer.Phone1, Customer.Phone2, Customer.Phone3, Customer.Phone4, '' AS Phone5, '' AS Phone6, '' AS Extension, '' AS Extension2, '' AS Extension3, '' AS Extension4, '' AS Extension5, '' AS Extension6, '' AS Salutation, '' AS Salutation2, '' AS Salutation3, '' AS Salutation4, '' AS Salutation5, '' AS Salutation6, '' AS JobTitle1, '' AS JobTitle2, '' AS JobTitle3, '' AS JobTitle4, '' AS JobTitle5, '' AS JobTitle6, Location.LocationInactive, Customer.RequirePO, Customer.PriceCode, Customer.Terms, 0 as EmailTasks1, 0 as EmailTasks2, 0 as EmailTasks3, 0 as EmailTasks4, 0 as EmailTasks5, 0 as EmailTasks6 FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo WHERE Customer.CustNo = '" & SQLStr(Me.Customer) & "' and Location.LocNO = '00001'", m_Prop.ConnectionObject)

                'Masterfile
                If Not .EOF Then
                    ' The query above exposes the Customer columns under Contact, Phone and Email
                    ' names, with blank or zero placeholders for the fifth and sixth slots, before
                    ' the recordset reaches Contacts.Read. The bill-to name is built from first
                    ' and last name and trimmed, so a blank first name does not leave a leading
                    ' space.
                    Me.BillAddress.LocName = (.Fields("FirstName").Value & " " & .Fields("LastName").Value).ToString.Trim
                    Me.BillAddress.Add1 = .Fields("Add1").Value
                    Me.BillAddress.Add2 = .Fields("Add2").Value
                    Me.BillAddress.City = .Fields("City").Value
                    Me.BillAddress.State = .Fields("State").Value
                    Me.BillAddress.Zip = .Fields("Zip").Value

                    If .Fields("RequirePO").Value <> 0 Then
                        Me.RequirePO = True
                    Else
                        Me.RequirePO = False
                    End If
                    Me.PriceCode = .Fields("PriceCode").Value
                    Me.CustomerTerms = .Fields("Terms").Value

                    Me.BillAddress.Contacts.Read(rs)
                Else
                    ' No customer or no "00001" location: the recordset is closed before the early
                    ' return, so nothing is left open.
                    .Close()

                    Return False
                End If

                .Close()
            End With
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Subtasks are cleared every time and loaded only when both an agreement number and the first
    ''' service request are present; otherwise the collection stays empty.
    ''' </summary>
    Public Sub FillAgreementSubtasks()
        m_SubTasks.Clear()

        If Not String.IsNullOrEmpty(Agreement) And Not String.IsNullOrEmpty(ServiceRequest1) Then
            m_SubTasks.SetProperties(m_Prop)
            m_SubTasks.Load(Customer, Location, Agreement, ServiceRequest1)
        End If
    End Sub

    ''' <summary>
    ''' Reloads up to TopN recent history records for the current customer and location, replacing
    ''' any earlier list.
    ''' </summary>
    Public Sub FillHistory(ByVal TopN As Integer)
        m_History.Clear()

        m_History.SetProperties(m_Prop)
        m_History.Load(Customer, Location, TopN)
    End Sub

    ''' <summary>
    ''' Loads the agreement tools for the current customer, location, agreement and first service
    ''' request; m_Prop must already be set.
    ''' </summary>
    Public Sub FillTools()

        Tools.SetConnection(m_Prop.ConnectionObject)
        Tools.Load(Customer, Location, Agreement, ServiceRequest1)
    End Sub

#Region "Additional Dispatch Record Technicians"

    ''' <summary>
    ''' Builds new DispatchTech objects field by field, so edits made to Techs rows after Load leave
    ''' OrgTechs as loaded. Every field compared later by Save and HandleSageQuest (Tech, Counter,
    ''' Status, TimeOff, Unassign, Complete) is included.
    ''' </summary>
    Private Sub CopyOriginalTechs()
        Me.OrgTechs.Clear()

        For i As Integer = 0 To Me.Techs.Count - 1
            Dim newTech As DispatchTech = New DispatchTech
            Dim Tech As DispatchTech = Techs(i)

            With newTech
                .Complete = Tech.Complete
                .Counter = Tech.Counter
                .DateOff = Tech.DateOff
                .DispatchDate = Tech.DispatchDate
                .Dispatcher = Tech.Dispatcher
                .DispatchTime = Tech.DispatchTime
                .HoursPayed = Tech.HoursPayed
                .Mobile = Tech.Mobile
                .PromisedDate = Tech.PromisedDate
                .Status = Tech.Status
                .Tech = Tech.Tech
                .TechName = Tech.TechName
                .TechTime = Tech.TechTime
                .TimeEntryCreated = Tech.TimeEntryCreated
                .TimeOff = Tech.TimeOff
                .TimeOn = Tech.TimeOn
                .TruePromisedDate = Tech.TruePromisedDate
                .TruePromisedTime = Tech.TruePromisedTime
                .Unassign = Tech.Unassign
            End With

            OrgTechs.Add(newTech)
        Next
    End Sub

#End Region

#Region "Save Methods"

    ''' <summary>
    ''' Asks the Counters object for the next value of the named counter on the given table and
    ''' field, using this record's connection.
    ''' </summary>
    Private Function GetNextNumber(ByVal CounterName As String, ByVal tbl As String, ByVal field As String) As String
        Dim counter As ICounters = New Counters
        Dim DisNumb As String

        counter.SetConnection(m_Conn)
        DisNumb = counter.GetNextNumber(CounterName, tbl, field)

        counter = Nothing
        Return DisNumb
    End Function

    ''' <summary>
    ''' With bSequential, the next Dispatch counter value is returned. Otherwise the number is the
    ''' customer number, then today's two-digit month and two-digit day, then the current Dispatch
    ''' in upper case. For example, customer "C100" in month 3 on day 9 with Dispatch "a" gives
    ''' "C1000309A".
    ''' </summary>
    Public Function BuildDispatchNumber(ByVal CustNumber As String, ByVal bSequential As Boolean) As String
        Dim strDispatch As String = ""

        If bSequential Then
            strDispatch = GetNextNumber("Dispatch", "Dispatch", "Dispatch")

        Else
            strDispatch = CustNumber & Format(DatePart("m", Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), "00") & Format(DatePart("d", Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), "00") & UCase(Me.Dispatch)

        End If

        Return strDispatch
    End Function

    ''' <summary>
    ''' Validates, then writes the Dispatch row, the DispComp request rows, Techs and Parts, and the
    ''' agreement's last service date, then sends technician, status and AHS notifications. The
    ''' return value reflects only validation and the data writes. Exceptions are caught here and
    ''' reported through ErrorDescription, which lets SaveBatch roll back on any False result.
    ''' </summary>
    Public Function Save() As Boolean
        Dim tmpRecordset As Recordset = New Recordset
        Dim b_Return As Boolean = True

        ' Validate leaves its reasons in ErrorDescription, so nothing is written when it fails.
        If Not Validate() Then Return False

        Try
            With tmpRecordset
                .Open("SELECT * FROM Dispatch WHERE Dispatch = '" & SQLStr(Me.Dispatch) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                If .EOF Then
                    ' The purchase-order rule applies only when inserting: AllowRequiredPO must be
                    ' on, the PO must be empty, and RequirePO (set by FillBillLocation) must be
                    ' True. An existing dispatch can still be saved without a PO.
                    If Me.PurchaseOrder.Length = 0 And m_bAllowRequiredPO Then
                        If Me.RequirePO = True Then
                            .Close()
                            Me.ErrorDescription = "Purchase order is required"
                            Return False
                        End If
                    End If

                    ' A new row starts with Invoiced False; m_Added records the insert for the AHS
                    ' queueing and HandleSageQuest below.
                    .AddNew()

                    .Fields("Dispatch").Value = Me.Dispatch
                    .Fields("Invoiced").Value = False
                    m_Added = True

                Else
                    .Edit()
                    m_Added = False
                End If

                .Fields("CustNo").Value = Me.Customer
                .Fields("LocNo").Value = Me.Location
                .Fields("BillLoc").Value = Me.BillLocation
                .Fields("Zone").Value = Me.Zone
                .Fields("CalledInBy").Value = Me.CalledInBy
                ' Terms are truncated to their first five characters, so "NET30DAYS" is stored as
                ' "NET30".
                .Fields("Terms").Value = Mid(Me.Terms, 1, 5)
                .Fields("PONum").Value = Me.PurchaseOrder
                ' Nothing is stored as a database NULL, which Load reads back as Nothing.
                If Me.ReceivedDate <> Nothing Then
                    .Fields("RecDate").Value = Me.ReceivedDate
                Else
                    .Fields("RecDate").Value = DBNull.Value
                End If
                .Fields("RecTime").Value = StringFormatVB.FormatTime24(Me.ReceivedTime)
                .Fields("RecBy").Value = Me.ReceivedBy
                .Fields("Priority").Value = Me.Priority
                .Fields("Notes").Value = modUnicode.FixUnicode(Me.Notes)
                .Fields("Invoice").Value = Me.Invoice
                .Fields("Invoiced").Value = CInt(Me.Invoiced)
                If Me.Complete <> Nothing Then
                    .Fields("Complete").Value = Me.Complete
                Else
                    .Fields("Complete").Value = DBNull.Value
                End If
                .Fields("MultiTech").Value = Me.MultiTech
                .Fields("Skill").Value = Me.Skill
                .Fields("ServAgrNum").Value = Me.Agreement
                .Fields("ServAgrPer").Value = Me.ServAgrPeriod
                .Fields("TaskNo").Value = Me.TaskNo
                .Fields("Sort").Value = Me.Sort
                .Fields("JobNumber").Value = Me.Job
                .Fields("ServAgrOrderParts").Value = Me.ServiceAgreementOrderParts
                Try
                    .Fields("QuoteSource").Value = Me.QuoteSource
                    .Fields("ServFreqFlag").Value = Me.ServFreqFlag
                Catch ex As Exception

                End Try
                Try
                    .Fields("AHSDispatch").Value = CInt(Me.AHSDispatch)
                Catch ex As Exception

                End Try
                ' TechTime is capped at 30240 before it is written, and the cap also changes the
                ' in-memory value.
                If Me.TechTime > 30240 Then Me.TechTime = 30240
                .Fields("TechTime").Value = Me.TechTime

                ' The main row is committed before the child tables are written, so a failure
                ' below leaves this row saved unless SaveBatch's transaction rolls it back.
                .Update()

                .Close()

            End With

            If b_Return Then
                ' Request codes are replaced rather than merged: every DispComp row for the
                ' dispatch is deleted, then one row is added for each non-empty slot.
                m_Conn.Execute("DELETE FROM [DispComp] WHERE [Dispatch] = '" & SQLStr(Me.Dispatch) & "'")

                With tmpRecordset
                    ' Re-opened after the delete as an empty, updatable recordset, so AddNew can
                    ' append the new rows.
                    .Open("SELECT * FROM DispComp WHERE Dispatch = '" & SQLStr(Me.Dispatch) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                    ' Each slot keeps its own Count even when an earlier slot is empty. For
                    ' example, requests "A", "", "C" store Counts 0 and 2, and Load puts "C" back
                    ' into slot 3.
                    If Me.ServiceRequest1.Length > 0 Then
                        .AddNew()

                        .Fields("Dispatch").Value = Me.Dispatch
                        .Fields("Complaint").Value = Me.ServiceRequest1
                        .Fields("Desc").Value = Me.ServiceRequestDesc1
                        .Fields("Time").Value = Me.ServiceRequestTime1.ToString
                        .Fields("Count").Value = "0"

                        .Update()
                    End If

                    If Me.ServiceRequest2.Length > 0 Then
                        .AddNew()

                        .Fields("Dispatch").Value = Me.Dispatch
                        .Fields("Complaint").Value = Me.ServiceRequest2
                        .Fields("Desc").Value = Me.ServiceRequestDesc2
                        .Fields("Time").Value = Me.ServiceRequestTime2.ToString
                        .Fields("Count").Value = "1"

                        .Update()
                    End If

                    If Me.ServiceRequest3.Length > 0 Then
                        .AddNew()

                        .Fields("Dispatch").Value = Me.Dispatch
                        .Fields("Complaint").Value = Me.ServiceRequest3
                        .Fields("Desc").Value = Me.ServiceRequestDesc3
                        .Fields("Time").Value = Me.ServiceRequestTime3.ToString
                        .Fields("Count").Value = "2"

                        .Update()
                    End If

                    If Me.ServiceRequest4.Length > 0 Then
                        .AddNew()

                        .Fields("Dispatch").Value = Me.Dispatch
                        .Fields("Complaint").Value = Me.ServiceRequest4
                        .Fields("Desc").Value = Me.ServiceRequestDesc4
                        .Fields("Time").Value = Me.ServiceRequestTime4.ToString
                        .Fields("Count").Value = "3"

                        .Update()

                    End If

                    .Close()

                End With
            End If

            ' Techs and then Parts are saved only while everything before has succeeded, so
            ' ErrorDescription holds the first failure.
            If b_Return Then
                If Not Me.Techs.Save() Then
                    Me.ErrorDescription = Me.Techs.ErrorDescription
                    b_Return = False
                End If
            End If

            If b_Return Then
                If Not Me.Parts.Save() Then
                    Me.ErrorDescription = Me.Parts.ErrorDescription
                    b_Return = False
                End If
            End If

            'Adjust the last service date if necessary
            If b_Return Then
                ' The agreement's last service date is moved forward only when the dispatch is
                ' complete and linked to an agreement.
                If Me.Complete <> Nothing And Me.Agreement.Length > 0 Then
                    Dim LastService As Date

                    With tmpRecordset
                        .Open("SELECT LastSrvc FROM ServAgr WHERE CustNo = '" & SQLStr(Me.Customer) & "' and LocNo = '" & SQLStr(Me.Location) & "' and AgrmtNo = '" & SQLStr(Me.Agreement) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                        If Not .EOF Then
                            If IsDBNull(.Fields("LastSrvc").Value) Then
                                LastService = Nothing
                            Else
                                LastService = .Fields("LastSrvc").Value
                            End If

                            ' A NULL LastSrvc becomes Nothing, the earliest Date, so any
                            ' completion date replaces it; a later stored date is never moved
                            ' back.
                            If Me.Complete > LastService Then
                                .Edit()
                                .Fields("LastSrvc").Value = Me.Complete
                                .Update()
                            End If
                        End If

                        .Close()

                    End With
                End If
            End If

            ' Technicians are matched to the snapshot by tech code, not by counter. A tech whose
            ' code was not on the dispatch at Load time gets an assignment message, unless
            ' unassigned, when the promised time is at most 24 hours from now, past times
            ' included.
            For Each Tech As DispatchTech In Me.Techs.Techs

                Dim bFound As Boolean = False

                For Each OrgTech As DispatchTech In Me.OrgTechs.Techs
                    If Tech.Tech = OrgTech.Tech Then
                        bFound = True
                        Exit For
                    End If
                Next

                If bFound = False Then
                    Dim promisedTime As DateTime = StringFormatVB.CombineDateTime(Tech.TruePromisedDate, Tech.TruePromisedTime)

                    ' If not unassign and true promised date/time is within 24 hours of current date/time.
                    If Tech.Unassign <> "Y" And promisedTime <= Now.AddHours(24) Then
                        MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, Tech.Tech, MobileMessage.eMsgType.eMsgTypeTechAssigned, Me.Dispatch & ";" & Tech.Counter & ";" & Tech.TruePromisedDate.ToShortDateString & " " & StringFormatVB.FormatTime12(Tech.TruePromisedTime))
                    End If

                End If
            Next

            If Not m_Prop Is Nothing Then
                ' The service-frequency messages need a configured token and ServFreqFlag, and
                ' they look only at the first technician row.
                If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propServFreqToken)) > 0 And Me.ServFreqFlag = True Then
                    If Me.Techs.Count > 0 Then
                        Dim DispTech As DispatchTech = Me.Techs(0)

                        ' Matching the configured activate status sends an activation message.
                        ' Otherwise a completion message goes out only when the first technician
                        ' now has a TimeOff that the first original row lacked, so repeat saves of
                        ' a finished dispatch do not resend it.
                        If DispTech.Status = m_Prop.Value(ESCPropertiesBase.eProperties.propServFreqActivateStatus) Then
                            MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, "", MobileMessage.eMsgType.eMsgTypeSFActive, Me.Dispatch)
                        Else
                            If DispTech.TimeOff.Length > 0 Then
                                If Me.OrgTechs.Count > 0 AndAlso Me.OrgTechs(0).TimeOff.Length = 0 Then
                                    MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, "", MobileMessage.eMsgType.eMsgTypeSFComplete, Me.Dispatch)
                                End If
                            End If
                        End If
                    End If
                End If
            End If


            'AHS
            If Not m_Prop Is Nothing Then
                ' The AHS block runs when either the POP user and server are both set, or the
                ' company id, user id and password are all set. For example, with the POP pair
                ' filled and the credentials empty, the first group is False, the And is False,
                ' and the Not makes it True.
                If Not ((m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPopUser) = "" Or m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPopServer) = "") And (String.IsNullOrEmpty(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSCompanyID)) Or String.IsNullOrEmpty(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSUserID)) Or String.IsNullOrEmpty(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPassword)))) Then
                    If Me.AHSDispatch Then
                        Dim ahs As clsAmericanHomeShieldStatus = New clsAmericanHomeShieldStatus

                        ahs.ConnectionObject = m_Conn
                        ahs.PropertiesObject = m_Prop

                        Dim StatusChangeDateTime As DateTime = Me.CurrentStatusDateTime

                        ' A new dispatch queues "LOADDONE" and then its current status one second
                        ' later, so the two entries keep their order by time.
                        If Me.m_Added Then
                            ahs.AddStatusChangeToQueue(Me.Dispatch, "LOADDONE", StatusChangeDateTime)
                            ahs.AddStatusChangeToQueue(Me.Dispatch, Me.CurrentStatus, StatusChangeDateTime.AddSeconds(1))
                        Else
                            ' For an existing dispatch, only a status different from the one
                            ' captured at Load is queued.
                            If m_PreviousStatus <> Me.CurrentStatus Then
                                ahs.AddStatusChangeToQueue(Me.Dispatch, Me.CurrentStatus, StatusChangeDateTime)
                            End If
                        End If

                        ahs = Nothing
                    End If
                End If

                ' Runs for every save that has m_Prop, new or edited; the method checks its own
                ' license setting.
                HandleSageQuest()

                ' Status notifications need both the SMTP notify address and user, plus a location
                ' contact who takes general or all e-mail tasks.
                If Not String.IsNullOrEmpty(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPNotifyAddr)) And Not String.IsNullOrEmpty(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPNotifyUser)) Then
                    If IsCustomerEmailed(Me.Customer, Me.Location) Then
                        For i As Integer = 0 To Me.Techs.Count - 1
                            Dim Tech As IDispatchTech = Me.Techs(i)
                            ' A technician row counts as changed unless a snapshot row with the
                            ' same counter has the same status; new counters are always treated as
                            ' changed.
                            Dim bTechChanged As Boolean = True

                            ' determine if tech row is new/changed/unchanged
                            If CounterOriginallyOnDispatch(Tech.Counter) Then
                                For j As Integer = 0 To OrgTechs.Count - 1
                                    Dim OldTech As IDispatchTech = OrgTechs(j)

                                    If OldTech.Counter = Tech.Counter Then
                                        If OldTech.Status = Tech.Status Then
                                            bTechChanged = False
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If

                            ' if tech row was new/changed and status is notifyable, send mobile message
                            If bTechChanged Then
                                If IsStatusNotifyable(Tech.Status) Then MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, "", MobileMessage.eMsgType.eMsgTypeStatusNotify, Me.Dispatch & vbTab & Tech.Counter & vbTab & Tech.Status)
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            ' On an exception, any pending AddNew or Edit is cancelled before the recordset is
            ' closed, so the half-filled row is not written when the recordset closes.
            If tmpRecordset.State Then
                If tmpRecordset.EditMode Then
                    tmpRecordset.CancelUpdate()
                End If

                tmpRecordset.Close()
            End If

            Me.ErrorDescription = "Save dispatch record: " & ex.Message
            b_Return = False
        End Try

        Return b_Return

    End Function

    ''' <summary>
    ''' Returns True when the customer record loads, FindLocation succeeds for the location, that
    ''' location receives notifications, and at least one of its six contacts has an e-mail address
    ''' with EmailTasks set to General or All.
    ''' </summary>
    Private Function IsCustomerEmailed(szCustomer As String, szLocation As String) As Boolean
        Dim Customer As CustomerRecord = CustomerRecord.Load(m_Prop, szCustomer, szLocation)

        If Not Customer Is Nothing Then
            With Customer
                If .Locations.FindLocation(szLocation) Then
                    If .Location.ReceivesNotifications Then
                        For i As Integer = 0 To 5
                            With .Location.Contacts(i)
                                If Not String.IsNullOrEmpty(.Email) Then
                                    If .EmailTasks = Contact.EmailTasksEnum.General Or .EmailTasks = Contact.EmailTasksEnum.All Then
                                        Return True
                                    End If
                                End If
                            End With
                        Next
                    End If
                End If
            End With
        End If

        Return False
    End Function

    ''' <summary>
    ''' Looks up the status code without its notify body; an unknown status returns False, so no
    ''' notification is sent.
    ''' </summary>
    Private Function IsStatusNotifyable(ByVal szStatus As String) As Boolean
        Dim bReturn As Boolean = False
        Dim StatCode As StatCode = New StatCode

        With StatCode
            .SetConnection(m_Prop.ConnectionObject)
            .LoadNotifyBody = False

            If .Load(szStatus) Then
                bReturn = .Notify
            End If
        End With

        Return bReturn
    End Function

    ''' <summary>
    ''' When the license property is set, sends cancel, add, change, state and update messages by
    ''' comparing Techs with the snapshot OrgTechs and using m_Added. Original counters that are
    ''' gone get a cancel message unless that original row was unassigned.
    ''' </summary>
    Private Sub HandleSageQuest()

        If m_Prop.Value(ESCPropertiesBase.eProperties.propSageQuestWebLicensed) = True Then
            For i As Integer = 0 To Me.OrgTechs.Count - 1

                Dim OrgTech As IDispatchTech = Me.OrgTechs(i)

                If CounterNoLongerOnDispatch(OrgTech.Counter) Then
                    If OrgTech.Unassign <> "Y" Then
                        ' Remove from dispatch
                        MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, OrgTech.Tech, MobileMessage.eMsgType.eMsgTypeSQCanceled, Me.Dispatch & vbTab & OrgTech.Counter & vbTab & OrgTech.Status)
                    End If
                End If

            Next

            ' Unassigned rows are skipped. On a new dispatch every other row gets an add message;
            ' on an edit, new counters get one only when not complete.
            For i As Integer = 0 To Me.Techs.Count - 1
                Dim Tech As IDispatchTech = Me.Techs(i)

                If Tech.Unassign <> "Y" Then
                    If m_Added = True Then
                        ' Add to dispatch
                        MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, Tech.Tech, MobileMessage.eMsgType.eMsgTypeSQAdding, Me.Dispatch & vbTab & Tech.Counter & vbTab & Tech.Status)
                    Else
                        If CounterOriginallyOnDispatch(Tech.Counter) = False Then
                            If Tech.Complete <> "Y" Then
                                MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, Tech.Tech, MobileMessage.eMsgType.eMsgTypeSQAdding, Me.Dispatch & vbTab & Tech.Counter & vbTab & Tech.Status)
                            End If
                        Else
                            ' ReturnDateTime starts as Nothing and is filled only inside the
                            ' SageQuestState call. The change-tech message sent before that call
                            ' carries the initial value, and the update message carries whatever
                            ' SageQuestState set on this pass.
                            Dim ReturnDateTime As Date = Nothing

                            ' A changed row whose original was unassigned is sent as an add;
                            ' otherwise a tech change on the counter gets its own message,
                            ' followed by a state message.
                            If TechRecordChanged(Tech) Then
                                If OriginalTechUnassigned(Tech.Counter) Then
                                    ' Add to dispatch
                                    MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, Tech.Tech, MobileMessage.eMsgType.eMsgTypeSQAdding, Me.Dispatch & vbTab & Tech.Counter & vbTab & Tech.Status)
                                Else
                                    If TechOnCounterChanged(Tech) Then
                                        ' Change tech on existing dispatch
                                        MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, Tech.Tech, MobileMessage.eMsgType.eMsgTypeChangeTech, Me.Dispatch & vbTab & Tech.Counter & vbTab & Tech.Tech, ReturnDateTime)
                                    End If

                                    'Set state on existing dispatch
                                    MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, Tech.Tech, SageQuestState(Tech, ReturnDateTime), Me.Dispatch & vbTab & Tech.Counter & vbTab & Tech.Status, ReturnDateTime)
                                End If
                            End If

                            ' The update message is checked separately from the change branch, so
                            ' a promised-time or duration change is reported even when
                            ' TechRecordChanged is False.
                            If TechPromisedOrDurationChanged(Tech) Then
                                ' Update existing dispatch
                                MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, Tech.Tech, MobileMessage.eMsgType.eMsgTypeSQUpdate, Me.Dispatch & vbTab & Tech.Counter & vbTab & Tech.Tech, ReturnDateTime)
                            End If
                        End If
                    End If
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' The first snapshot row with this counter decides the result: True only when that row was
    ''' unassigned ("Y"). A counter not in the snapshot gives False.
    ''' </summary>
    Private Function OriginalTechUnassigned(ByVal counter As String) As Boolean

        For i As Integer = 0 To Me.OrgTechs.Count - 1
            Dim OrgTech As DispatchTech = Me.OrgTechs(i)

            If OrgTech.Counter = counter Then
                If OrgTech.Unassign = "Y" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Linear scan of the snapshot; with an empty OrgTechs, as for a dispatch saved without a prior
    ''' Load, every counter counts as new.
    ''' </summary>
    Private Function CounterOriginallyOnDispatch(Counter As String) As Boolean
        For i As Integer = 0 To Me.OrgTechs.Count - 1
            If Me.OrgTechs(i).Counter = Counter Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' The reverse check: True when no current technician row carries the counter, meaning the row
    ''' was removed after Load.
    ''' </summary>
    Private Function CounterNoLongerOnDispatch(Counter As String) As Boolean
        For i As Integer = 0 To Me.Techs.Count - 1
            If Me.Techs(i).Counter = Counter Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Picks the state message and its timestamp from the technician's progress, checked in this
    ''' order. Complete with a TimeOff gives close at DateOff plus TimeOff; complete without a
    ''' TimeOff gives cancelled at today's date. Not complete with a DateOff gives suspend at the
    ''' off time. A TimeOn gives start at DispatchDate plus TimeOn. A DispatchTime gives suspend at
    ''' that time. Anything else gives suspend at the true promised date and time.
    ''' </summary>
    Private Function SageQuestState(ByRef objTech As DispatchTech, ByRef ReturnDateTime As DateTime) As MobileMessage.eMsgType
        Dim MsgType As MobileMessage.eMsgType = MobileMessage.eMsgType.eMsgTypeSQStart

        With objTech
            If .Complete = "Y" Then
                If .TimeOff.Length > 0 Then
                    MsgType = MobileMessage.eMsgType.eMsgTypeSQClose
                    ReturnDateTime = StringFormatVB.CombineDateTime(.DateOff, .TimeOff)
                Else
                    MsgType = MobileMessage.eMsgType.eMsgTypeSQCanceled
                    ReturnDateTime = Now.Date
                End If
            Else
                If .DateOff <> Nothing Then
                    MsgType = MobileMessage.eMsgType.eMsgTypeSQSuspend
                    ReturnDateTime = StringFormatVB.CombineDateTime(.DateOff, .TimeOff)
                Else
                    If .TimeOn.Length > 0 Then
                        MsgType = MobileMessage.eMsgType.eMsgTypeSQStart
                        ReturnDateTime = StringFormatVB.CombineDateTime(.DispatchDate, .TimeOn)
                    Else
                        If .DispatchTime.Length > 0 Then
                            MsgType = MobileMessage.eMsgType.eMsgTypeSQSuspend
                            ReturnDateTime = StringFormatVB.CombineDateTime(.DispatchDate, .DispatchTime)
                        Else
                            MsgType = MobileMessage.eMsgType.eMsgTypeSQSuspend
                            ReturnDateTime = StringFormatVB.CombineDateTime(.TruePromisedDate, .TruePromisedTime)
                        End If
                    End If
                End If

            End If
        End With

        Return MsgType
    End Function

    Private Function RecordPending(ByRef objTech As DispatchTech) As Boolean
        With objTech
            If .Complete <> "Y" And .DispatchTime.Length = 0 Then Return True
        End With

        Return False
    End Function

    ''' <summary>
    ''' The record and both child collections share one connection; a later call replaces it for all
    ''' three.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn

        Me.Techs.SetConnection(m_Conn)
        Me.Parts.SetConnection(m_Conn)
    End Sub

    ''' <summary>
    ''' Wraps Save in a transaction on m_Conn. A False result from Save rolls back every write Save
    ''' made on that connection, and success commits. An exception here sets ErrorDescription and
    ''' returns False.
    ''' </summary>
    Public Function SaveBatch() As Boolean
        Dim b_Return As Boolean = True

        Try
            m_Conn.BeginTrans()

            If Not Save() Then
                m_Conn.RollbackTrans()
                b_Return = False
            Else
                m_Conn.CommitTrans()
            End If

        Catch ex As Exception
            Me.ErrorDescription = "Dispatch save batch: " & ex.Message
            b_Return = False
        End Try

        Return b_Return
    End Function

#End Region

#Region "Lock Dispatch - Unlock Dispatch"

    ''' <summary>
    ''' Creates one DispLock row, holding the logon name, for this dispatch number. Fails when a row
    ''' already exists, naming the user in that row, or when the dispatch number is blank.
    ''' UnlockDispatch removes the row.
    ''' </summary>
    Public Function LockDispatch() As Boolean
        Dim b_Return As Boolean = True

        If Me.Dispatch.Trim.Length > 0 Then
            Dim rs As Recordset = New Recordset

            With rs
                ' Opened with pessimistic locking, so the existence check and the insert happen
                ' under a lock on the rows read.
                .Open("SELECT [Dispatch], [User] FROM [DispLock] WHERE [Dispatch] = '" & SQLStr(Me.Dispatch) & "';", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)

                If .EOF Then
                    .AddNew()
                    .Fields("Dispatch").Value = Me.Dispatch
                    .Fields("User").Value = Me.LogonName
                    .Update()
                Else
                    Me.ErrorDescription = "That record is already being used by " & .Fields("User").Value
                    b_Return = False
                End If

                .Close()
            End With
        Else
            Me.ErrorDescription = "Could not lock dispatch - no dispatch number was specified"
            b_Return = False
        End If

        Return b_Return
    End Function

    ''' <summary>
    ''' Removes the lock row for this dispatch whoever created it; a blank dispatch number does
    ''' nothing.
    ''' </summary>
    Public Sub UnlockDispatch()
        If Me.Dispatch.Trim.Length > 0 Then
            m_Conn.Execute("DELETE FROM DispLock WHERE Dispatch = '" & SQLStr(Me.Dispatch) & "'")
        End If
    End Sub

#End Region

#Region "Validation"

    ''' <summary>
    ''' Clears ErrorDescription and returns False at the first missing required field. The later
    ''' checks append their messages separated by ", ", so one call can report several problems at
    ''' once. Returns True only when no message was collected; an exception replaces the message
    ''' with the exception text.
    ''' </summary>
    Public Function Validate() As Boolean
        Dim tmpRs As Recordset = New Recordset

        Try
            Me.ErrorDescription = ""

            If Me.Dispatch.Trim.Length = 0 Then
                Me.ErrorDescription = "A dispatch number is required"
                Return False
            End If

            If Me.Customer.Trim.Length = 0 Then
                Me.ErrorDescription = "A customer number is required"
                Return False
            End If

            If Me.Location.Trim.Length = 0 Then
                Me.ErrorDescription = "A location number is required"
                Return False
            End If

            If Me.ReceivedDate = Nothing Then
                Me.ErrorDescription = "Received date is required"
                Return False
            End If

            If Me.ReceivedTime.Length = 0 Then
                Me.ErrorDescription = "Received time is required"
                Return False
            End If

            'verify the billinglocation
            If Me.BillLocation.Length > 0 Then
                ' This is the first check that can collect a message, so it assigns rather than
                ' appends. Inactive is read as LocationInactive = -1; any other value counts as
                ' active.
                tmpRs.Open("SELECT CustNo, LocationInactive FROM Location WHERE CustNo = '" & SQLStr(Me.Customer) & "' and LocNo = '" & SQLStr(Me.BillLocation) & "'", m_Conn)

                If tmpRs.EOF = True Then
                    Me.ErrorDescription = "Billing location is invalid"
                Else
                    If tmpRs.Fields("LocationInactive").Value = -1 Then
                        Me.ErrorDescription = "Billing location is inactive"
                    End If
                End If

                tmpRs.Close()
            End If

            'verify location
            tmpRs.Open("SELECT LocationInactive FROM Location WHERE CustNo = '" & SQLStr(Me.Customer) & "' and LocNo = '" & SQLStr(Me.Location) & "'", m_Conn)

            ' A location that does not exist, or is inactive, is reported after any billing
            ' location message.
            If tmpRs.EOF = True Then
                If Me.ErrorDescription.Length > 0 Then
                    Me.ErrorDescription &= ", "
                End If

                Me.ErrorDescription &= "Location is invalid"
            Else
                If tmpRs.Fields("LocationInactive").Value = -1 Then
                    If Me.ErrorDescription.Length > 0 Then
                        Me.ErrorDescription &= ", "
                    End If

                    Me.ErrorDescription &= "Location is inactive"
                End If
            End If

            tmpRs.Close()

            Dim bDispatchCreated As Boolean = True

            If bDispatchCreated Then
                If Me.Job.Length > 0 Then
                    tmpRs.Open("SELECT [Name] FROM Jobs WHERE [Name] = '" & SQLStr(Me.Job) & "'", m_Conn)

                    If tmpRs.EOF = True Then
                        If Me.ErrorDescription.Length > 0 Then
                            Me.ErrorDescription &= ", "
                        End If

                        Me.ErrorDescription &= "Job is invalid"
                    End If

                    tmpRs.Close()
                End If
            End If

            ' Uses the field m_Techs; InitObjectRefs is what ties it to the Techs collection that
            ' Save writes.
            If Not m_Techs.Validate() Then
                If Me.ErrorDescription.Length > 0 Then
                    Me.ErrorDescription &= ", "
                End If

                Me.ErrorDescription &= m_Techs.ErrorDescription
            End If

            'PS 4.953 change logic if not dispatch
            If Me.NewRecord Then
                ' PS 4.868
                Dim strRating As String
                ' For a new record, the customer's credit rating is loaded, and a rating with
                ' RestrictDispatch set adds a message that blocks the save.
                tmpRs.Open("SELECT CreditRate FROM Customer WHERE CustNo = '" & SQLStr(Me.Customer) & "'", m_Prop.ConnectionObject)
                If Not tmpRs.EOF Then
                    If tmpRs.Fields("CreditRate").Value.ToString.Length > 0 Then
                        strRating = tmpRs.Fields("CreditRate").Value
                        Dim CreditRating As New CreditRating
                        CreditRating.SetProperties(m_Prop)
                        If CreditRating.Load(strRating) Then
                            If CreditRating.RestrictDispatch Then Me.ErrorDescription += "Customer's credit rating restricts creating dispatches"
                        End If
                    End If
                End If
                tmpRs.Close()
            End If

            If Me.ServiceRequest1.Length > 0 Or Me.ServiceRequest2.Length > 0 Or Me.ServiceRequest3.Length > 0 Or Me.ServiceRequest4.Length > 0 Then
                ' The task list is read once, and each non-empty request is checked by setting a
                ' Filter; an empty filtered result means that request code is not a known task.
                tmpRs.Open("SELECT Task FROM Task ORDER BY Task", m_Conn)

                If Me.ServiceRequest1.Length > 0 Then
                    tmpRs.Filter = "Task = '" & modADOLib.SQLStr(Me.ServiceRequest1) & "'"

                    If tmpRs.EOF Then
                        If Me.ErrorDescription.Length > 0 Then
                            Me.ErrorDescription &= ", "
                        End If

                        Me.ErrorDescription &= "Service request 1 is invalid"
                    End If
                End If

                If Me.ServiceRequest2.Length > 0 Then
                    tmpRs.Filter = "Task = '" & modADOLib.SQLStr(Me.ServiceRequest2) & "'"

                    If tmpRs.EOF Then
                        If Me.ErrorDescription.Length > 0 Then
                            Me.ErrorDescription &= ", "
                        End If

                        Me.ErrorDescription &= "Service request 2 is invalid"
                    End If
                End If

                If Me.ServiceRequest3.Length > 0 Then
                    tmpRs.Filter = "Task = '" & modADOLib.SQLStr(Me.ServiceRequest3) & "'"

                    If tmpRs.EOF Then
                        If Me.ErrorDescription.Length > 0 Then
                            Me.ErrorDescription &= ", "
                        End If

                        Me.ErrorDescription &= "Service request 3 is invalid"
                    End If
                End If

                If Me.ServiceRequest4.Length > 0 Then
                    tmpRs.Filter = "Task = '" & modADOLib.SQLStr(Me.ServiceRequest4) & "'"

                    If tmpRs.EOF Then
                        If Me.ErrorDescription.Length > 0 Then
                            Me.ErrorDescription &= ", "
                        End If

                        Me.ErrorDescription &= "Service request 4 is invalid"
                    End If
                End If

                tmpRs.Close()
            End If

            'verify Agreement
            If Me.Agreement.Length > 0 Then
                ' The agreement must exist for this customer and location, not just by number.
                tmpRs.Open("SELECT AgrmtNo FROM ServAgr WHERE CustNo = '" & SQLStr(Me.Customer) & "' and LocNo = '" & SQLStr(Me.Location) & "' and AgrmtNo = '" & SQLStr(Me.Agreement) & "'", m_Conn)

                If tmpRs.EOF = True Then
                    If Me.ErrorDescription.Length > 0 Then
                        Me.ErrorDescription &= ", "
                    End If

                    Me.ErrorDescription &= "Agreement is invalid"
                End If

                tmpRs.Close()
            End If

            '-- Check first if the job is open before updating dispatch record or agreement subtask to closed parts
            If Me.Job.Length > 0 Then
                Dim NewDispatch As Boolean = False

                ' The closed-job check applies only when no Dispatch row exists yet, so existing
                ' dispatches on a job that was closed later can still be saved.
                tmpRs.Open("SELECT * FROM Dispatch WHERE Dispatch = '" & SQLStr(Me.Dispatch) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                If tmpRs.EOF Then
                    NewDispatch = True
                End If

                tmpRs.Close()

                If NewDispatch Then
                    tmpRs.Open("SELECT JobStatus FROM Jobs WHERE [Name] = '" & SQLStr(Me.Job) & "'", m_Conn)

                    If tmpRs.Fields("JobStatus").Value = modJobEnum.JobStatusEnum.eStatusClosed Then
                        If Me.ErrorDescription.Length > 0 Then
                            Me.ErrorDescription &= ", "
                        End If

                        Me.ErrorDescription &= "The specified job is closed"
                    End If

                    tmpRs.Close()
                End If
            End If

            ' Applies when the dispatch was complete at Load and has an invoice number. If any
            ' technician row is no longer complete and the invoice exists in Sales, the save is
            ' refused.
            If Me.CompleteOrg <> Nothing And Not String.IsNullOrEmpty(Me.Invoice) Then

                For Each Tech As DispatchTech In Me.Techs.Techs

                    If Tech.Complete <> "Y" Then

                        Dim rsSales As New Recordset

                        rsSales.Open("SELECT Invoice FROM Sales WHERE Invoice = '" & SQLStr(Me.Invoice) & "'", m_Conn)

                        If Not rsSales.EOF Then
                            If Me.ErrorDescription.Length > 0 Then
                                Me.ErrorDescription &= ", "
                            End If

                            Me.ErrorDescription &= "Once a dispatch has been invoiced you can't activate it again.  Please create a new dispatch instead."
                        End If

                        rsSales.Close()

                        ' Stops after the first incomplete technician, so the Sales lookup runs at
                        ' most once.
                        Exit For
                    End If
                Next

            End If

            If Me.ErrorDescription.Length > 0 Then
                Return False
            End If

        Catch ex As Exception
            Me.ErrorDescription = ex.Message
            Return False
        End Try

        Return True

    End Function

#End Region

#Region "Delete Method"

    ''' <summary>
    ''' Loads first so that Techs, ServFreqFlag and the snapshot are filled before Delete runs; a
    ''' failed load returns False and deletes nothing.
    ''' </summary>
    <DeleteMethod()>
    Public Function DeleteByDispNo(ByVal DispNo As String) As Boolean
        If Not Load(DispNo) Then Return False
        Return Delete()
    End Function

    ''' <summary>
    ''' Deletes the Dispatch, DispTech and DispComp rows, the EquipAtt rows with an empty invoice,
    ''' and the attached documents, then sends service-frequency and cancel messages. Returns False
    ''' with the exception text on any error; steps done before the error stay done.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim bReturn As Boolean = True

        Try
            m_Conn.Execute("DELETE FROM Dispatch WHERE Dispatch = '" & SQLStr(Me.Dispatch) & "'")
            m_Conn.Execute("DELETE FROM DispTech WHERE Dispatch = '" & SQLStr(Me.Dispatch) & "'")
            m_Conn.Execute("DELETE FROM DispComp WHERE Dispatch = '" & SQLStr(Me.Dispatch) & "'")

            ' Only EquipAtt rows whose Invoice is empty are removed, so attachment rows already
            ' tied to an invoice are kept.
            m_Conn.Execute("DELETE FROM EquipAtt WHERE Dispatch = '" & SQLStr(Me.Dispatch) & "' and Invoice = ''")

            'now delete any attached documents on the dispatch record or its subtasks
            'must check if licensed for the LansaZo class
            Dim lic As LansaZo = New LansaZo
            Dim rs As Recordset = New Recordset

            With rs
                .Open("SELECT Lic FROM Setup", m_Prop.ConnectionObject)
                lic.License = .Fields("Lic").Value
                .Close()
            End With

            rs = Nothing

            ' Loads every document attached to this dispatch and deletes them; CanDeleteDocuments
            ' must be True for the delete to be allowed.
            Dim attDoc As AttachedDocuments = New AttachedDocuments
            With attDoc
                .ConnectionObject = m_Conn
                .PropertiesObject = m_Prop
                .CanDeleteDocuments = True
                .Source = AttachedDocuments.AttachedSource.Dispatch
                .Dispatch = Me.Dispatch
                .LoadDocuments()
                .DeleteAllDocuments()
                .Dispose()
            End With
            attDoc = Nothing


            ' Same test as in Save: a configured token and ServFreqFlag send the cancel message.
            If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propServFreqToken)) > 0 And Me.ServFreqFlag = True Then
                MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, "", MobileMessage.eMsgType.eMsgTypeSFCancel, Me.Dispatch)
            End If

            SageQuestCancel()

        Catch ex As Exception
            Me.ErrorDescription = ex.Message
            bReturn = False
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' When licensed, sends a cancel message for each assigned technician row that was also in the
    ''' snapshot. After DeleteByDispNo, Load has just copied Techs into OrgTechs, so every assigned
    ''' row qualifies.
    ''' </summary>
    Private Sub SageQuestCancel()

        If m_Prop.Value(ESCPropertiesBase.eProperties.propSageQuestWebLicensed) = True Then
            For i As Integer = 0 To Me.Techs.Count - 1
                Dim Tech As IDispatchTech = Me.Techs(i)

                If Tech.Unassign <> "Y" Then
                    If CounterOriginallyOnDispatch(Tech.Counter) Then
                        ' Remove from dispatch
                        MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, Tech.Tech, MobileMessage.eMsgType.eMsgTypeSQCanceled, Me.Dispatch & vbTab & Tech.Counter & vbTab & Tech.Status)
                    End If
                End If
            Next

        End If

    End Sub

#End Region

End Class
