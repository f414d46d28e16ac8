' Reads and writes an agreement's ServAgr header row, looked up by customer, location and
' agreement number, and hands off to LoadDetails and SaveDetails for the related tables. Load and
' Save build the same key query through KeySql. Load copies the row's columns into the base class
' properties; Save copies them back, adding a row when no row matches the key. SetProperties must
' be called first, because every query takes its connection from the stored properties object.
' Failures come back as False with the message in ErrorDescription, not as exceptions.
Imports ADODB

''' <summary>
''' A service agreement read from and written to its ServAgr row (the header the base class holds).
''' </summary>
Partial Public Class Agreement
    Inherits AgreementBase

    ''' <summary>
    ''' Set by SetProperties; Load, Save, Delete and the detail methods all take their connection
    ''' from it.
    ''' </summary>
    Private m_objProperties As ESCProperties

    ''' <summary>
    ''' Holds the message of the last failed call and is not cleared when a later call succeeds, so
    ''' read it only after a False return.
    ''' </summary>
    Public Property ErrorDescription As String = ""
    Public Property LogonName As String = ""
    Public Property LogonDate As Date = Now.Date
    ''' <summary>
    ''' Skips the checks Save makes (used when agreements are converted in bulk).
    ''' </summary>
    Public Property DisableValidation As Boolean

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    Public Overrides Function Load(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String) As Boolean
        ' The base load runs first; the columns read below then overwrite the header properties.
        MyBase.Load(Customer, Location, Agreement)
        Dim rs As New SolveTia.Recordset
        Try
            ' Forward-only and read-only, because the row is read once and not changed.
            rs.Open(KeySql(Customer, Location, Agreement), m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            ' With no matching row, LoadDetails is not called and the detail collections are left
            ' untouched.
            If rs.EOF Then
                rs.Close()
                ErrorDescription = "Could not locate agreement " & Agreement
                Return False
            End If
            With rs
                ' Appending "" turns a Null column into an empty string before it reaches a String
                ' property.
                Me.Customer = .Fields("CustNo").Value & ""
                Me.Location = .Fields("LocNo").Value & ""
                AgreementNumber = .Fields("AgrmtNo").Value & ""
                ' Keeps the number as loaded beside AgreementNumber, which can be changed
                ' afterwards.
                OriginalAgreementNumber = AgreementNumber
                AgreementType = .Fields("AgrmtType").Value & ""
                Department = .Fields("Dept").Value & ""
                Salesman = .Fields("Salesman").Value & ""
                Technician = .Fields("Tech").Value & ""
                ContractAmount = ObjectToDouble(.Fields("ContrAmt").Value)
                Job = .Fields("JobNumber").Value & ""
                OriginalContract = .GetDateField(.Fields("OrigContr"))
                Renewal = .GetDateField(.Fields("RenewDate"))
                Expiration = .GetDateField(.Fields("ExpireDate"))
                ' ContrPer is a text column that Save writes with ToString; Val reads its leading
                ' number, so an empty or non-numeric value gives 0.
                ContractPeriod = Val(.Fields("ContrPer").Value & "")
                LastInvoiced = .GetDateField(.Fields("LastInv"))
                LastPaid = .GetDateField(.Fields("LastPaid"))
                LastServiced = .GetDateField(.Fields("LastSrvc"))
                Notes = .Fields("Notes").Value & ""
                ' SAInactive is set for inactive agreements, so Active is its negation; Save
                ' writes -1 for inactive and 0 for active.
                Active = Not ObjectToBoolean(.Fields("SAInactive").Value)
                MemorizedTransactionID = .Fields("MemTransID").Value & ""
                ' The schedule ID must be set before LoadDetails, which loads AgrRecur rows only
                ' when this ID is not empty.
                SchedRecur.TransactionID = .Fields("RecurSchedID").Value & ""
            End With
            rs.Close()
            ' Runs after the key fields above are set, because every LoadDetails query uses
            ' Customer, Location and AgreementNumber.
            LoadDetails()
            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the header row (a new one when the agreement is not stored yet).
    ''' </summary>
    Public Overrides Function Save(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String, Optional ByVal ProcessInTransaction As Boolean = True, Optional ByVal eSaveFlags As SaveFlags = SaveFlags.All) As Boolean
        ' The key parts are checked only when validation is on; with DisableValidation set, empty
        ' keys are written as given.
        If Not DisableValidation AndAlso (Customer.Length = 0 OrElse Location.Length = 0 OrElse Agreement.Length = 0) Then
            ErrorDescription = "A customer, location and agreement number are required"
            Return False
        End If
        Dim rs As New SolveTia.Recordset
        Try
            ' A static, optimistic cursor is needed here so the row can be added or edited.
            rs.Open(KeySql(Customer, Location, Agreement), m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' A missing key adds a row and an existing one is edited in place. For example, an
            ' agreement loaded as A1 and saved as A2 gets a new A2 row, and the A1 row stays.
            If rs.EOF Then rs.AddNew() Else rs.Edit()
            With rs
                .Fields("CustNo").Value = Customer
                .Fields("LocNo").Value = Location
                .Fields("AgrmtNo").Value = Agreement
                .Fields("AgrmtType").Value = AgreementType
                .Fields("Dept").Value = Department
                .Fields("Salesman").Value = Salesman
                .Fields("Tech").Value = Technician
                .Fields("ContrAmt").Value = ContractAmount
                .Fields("JobNumber").Value = Job
                .SetDateField(OriginalContract, .Fields("OrigContr"))
                .SetDateField(Renewal, .Fields("RenewDate"))
                .SetDateField(Expiration, .Fields("ExpireDate"))
                ' Stored as text; Load reads it back with Val.
                .Fields("ContrPer").Value = ContractPeriod.ToString
                .SetDateField(LastInvoiced, .Fields("LastInv"))
                .SetDateField(LastPaid, .Fields("LastPaid"))
                .SetDateField(LastServiced, .Fields("LastSrvc"))
                .Fields("Notes").Value = Notes
                .Fields("SAInactive").Value = IIf(Active, 0, -1)
                .Fields("MemTransID").Value = MemorizedTransactionID
                .Fields("RecurSchedID").Value = SchedRecur.TransactionID
                .Update()
            End With
            rs.Close()
            ' The header row is closed before SaveDetails reopens it for its own columns. The
            ' return value of SaveDetails becomes Save's result, and eSaveFlags decides which
            ' detail tables are rewritten.
            Return SaveDetails(Customer, Location, Agreement, eSaveFlags)
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shared by Load and Save. Each key part goes through SQLStr before it is placed between
    ''' quotes in the WHERE clause.
    ''' </summary>
    Private Shared Function KeySql(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String) As String
        Return "SELECT * FROM [ServAgr] WHERE [CustNo] = '" & SQLStr(Customer) & "' AND [LocNo] = '" & SQLStr(Location) & "' AND [AgrmtNo] = '" & SQLStr(Agreement) & "'"
    End Function
End Class

''' <summary>
''' The recurring schedule items of an agreement or template.
''' </summary>
Public Class AgreementRecurItems
    Inherits AgreementRecurItemsBase
End Class
