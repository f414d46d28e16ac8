' Builds per-employee lists of payroll pay items from one of three sources, and stores
' chart-of-accounts rows and registry-backed activation details. AccountingIntPayrollItems gets
' its properties, its m_QB or m_PT objects and its connection through the Set methods, then fills
' m_Employee in InitializeRecords; the branch depends on propAcctPackageInt, and callers look
' entries up by key or employee number. AccountItem loads, saves and deletes [COA] rows through
' the connection held in the inherited m_objProperties. Activation checks encrypted details in the
' registry first and calls the version web service only when none match the running version.
Imports System.Xml.Serialization
Imports SolveTia
Public Class AccountingIntPayrollItems

    '********************************************************************************************************
    '    This class serves as object that imports all of the QB/Peachtree items that the ESC object can use
    '    when entering payroll.
    '    This class is created/initialized when the Muni object is initialized
    '********************************************************************************************************

    Private m_Employee As New List(Of EmployeePayItems)
    ''' <summary>
    ''' Must be set through SetProperties before InitializeRecords or Dispose runs, because both
    ''' read propAcctPackageInt from it and InitializeRecords also uses its connection.
    ''' </summary>
    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Used only when propAcctPackageInt equals 4, and must be set through SetQuickBooksObject
    ''' before InitializeRecords.
    ''' </summary>
    Private m_QB As QBInterface
    ''' <summary>
    ''' Used only when propAcctPackageInt equals 5, and must be set through SetPeachtreeObject
    ''' before InitializeRecords.
    ''' </summary>
    Private m_PT As PeachtreeInt
    ''' <summary>
    ''' Holds the hourly and salary item names and the next ticket number. It gets its connection
    ''' and data only in the propAcctPackageInt 5 branch of InitializeRecords.
    ''' </summary>
    Private m_PTTimeProps As New PeachtreeTimeProps

    ''' <summary>
    ''' Reads and writes go straight through to m_PTTimeProps, so the value is meaningful only after
    ''' the package-5 load in InitializeRecords has run.
    ''' </summary>
    Public Property PeachtreeTicketID As Integer
        '===================================================================================
        Get
            Return m_PTTimeProps.NextTicket
        End Get
        Set(value As Integer)
            m_PTTimeProps.NextTicket = value
            ' Each assignment is saved right away, so a caller that takes a ticket number and sets
            ' the next one persists it without a separate save step.
            m_PTTimeProps.Save()
        End Set
    End Property
    '==============================================================================
    Public Class EmployeePayItems
        Private m_EmpNo As String = ""
        Private m_Key As String = ""
        Private m_Items As New List(Of EmployeePayItem)
        Private m_EmpName As String = ""
        Private m_UseTimeSlips As Boolean = False
        ''' <summary>
        ''' Starts False and is changed only by callers, so the class itself never uses this flag.
        ''' </summary>
        Private m_WarnedAboutTimeSlips As Boolean = False
        '===================================================================================
        Public Sub New(EmpNo As String, Key As String, Name As String, AllowedToUseTimeSlips As Boolean)
            m_EmpNo = EmpNo
            m_Key = Key
            m_EmpName = Name
            m_UseTimeSlips = AllowedToUseTimeSlips
        End Sub
        '===================================================================================
        Public Property Name As String
            Get
                Return m_EmpName
            End Get
            Set(value As String)
                m_EmpName = value
            End Set
        End Property
        '===================================================================================
        Public Property AllowedToUseTimeSlips As Boolean
            '<summary>
            ' If the company is using the Payroll Feature for time slips, this determines 
            ' whether or not time slips can be used for this employee
            '</summary>
            Get
                Return m_UseTimeSlips
            End Get
            Set(value As Boolean)
                m_UseTimeSlips = value
            End Set
        End Property
        '===================================================================================
        Public Property WarnedAboutTimeSlips() As Boolean
            Get
                Return m_WarnedAboutTimeSlips
            End Get
            Set(value As Boolean)
                m_WarnedAboutTimeSlips = value
            End Set
        End Property
        '===================================================================================
        Public Property EmpNo As String
            Get
                Return m_EmpNo
            End Get
            Set(ByVal value As String)
                m_EmpNo = value
            End Set
        End Property
        '===================================================================================
        Public Property Key As String
            Get
                Return m_Key
            End Get
            Set(ByVal value As String)
                m_Key = value
            End Set
        End Property
        '===================================================================================
        Public ReadOnly Property Items As List(Of EmployeePayItem)
            Get
                Return m_Items
            End Get
        End Property
    End Class
    '===================================================================================
    Public Function ReturnByKey(ByVal Key As String) As EmployeePayItems
        ' Linear search that returns the first entry whose Key matches, or Nothing. In the branch
        ' for packages other than 4 and 5, Key equals EmpNo, so this search and ReturnByEmpNo find
        ' the same entry.
        For Each Item As EmployeePayItems In m_Employee
            If Item.Key = Key Then
                Return Item
            End If
        Next
        Return Nothing
    End Function
    '==============================================================================
    Public Function ReturnByEmpNo(ByVal EmpNo As String) As EmployeePayItems
        ' Linear search that returns the first entry whose EmpNo matches exactly, or Nothing if no
        ' employee was loaded with that number.
        For Each Item As EmployeePayItems In m_Employee
            If Item.EmpNo = EmpNo Then
                Return Item
            End If
        Next
        Return Nothing
    End Function
    '==============================================================================
    Public Class EmployeePayItem

        ''' <summary>
        ''' For package 5 this is the slot number "1" to "20". For package 4 it is the wage item's
        ''' ListID. For the remaining packages it is the PRPayItem ItemID.
        ''' </summary>
        Public Property ID As String
        Public Property Name As String

        Public Sub New(ID As String, Name As String)
            Me.ID = ID
            Me.Name = Name
        End Sub
    End Class

    '==============================================================================
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        ' Only the reference is stored, so later changes to the properties object are seen here.
        m_Prop = Prop
    End Sub
    '==============================================================================
    Public Sub SetQuickBooksObject(ByRef obj As QBInterface)
        m_QB = obj
    End Sub
    '==============================================================================
    Public Sub SetPeachtreeObject(ByRef obj As PeachtreeInt)
        m_PT = obj
    End Sub
    '==============================================================================
    Public Sub InitializeRecords()
        ' Loads every local employee once. Each branch below either filters this recordset by the
        ' accounting key or walks it directly. Entries are appended to whatever m_Employee already
        ' holds.
        Dim m_rs As New Recordset
        m_rs.Open("SELECT EmpNo, ListID, AcctKey, FirstName, LastName " & _
                  "FROM Employee ORDER BY EmpNo", m_Prop.ConnectionObject)

        'Peachtree Pay Items
        'Only one is saved.
        If m_Prop.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
            ' The time properties are loaded here and only in this branch, which is why Dispose
            ' disposes them only for the same package value.
            m_PTTimeProps.SetConnection(m_Prop.ConnectionObject)
            m_PTTimeProps.Load()
            ' Only employees returned by m_PT that also have a local row with a matching AcctKey
            ' are added. Rows on either side without a match are ignored.
            If m_PT.EmployeeList("") Then
                Dim count As Integer = m_PT.ResultCount
                For i As Integer = 1 To count
                    Dim PTKey As String = m_PT.ResultValueByName(i, "Employee ID")
                    ' Setting Filter replaces the previous filter, so each result is matched
                    ' against the full employee recordset, not a narrowed one.
                    m_rs.Filter = "AcctKey = '" & SQLStr(PTKey) & "'"
                    If Not m_rs.EOF Then
                        ' The display name is built from the local first and last name joined by
                        ' one space, not from m_PT's data.
                        Dim Item As New EmployeePayItems(m_rs.Fields("EmpNo").Value, PTKey, m_rs.Fields("FirstName").Value & " " & m_rs.Fields("LastName").Value, True)
                        m_Employee.Add(Item)
                        ' Pay Method "0" gets the salary item names, "1" or "2" gets the hourly
                        ' item names, and any other value adds the employee with no items.
                        Dim PayType As String = m_PT.ResultValueByName(i, "Pay Method")
                        If (PayType <> "0") Then
                            If (PayType = "1") OrElse (PayType = "2") Then
                                'HOURLY
                                For i3 As Integer = 1 To 20
                                    ' Empty slots are skipped, but the ID keeps the slot's
                                    ' position. For example, if only slots 1 and 3 hold names, the
                                    ' items get IDs "1" and "3", not "1" and "2".
                                    If m_PTTimeProps.HourlyItems(i3 - 1).Length > 0 Then
                                        Item.Items.Add(New EmployeePayItem(i3.ToString, m_PTTimeProps.HourlyItems(i3 - 1)))
                                    End If
                                Next
                                'Allow time slips for this employee 
                            End If
                            ' Every nonzero pay method skips the salary loop below, including
                            ' values other than "1" and "2".
                            Continue For
                        End If

                        ' Reached only when Pay Method is "0". Slot numbering follows the same
                        ' rule as the hourly loop.
                        For i2 As Integer = 1 To 20
                            If m_PTTimeProps.SalaryItems(i2 - 1).Length > 0 Then
                                Item.Items.Add(New EmployeePayItem(i2.ToString, m_PTTimeProps.SalaryItems(i2 - 1)))
                            End If
                        Next
                    End If
                Next
            End If

        'QuickBooks Pay items
        'All pay items for the QB client are added to all employees because they are found in a different place
        ElseIf m_Prop.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then
            ' One XML helper is reused for both the employee list and each employee's payroll
            ' details. Its Doc and TagName are reset before each read.
            Dim xml As IXMLTools = New XMLTools()
            'Employees
            Dim doc As String = m_QB.EmployeeList("", "", "", "ListID")
            xml.Doc = doc
            xml.TagName = "EmployeeRet"
            Dim iCount As Integer = xml.Records
            ' Records are indexed from 1, so the loop runs from 1 to the record count. When the
            ' count is zero, no employees are added.
            For x As Integer = 1 To iCount
                Dim QBKey As String = xml(x, "ListID")
                ' Employees that have no local row with the same ListID are left out, so the
                ' payroll lookup below never queries them.
                m_rs.Filter = "ListID = '" & SQLStr(QBKey) & "'"
                If Not m_rs.EOF Then
                    Dim Item As New EmployeePayItems(m_rs.Fields("EmpNo").Value, QBKey, m_rs.Fields("FirstName").Value & " " & m_rs.Fields("LastName").Value, True)
                    m_Employee.Add(Item)
                End If
            Next

            For Each Item As EmployeePayItems In m_Employee
                ' A separate request is made for each added employee, keyed by its ListID, to get
                ' that employee's own earnings items.
                doc = m_QB.EmployeeList("", "", Item.Key, "EmployeePayrollInfo")
                xml.Doc = doc
                xml.TagName = "Earnings"
                Dim iCount2 As Integer = xml.Records
                For x As Integer = 1 To iCount2
                    Dim Skip As Boolean = False
                    Dim Name As String = xml(x, "PayrollItemWageRef.FullName")
                    Dim Key As String = xml(x, "PayrollItemWageRef.ListID")
                    Dim NewPayItem As New EmployeePayItem(Key, Name)
                    Item.Items.Add(NewPayItem)
                Next
                ' TagName is still "Earnings" here, so the time-slip check runs only for employees
                ' with at least one earnings record. Employees without any keep
                ' AllowedToUseTimeSlips True.
                If xml.Records > 0 Then
                    'Check first If this employee is allowed to use time slips for payroll
                    xml.TagName = "EmployeePayrollInfo"
                    ' Only the first EmployeePayrollInfo record is read. Any value other than
                    ' "UseTimeData" turns off time slips for this employee.
                    If xml(1, "UseTimeDataToCreatePaychecks") <> "UseTimeData" Then
                        Item.AllowedToUseTimeSlips = False
                    End If
                End If
            Next
            xml = Nothing
        Else
            'SBD Pay items are entered in as pay items per employee, not all together like quickbooks
            Dim rsPay As New Recordset
            ' Only pay items with ItemType 100 are loaded, sorted by name, so each employee's item
            ' list comes out in name order.
            rsPay.Open("SELECT EmployeePay.EmpNo, PRPayItem.[Name], " & _
                      "PRPayItem.ItemID AS [Value], PRPayItem.Inactive " & _
                      "From PRPayItem INNER JOIN EmployeePay ON PRPayItem.ItemID = EmployeePay.PayItemID " & _
                      "WHERE PRPayItem.ItemType = 100 " & _
                      "ORDER BY PRPayItem.[Name]", m_Prop.ConnectionObject)
            ' Every local employee is added here, with EmpNo used as both EmpNo and Key, even when
            ' the employee has no pay items.
            Do While Not m_rs.EOF
                Dim Item As New EmployeePayItems(m_rs.Fields("EmpNo").Value, m_rs.Fields("EmpNo").Value, m_rs.Fields("FirstName").Value & " " & m_rs.Fields("LastName").Value, True)
                m_Employee.Add(Item)
                ' The filter is replaced for each employee, which resets rsPay to that employee's
                ' matching rows before the inner loop walks them.
                rsPay.Filter = "EmpNo = '" & SQLStr(m_rs.Fields("EmpNo").Value) & "'"
                Do While Not rsPay.EOF
                    Item.Items.Add(New EmployeePayItem(rsPay.Fields("Value").Value, rsPay.Fields("Name").Value))
                    rsPay.MoveNext()
                Loop
                m_rs.MoveNext()
            Loop
            rsPay.Close()
        End If


        ' Runs after whichever branch was taken, so the employee recordset is closed in every case
        ' that returns normally.
        m_rs.Close()
    End Sub
    '==============================================================================
    Public ReadOnly Property Employee As List(Of EmployeePayItems)
        Get
            Return m_Employee
        End Get
    End Property

    '==============================================================================
    Public Sub Dispose()
        ' Each employee's item list is emptied before the outer list is cleared, so callers still
        ' holding an EmployeePayItems see it empty.
        For Each Item As EmployeePayItems In m_Employee
            Item.Items.Clear()
        Next
        m_Employee.Clear()
        ' Matches the branch that loaded m_PTTimeProps in InitializeRecords. For other package
        ' values it was never connected.
        If m_Prop.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
            m_PTTimeProps.Dispose()
        End If
    End Sub

End Class
'******************************************************************************
<Serializable()>
<XmlObjectTransfer.Request("AccountItemRequest")>
<XmlObjectTransfer.Response("AccountItemResponse")>
Public Class AccountItem
    Inherits ObjectBase

    ''' <summary>
    ''' Kept behind the Account property. Save writes it only when it inserts a new row.
    ''' </summary>
    Private m_szAccount As String = ""
    Private m_szParentID As String = ""

    Public AccountID As String = ""
    Public Description As String = ""
    Public Active As Boolean = True
    Public CategoryID As String = ""

    ''' <summary>
    ''' Returns True only when a [COA] row with this AccountID exists. On a database error it
    ''' returns False and puts the exception text in ErrorMessage.
    ''' </summary>
    <XmlObjectTransfer.SelectMethod()>
    Public Overloads Function Load(ByVal AccountID As String) As Boolean
        '================================================================================================
        Dim bResult As Boolean = False
        ' One recordset is used for the whole read. The Catch closes it only when its State shows
        ' it open.
        Dim rs As New Recordset
        Try
            With rs
                .Open("SELECT * FROM [COA] WHERE AccountID='" & SQLStr(AccountID) & "'", m_objProperties.ConnectionObject)
                If Not .EOF Then
                    ' AccountID is assigned before ParentID, so the ParentID setter can blank a
                    ' row whose ParentID equals its own AccountID.
                    Me.AccountID = .Fields("AccountID").Value
                    Me.Account = .Fields("Account").Value
                    Me.Description = .Fields("Desc").Value
                    ' A stored Inactive value of 0 maps to Active True, and any other value maps
                    ' to False. Save writes -1 or 0 back.
                    Me.Active = IIf(.Fields("Inactive").Value = 0, True, False)
                    Me.CategoryID = .Fields("ID").Value
                    Me.ParentID = .Fields("ParentID").Value
                    bResult = True
                End If
                .Close()
            End With
        Catch ex As Exception
            If rs.State Then
                rs.Close()
            End If
            bResult = False
            Me.ErrorMessage = ex.Message
        End Try
        Return bResult
    End Function
    '================================================================================================
    <XmlObjectTransfer.UpdateMethod()>
    Public Overloads Function Save(ByVal AccountID As String) As Boolean
        '================================================================================================
        If String.IsNullOrEmpty(AccountID) OrElse AccountID <> Me.AccountID Then
            ' Runs when the key argument is empty or differs from the loaded AccountID. It refuses
            ' the save if any [COA] row already has this Account. If the lookup throws, bNotFound
            ' stays False, so the exception text is replaced by the "already exists" message and
            ' the method returns False.
            Dim bNotFound As Boolean = False
            ' if the key is changed check if the account is already there
            Dim rs As New Recordset
            Try
                With rs
                    ' Uniqueness is checked on the Account column, not on AccountID, so a second
                    ' account with the same Account is rejected.
                    .Open("SELECT * FROM [COA] WHERE Account='" & SQLStr(Account) & "'", m_objProperties.ConnectionObject)
                    bNotFound = .EOF
                End With
            Catch ex As Exception
                If rs.State Then
                    If Not rs.EOF Then
                        If rs.EditMode Then
                            rs.CancelUpdate()
                        End If
                    End If
                    rs.Close()
                End If
                Me.ErrorMessage = ex.Message
            End Try
            If Not bNotFound Then
                ErrorMessage = "Account " & Account & " already exists"
                Return False
            End If
        End If
        ' When the key argument matches the loaded AccountID, the uniqueness check is skipped and
        ' the row is simply updated.
        Return Save()
    End Function
    '================================================================================================
    Public Overloads Function Save() As Boolean
        '================================================================================================
        'Added logic to set the Type field.
        '================================================================================================
        Dim bResult As Boolean = False
        ' rsChild is used only to test whether the parent account exists, which decides the Type
        ' field.
        Dim rs As New Recordset
        Dim rsChild As New Recordset
        Try
            With rs
                ' A static cursor with optimistic locking is opened so the row can be added or
                ' edited through this same recordset.
                .Open("SELECT * FROM [COA] WHERE AccountID='" & SQLStr(AccountID) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' With no row for this AccountID, a new row is added with a fresh GUID as its key.
                ' Account is written only here, so Save never changes the Account of an existing
                ' row.
                If .EOF Then
                    .AddNew()
                    .Fields("AccountID").Value = Guid.NewGuid.ToString()
                    .SetFieldValue("Account", Me.Account)
                Else
                    .Edit()
                End If
                .SetFieldValue("Desc", Me.Description)
                .SetFieldValue("ID", Me.CategoryID)
                .SetFieldValue("ParentID", Me.ParentID)
                ' Active False is stored as -1 and True as 0, the reverse of the mapping Load
                ' uses.
                .Fields("Inactive").Value = IIf(Me.Active = False, -1, 0)

                ' An empty ParentID, or one that matches no [COA] row, gives Type "S". A ParentID
                ' that names an existing account gives Type "T".
                rsChild.Open("SELECT AccountID FROM COA WHERE AccountID = '" & SQLStr(Me.ParentID) & "'", m_objProperties.ConnectionObject)
                If rsChild.EOF Then
                    .Fields("Type").Value = "S"
                Else
                    .Fields("Type").Value = "T"
                End If
                rsChild.Close()

                .Update()
                rs.Close()
            End With
            bResult = True
        Catch ex As Exception
            ' On failure, a pending add or edit is cancelled before the recordset is closed, so no
            ' half-written row is left in edit mode.
            If rs.State Then
                If Not rs.EOF Then
                    If rs.EditMode Then
                        rs.CancelUpdate()
                    End If
                End If
                rs.Close()
            End If
            Me.ErrorMessage = ex.Message
            bResult = False
        End Try
        Return bResult
    End Function
    '================================================================================================
    <XmlObjectTransfer.DeleteMethod()>
    Public Function Delete(ByVal AccountID As String) As Boolean
        '================================================================================================
        Dim db As DatabaseConnection = m_objProperties.ConnectionObject
        ' The Account text is looked up from the ID first, because the usage check and the [COA]
        ' delete both work by Account, not by AccountID.
        Dim NameValue As New JournalRelationalNameValue
        NameValue.SetConnection(db, "frmSetupLists.Delete")
        Dim strAccount As String = NameValue.AccountFromID(AccountID)
        NameValue.Dispose()
        ' The delete is refused with a message when CheckForAccountUse reports the account in use.
        ' Nothing is deleted in that case.
        If CheckForAccountUse(db, m_objProperties, strAccount) Then
            ErrorMessage = "The selected account is currently in use.  You cannot delete this account."
            Return False
        End If

        ' The [COA] row is removed by Account and the FinLedger rows by AccountID, in two separate
        ' statements that are not inside one transaction here.
        db.Execute("DELETE FROM [COA] WHERE [Account] = '" & SQLStr(strAccount) & "'")
        db.Execute("DELETE FROM FinLedger WHERE [AccountID] = '" & SQLStr(AccountID) & "'")

        Return True
    End Function
    '================================================================================================
    Public Property Account() As String
        '================================================================================================
        Get
            Return m_szAccount
        End Get
        Set(ByVal value As String)
            m_szAccount = value
        End Set
    End Property
    '================================================================================================
    Public Property ParentID() As String
        '================================================================================================
        Get
            Return m_szParentID
        End Get
        Set(ByVal value As String)
            ' Parent ID is changed from the account key when loaded in the object.  Wrong!!!
            If value = AccountID Then
                ' A parent equal to the account's own key is stored as empty, so an account can
                ' never be saved as its own parent. That empty ParentID then makes Save set Type
                ' "S".
                value = ""
            End If
            m_szParentID = value
        End Set
    End Property
    '================================================================================================
    Public ReadOnly Property AccountDescr() As String
        '================================================================================================
        Get
            ' Joins the two with one space. For example, Account "1000" and Description "Cash"
            ' give "1000 Cash".
            Return Account & " " & Description
        End Get
    End Property
    '================================================================================================
End Class

'#############################################################################################
Public Class Activation

    ''' <summary>
    ''' Serialized as XML by Serialize and stored encrypted in the registry. Its Version is compared
    ''' with the running version on each start.
    ''' </summary>
    Public Class ActivationDetails
        Public Property Version As String
        Public Property ActivationDate As DateTime
    End Class

    ''' <summary>
    ''' Use this value to retrieve the Result from the Activate Method.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Property ResultMessage As String

    ''' <summary>
    ''' This method will ask the server about the version.  It will return a Result value of
    ''' "Success" or the message to give to the user and return False.  To get the Result
    ''' Message access <see cref="ResultMessage"/> after calling Activate.
    ''' </summary>
    ''' <param name="Lic">The License object to validate.</param>
    ''' <param name="Version">The version number being used, i.e. ESC.16.2</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Activate(ByVal Lic As LansaZo, ByVal Version As String) As Boolean

        ' Starts True, so a license that does not have TurnedOnVersion set, or a registry match
        ' for the current version, returns True without any server call.
        Dim Result As Boolean = True
        ' Never set to True in this method, so each failure branch that tests it sets
        ' ResultMessage and returns False.
        Dim OutOfGrace = False

        ResultMessage = ""

        If Lic.TurnedOnVersion Then
            Dim aInfo As ActivationDetails = Nothing


            Try

                ' Look for activation information in the registry.  Activation Key is stored there
                Dim hk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ESC", True)

                'If activation key in the registry is there and is the same as what a user put in, then
                '     if the current date is NOT past the activation 7-day grace period, then we are OK to 
                '        start the program.
                '        otherwise we need to update the Activation detail with current information so the
                '        user does see the dialog box and start the program.

                If hk IsNot Nothing Then
                    ' "Toolbar Config" holds the encrypted details, and "Activate" holds that same
                    ' encrypted text encrypted a second time. Both values default to "" when
                    ' missing.
                    Dim TCKey As String = hk.GetValue("Toolbar Config", "")
                    Dim Active As String = hk.GetValue("Activate", "")
                    If TCKey.Length > 0 Then


                        Dim enc As New EncryptStringEx
                        ' The details are trusted only when decrypting "Activate" gives back
                        ' exactly the "Toolbar Config" value. A mismatch leaves aInfo Nothing,
                        ' which forces a server check.
                        If TCKey = enc.Decrypt(Active) Then
                            Try
                                ' Any failure to decrypt or deserialize is treated as no stored
                                ' activation rather than as an error.
                                Dim s As String = enc.Decrypt(TCKey)
                                aInfo = Deserialize(s)
                            Catch ex As Exception
                                aInfo = Nothing
                            End Try
                        End If
                    End If
                End If


                ' A stored version equal to the running version keeps aInfo, so the server call
                ' below is skipped. Any other version clears it, so the server is asked again.
                If aInfo Is Nothing = False Then
                    'we found the activation info in the registry
                    'if the dates are correct and version is correct then 
                    '    Result = True
                    'otherwise we will need to re-activate this version.
                    If aInfo.Version = Version Then
                        'Activation is for the same version

                    Else
                        'Activaton is not for current version
                        'Activate again and make sure you update the VERSION & DATE fields
                        '    so  that issue is taken care of.
                        aInfo = Nothing
                        'Grace period in this case is different than activation grace period.
                        'a user has logged in before for this version and did NOT activate in a grace period and he SHOULD be asked
                        'to put his correct activation code.  Therefore NOT resetting OutOfGrace to false.
                    End If
                End If


                'if aInfo Is Nothing then we did not have activation info in the registry or it is expired and we need to check
                If aInfo Is Nothing Then
                    ' The outer Try catches failures while creating the service or applying proxy
                    ' settings. The inner Try catches failures of the CheckVersion call itself.
                    Try
                        ' The service proxy gets the program's proxy settings before the call, so
                        ' the request goes through whatever proxy is configured.
                        Dim ws As New MainWebService.MainWebService120100()
                        SolveTia.Services.ProxySettings.InitProxySettings(CType(ws, System.Web.Services.Protocols.SoapHttpClientProtocol))
                        Try
                            ' The service returns the text "Success" or a message meant for the
                            ' user. That message becomes ResultMessage unchanged.
                            Dim version_result As String = ws.CheckVersion("YOUR_SERVICE_KEY",
                                                                             Version, Lic.Customer)

                            If version_result <> "Success" Then
                                ResultMessage = version_result
                                Result = False
                            Else
                                Try
                                    ' Only a successful check records details. The date stored is
                                    ' today's date without a time part.
                                    aInfo = New ActivationDetails()
                                    aInfo.Version = Version
                                    aInfo.ActivationDate = Now.Date
                                    Dim det As String = Serialize(aInfo)
                                    Dim enc As New EncryptStringEx
                                    ' The same encryption produces both registry values, so the
                                    ' next start can confirm "Activate" by decrypting it back to
                                    ' the "Toolbar Config" text.
                                    Dim detE As String = enc.Encrypt(det)

                                    Try
                                        ' CreateSubKey opens the key if it exists or creates it.
                                        ' This replaces any handle opened earlier, so the writes
                                        ' go to a writable key.
                                        hk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ESC")
                                        hk.SetValue("Toolbar Config", detE)
                                        hk.SetValue("Activate", enc.Encrypt(detE))
                                    Catch ex As Exception
                                        ResultMessage = "Error writing to registry.  Details: " & ex.Message
                                        Result = False
                                    End Try

                                Catch ex As Exception
                                    ResultMessage = "Error processing activation.  Details: " & ex.Message
                                    Result = False
                                End Try

                            End If
                        Catch ex As Exception
                            ' Network or service errors fail activation here, because OutOfGrace
                            ' is False at this point.
                            If OutOfGrace = False Then
                                ResultMessage = "Could not access the server to activate.  Details: " & ex.Message
                                Result = False
                            End If
                        Finally

                        End Try

                    Catch ex As Exception
                        If OutOfGrace = False Then
                            ResultMessage = "Error applying proxy settings.  Details: " & ex.Message
                            Result = False
                        End If
                    End Try

                End If

                ' If the key never existed and no registry write happened, hk is Nothing and this
                ' line throws. The empty Catch below swallows the exception, so Result keeps
                ' whatever value it already had.
                hk.Close()

            Catch ex As Exception

            End Try

        End If

        ' True means the program may start. When False, ResultMessage holds the text to show the
        ' user.
        Return Result

    End Function

    ''' <summary>
    ''' Produces the XML text that Activate encrypts into the registry. ASCII decoding is used here,
    ''' while Deserialize reads the text back as UTF-8.
    ''' </summary>
    Private Shared Function Serialize(DetailsObject As ActivationDetails) As String

        ' serialization
        Dim memStream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Dim xs As New XmlSerializer(GetType(ActivationDetails))
        xs.Serialize(memStream, DetailsObject)
        ' The stream must be rewound after writing, because Serialize leaves the position at the
        ' end and the Read would return no bytes.
        memStream.Position = 0 ' rewind
        Dim b(memStream.Length - 1) As Byte
        memStream.Read(b, 0, memStream.Length)
        Dim sSerialized As String = System.Text.Encoding.ASCII.GetString(b)

        Return sSerialized

    End Function

    ''' <summary>
    ''' Reverses Serialize, turning decrypted registry text back into an ActivationDetails.
    ''' Malformed text throws, and Activate catches that and treats it as no stored activation.
    ''' </summary>
    Private Shared Function Deserialize(DetailsString As String) As ActivationDetails

        Dim bytes() As Byte
        ' The text is encoded back to bytes so XmlSerializer can read it from a stream. The new
        ' MemoryStream already starts at position 0.
        bytes = System.Text.Encoding.UTF8.GetBytes(DetailsString)
        Dim memStream As New System.IO.MemoryStream(bytes)
        Dim xs As New XmlSerializer(GetType(ActivationDetails))
        memStream.Position = 0 ' rewind
        Dim DetailsObject As ActivationDetails = xs.Deserialize(memStream)

        Return DetailsObject

    End Function

End Class
