' Reads one Employee row into flat properties, then loads that number's PRDirectDeposit rows into
' DirectDeposit, ordered by EntryIndex. SetProperties must be called before Load, because Load
' opens both recordsets on its connection. Both reads use forward-only, read-only cursors, and
' nothing is written back. Null text columns become "" by concatenation, and dates go through
' GetDateField.
Imports ADODB

''' <summary>
''' An employee as read from Employee, with the employee's direct-deposit accounts (PRDirectDeposit).
''' </summary>
Public Class EmployeeRecord
    ''' <summary>
    ''' Sex is stored in the Employee table as an integer, and Load maps it straight onto these
    ''' values.
    ''' </summary>
    Public Enum SexEnum
        Male = 0
        Female = 1
    End Enum

    ''' <summary>
    ''' Set through SetProperties and used only for its connection when Load runs.
    ''' </summary>
    Private m_objProperties As ESCProperties

    Public Property EmpNo As String = ""
    Public Property Name As String = ""
    Public Property FirstName As String = ""
    Public Property MiddleName As String = ""
    Public Property LastName As String = ""
    Public Property Suffix As String = ""
    Public Property Add1 As String = ""
    Public Property Add2 As String = ""
    Public Property City As String = ""
    Public Property State As String = ""
    Public Property Zip As String = ""
    Public Property Country As String = ""
    Public Property Phone As String = ""
    Public Property Cell As String = ""
    Public Property AltPhone As String = ""
    Public Property Fax As String = ""
    Public Property Pager As String = ""
    Public Property Email As String = ""
    Public Property SSN As String = ""
    Public Property Notes As String = ""
    Public Property ListID As String = ""
    Public Property AcctKey As String = ""
    Public Property Active As Boolean = True
    Public Property Sex As SexEnum = SexEnum.Male
    ''' <summary>
    ''' These dates stay at Date.MinValue on a new record when Load finds no employee row.
    ''' </summary>
    Public Property BirthDate As Date = Date.MinValue
    Public Property EmployDate As Date = Date.MinValue
    Public Property TerminationDate As Date = Date.MinValue
    ''' <summary>
    ''' A single DirectDeposit instance lives for the whole record. Its Load clears the list first,
    ''' so reloading replaces the accounts instead of appending to them.
    ''' </summary>
    Public Property DirectDeposit As New DirectDepositAccounts

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    ''' <summary>
    ''' Reads the employee; an unknown number leaves the record empty.
    ''' </summary>
    Public Sub Load(ByVal EmployeeNumber As String)
        Dim rs As New SolveTia.Recordset
        ' The number is passed through SQLStr before it is placed between the quotes of the SQL
        ' text.
        rs.Open("SELECT * FROM [Employee] WHERE [EmpNo] = '" & SQLStr(EmployeeNumber) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' When no row is found, no property is reset, so a reused record keeps whatever values it
        ' held before.
        If Not rs.EOF Then
            With rs
                ' Concatenating with "" turns a DBNull value into an empty string.
                EmpNo = .Fields("EmpNo").Value & ""
                Name = .Fields("EmpName").Value & ""
                FirstName = .Fields("FirstName").Value & ""
                MiddleName = .Fields("MiddleName").Value & ""
                LastName = .Fields("LastName").Value & ""
                Suffix = .Fields("Suffix").Value & ""
                Add1 = .Fields("Add1").Value & ""
                Add2 = .Fields("Add2").Value & ""
                City = .Fields("City").Value & ""
                State = .Fields("State").Value & ""
                Zip = .Fields("Zip").Value & ""
                Country = .Fields("Country").Value & ""
                Phone = .Fields("Phone").Value & ""
                Cell = .Fields("CellPhone").Value & ""
                AltPhone = .Fields("AltPhone").Value & ""
                Fax = .Fields("Fax").Value & ""
                Pager = .Fields("PagerNo").Value & ""
                Email = .Fields("Email").Value & ""
                SSN = .Fields("SocSecNum").Value & ""
                Notes = .Fields("EmployeeNotes").Value & ""
                ListID = .Fields("ListID").Value & ""
                AcctKey = .Fields("AcctKey").Value & ""
                ' The table stores Inactive, so the value is inverted to get Active.
                Active = Not ObjectToBoolean(.Fields("Inactive").Value)
                ' The integer is not checked, so a value other than 0 or 1 is kept as an undefined
                ' SexEnum value.
                Sex = ObjectToInteger(.Fields("Sex").Value)
                BirthDate = .GetDateField(.Fields("BirthDate"))
                EmployDate = .GetDateField(.Fields("EmployDate"))
                TerminationDate = .GetDateField(.Fields("TerminationDate"))
                ' The direct-deposit name comes from the Employee row, not from the
                ' PRDirectDeposit table.
                DirectDeposit.Name = .Fields("PRDDName").Value & ""
            End With
        End If
        rs.Close()
        ' This runs even when no employee row was found. It uses the number as passed in, not the
        ' EmpNo that was read.
        DirectDeposit.Load(m_objProperties.ConnectionObject, EmployeeNumber)
    End Sub

    ''' <summary>
    ''' The bank accounts an employee's pay is deposited to, in entry order.
    ''' </summary>
    Public Class DirectDepositAccounts
        ''' <summary>
        ''' Holds the accounts in EntryIndex order and is refilled by each Load.
        ''' </summary>
        Private ReadOnly m_Items As New List(Of Account)

        Public Class Account
            Public Property Active As Boolean
            Public Property BankAccountType As PayrollDirectDeposit.DepositBankTypeEnum
            Public Property RoutingNumber As String = ""
            Public Property BankAccountNumber As String = ""
            Public Property DistributionValue As Double
        End Class

        ''' <summary>
        ''' The name on the deposits (the employee's direct-deposit name).
        ''' </summary>
        Public Property Name As String = ""

        Public ReadOnly Property Records As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        ''' <summary>
        ''' The index is zero-based, running from 0 to Records - 1. The List throws
        ''' ArgumentOutOfRangeException outside that range.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Account
            Get
                Return m_Items(Index)
            End Get
        End Property

        Public Sub Load(ByVal Conn As SolveTia.DatabaseConnection, ByVal EmployeeNumber As String)
            ' Clearing first makes a repeated Load replace the old accounts rather than add to
            ' them.
            m_Items.Clear()
            Dim rs As New SolveTia.Recordset
            rs.Open("SELECT * FROM [PRDirectDeposit] WHERE [EmpNo] = '" & SQLStr(EmployeeNumber) & "' ORDER BY [EntryIndex]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Do While Not rs.EOF
                ' Active is inverted from the Inactive column, and the stored integer becomes the
                ' bank-type enum without a check.
                m_Items.Add(New Account With {.Active = Not ObjectToBoolean(rs.Fields("Inactive").Value), .BankAccountType = ObjectToInteger(rs.Fields("BankAccountType").Value),
                                              .RoutingNumber = rs.Fields("RoutingNo").Value & "", .BankAccountNumber = rs.Fields("BankAccountNo").Value & "",
                                              .DistributionValue = ObjectToDouble(rs.Fields("DistribValue").Value)})
                rs.MoveNext()
            Loop
            rs.Close()
        End Sub
    End Class
End Class
