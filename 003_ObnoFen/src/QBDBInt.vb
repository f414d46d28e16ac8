' Pushes local accounting records into QuickBooks through an interface object and reads tables
' through a database connection, both supplied by the caller before use. AccountVerify checks a
' chart-of-accounts row and writes back a corrected list ID and description. SyncDepartments
' creates a QuickBooks class for each missing department description. The three Post methods build
' a list key and name fields from a customer, vendor or employee record, resolve or create payment
' terms where the record has them, post the record, and copy the resulting list ID and key back
' into it. Failures set ErrorDescription and return False.
Imports SolveTia
Imports System.Runtime.InteropServices
Imports SolveTia.ESCBase
Imports SolveTia.Recordset
Imports ADODB

''' <summary>
''' AutoDual exposes the public members to COM clients as a dual interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> Public Class QBDBInt


    ''' <summary>
    ''' Set only where a method fails and never cleared, so it is meaningful only right after a
    ''' False result; AccountVerify returns False without setting it.
    ''' </summary>
    Private m_ErrDesc As String = ""
    Private m_Conn As DatabaseConnection
    Private m_QB As QBInterface

    ''' <summary>
    ''' Works on the current row of rsCOA. A stored list ID is checked first; if it is empty or
    ''' rejected, ValidateAccount is called again with an empty key. The comparison with the row
    ''' afterwards relies on ValidateAccount being able to fill in szkey and szDesc. False means no
    ''' key was found, and the row is then left unchanged.
    ''' </summary>
    Public Function AccountVerify(ByRef rsCOA As SolveTia.Recordset) As Boolean

        Dim bReturn As Boolean = True
        Dim szkey As String
        Dim szDesc As String

        With rsCOA
            szkey = .Fields("AcctListID").Value
            szDesc = .Fields("Desc").Value

            If Len(szkey) > 0 Then
                If Not m_QB.ValidateAccount(szkey, szDesc, "") Then szkey = ""
            End If

            If Len(szkey) = 0 Then
                If Not m_QB.ValidateAccount(szkey, szDesc, "") Then szkey = ""
            End If

            If Len(szkey) = 0 Then
                bReturn = False
            Else

                bReturn = True

                ' The row is written only when the key or description differs, and the description
                ' is cut to 40 characters, so a 45-character description is stored as its first
                ' 40.
                If szkey <> .Fields("AcctListID").Value Or szDesc <> .Fields("Desc").Value Then
                    .Edit()
                    .Fields("AcctListID").Value = szkey
                    .Fields("Desc").Value = Mid(szDesc, 1, 40)
                    .Update()
                End If

            End If

        End With

        Return bReturn

    End Function

    ''' <summary>
    ''' A Nothing object triggers a message box but is still stored; of the later methods, only
    ''' SyncDepartments checks for it.
    ''' </summary>
    Public Sub SetAccountingObject(ByRef AcctObj As Object)
        m_QB = AcctObj
        If m_QB Is Nothing Then ShowMessageBox("Attempting to use a non-initialized QuickBooks object in QBDBInt", MsgBoxStyle.Critical, "Error")
    End Sub
    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_ErrDesc
        End Get
    End Property

    ''' <summary>
    ''' Walks SlDept in Dept order, looks up each description as a QuickBooks class by name and
    ''' creates the class when it is missing. The first creation failure closes the recordset and
    ''' returns False; classes created for earlier rows remain. Any exception, including one from
    ''' the query, becomes ErrorDescription.
    ''' </summary>
    Public Function SyncDepartments() As Boolean

        Dim rs As New SolveTia.Recordset
        Dim szRet As String

        If m_Conn Is Nothing Then
            m_ErrDesc = "Error synchronizing departments: The connection object is not set."
            Return False
        End If

        If m_QB Is Nothing Then
            m_ErrDesc = "Error synchronizing departments: The QuickBooks integration object is not set."
            Return False
        End If

        Try

            With rs

                .Open("SELECT Dept, [Desc] FROM SlDept ORDER BY Dept", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Do While Not .EOF

                    szRet = .Fields("Desc").Value

                    If Not m_QB.ValidateClass("", szRet) Then
                        If Not m_QB.ClassPost(szRet, True, "", "") Then
                            m_ErrDesc = "Error synchronizing departments: Could not create class " & szRet & vbCrLf & vbCrLf & m_QB.ErrorDescription
                            .Close()
                            Return False
                        End If
                    End If

                    .MoveNext()

                Loop
                .Close()

            End With

        Catch ex As Exception
            m_ErrDesc = "Error synchronizing departments: The following error occurred: " & ex.Message
            Return False
        End Try

        Return True

    End Function

    Public Function PostCustomerByClass(ByVal objCustomer As CustomerRecord) As Boolean

        Dim rs As New SolveTia.Recordset
        Dim szID As String
        Dim szKey As String
        Dim szCompany As String
        Dim szFirstName As String
        Dim szLastName As String
        Dim szDisplayName As String
        Dim szTerms As String
        Dim szTermsKey As String
        Dim bt As Boolean
        Dim bLocActive As Boolean

        If Not objCustomer Is Nothing Then

            With objCustomer

                szID = .QuickBooksListID
                szKey = .AcctKey
                ' Without a stored key, one is built from the last name, a comma and the first
                ' name, cut to 32 characters, then a space and the customer number. Smith, Ann and
                ' customer 1001 give "Smith, Ann 1001". The number is added after the cut, so it
                ' is never truncated.
                If Len(szKey) = 0 Then
                    szKey = .LastName
                    If Len(.FirstName) > 0 Then szKey = szKey & ", " & .FirstName
                    If Len(szKey) > 32 Then szKey = Mid(szKey, 1, 32)
                    szKey = szKey & " " & .Customer
                End If

                ' A customer with no first name is treated as a company: LastName becomes the
                ' company and display name, and the person-name fields are sent empty.
                If Len(.FirstName) = 0 Then

                    szCompany = .LastName
                    szFirstName = ""
                    szLastName = ""
                    szDisplayName = szCompany

                Else

                    szCompany = ""
                    szFirstName = .FirstName
                    szLastName = .LastName
                    szDisplayName = szFirstName & " " & szLastName

                End If

                bLocActive = Not .Inactive

                szTerms = .Terms
                szTermsKey = ""

                ' Terms are looked up in the Terms table, and Type 0 sets bt True before
                ' ValidateTerms. A missing Terms row or a failed TermsPost sends the customer
                ' without terms. Error -99 from ValidateTerms or TermsPost aborts the post with
                ' its description.
                If Len(szTerms) > 0 Then
                    With rs
                        .Open("SELECT * FROM Terms WHERE Term = '" & modADOLib.SQLStr(szTerms) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                        If Not .EOF Then
                            If .Fields("Type").Value = 0 Then
                                bt = True
                            Else
                                bt = False
                            End If
                            If Not m_QB.ValidateTerms(bt, szTermsKey, szTerms) Then  'create terms
                                If m_QB.ErrorCode = -99 Then
                                    .Close()
                                    m_ErrDesc = m_QB.ErrorDescription
                                    Return False
                                End If
                                If Not m_QB.TermsPost(szTermsKey, bt, szTerms, True, .Fields("NetDue").Value, .Fields("PaidWithin").Value, .Fields("Discount").Value, .Fields("NetDueDay").Value, .Fields("NxtMoDay").Value, .Fields("DiscDay").Value) Then 'create terms
                                    szTerms = ""
                                    szTermsKey = ""
                                    If m_QB.ErrorCode = -99 Then
                                        .Close()
                                        m_ErrDesc = m_QB.ErrorDescription
                                        Return False
                                    End If
                                End If
                            End If
                        Else
                            szTerms = ""
                            szTermsKey = ""
                        End If
                        .Close()
                    End With
                End If

                ' Location 00001 is looked up before the .Location address, notes and first
                ' contact are read for the post.
                .Locations.FindLocation("00001")

                If Not m_QB.CustomerPost(szID, szKey, bLocActive, "", "", szCompany, _
                                         "", szFirstName, "", szLastName, "", szDisplayName, _
                                         .Add1, .Add2, .City, .State, .Zip, "", szDisplayName, _
                                         .Location.Add1, .Location.Add2, .Location.City, .Location.State, .Location.Zip, "", _
                                         "", .Phone1, "", "", "", .GetFaxPhone, .Location.Contacts(0).Email, .Location.Contacts(0).Name, "", "", szTermsKey, "", "", "", "", "", "", .Location.Notes) Then
                    ' Error 1000 leads to one identical retry. If the retry succeeds, the user is
                    ' told the address could not be updated; if it fails, the method returns
                    ' False. Error 3170 is ignored and processing continues as after a success;
                    ' any other error returns False.
                    If m_QB.ErrorCode = 1000 Then  'name exists
                        If Not m_QB.CustomerPost(szID, szKey, bLocActive, "", "", szCompany, _
                                                 "", szFirstName, "", szLastName, "", szDisplayName, _
                                                 .Add1, .Add2, .City, .State, .Zip, "", szDisplayName, _
                                                 .Location.Add1, .Location.Add2, .Location.City, .Location.State, .Location.Zip, "", _
                                                 "", .Phone1, "", "", "", .GetFaxPhone, .Location.Contacts(0).Email, .Location.Contacts(0).Name, "", "", szTermsKey, "", "", "", "", "", "", .Location.Notes) Then
                            m_ErrDesc = m_QB.ErrorDescription
                            Return False
                        Else
                            ShowMessageBox("The address for customer '" & szKey & "' could not be updated in QuickBooks.  This customer may have been used in a QuickBooks Online banking transaction." & vbCrLf & vbCrLf & _
                                           "In order to prevent this message in the future, set exclusive online use for the computer accessing QuickBooks." & vbCrLf & vbCrLf & _
                                           "To do this in QuickBooks: From the Banking menu, choose Set Up Online Financial Services. Then choose Acquire Exclusive Use.", MsgBoxStyle.Information, "OK")
                        End If
                    ElseIf m_QB.ErrorCode = 3170 Then  '(old sdk version) state too long - do nothing
                    Else
                        m_ErrDesc = m_QB.ErrorDescription
                        Return False
                    End If
                End If

                ' szID was passed to CustomerPost, so this compares the record with the list ID
                ' that call left and with the key, which may have been built above. Both are
                ' written only when either one changed.
                If .QuickBooksListID <> szID Or .AcctKey <> szKey Then
                    .QuickBooksListID = szID
                    .AcctKey = szKey
                End If

            End With

        Else

            ' A missing customer only produces this message, and execution then still reaches the
            ' final return.
            ShowMessageBox("Customer could not be posted to QuickBooks - record not found.", MsgBoxStyle.Critical, "Error")

        End If


        Return True

    End Function
  
    ''' <summary>
    ''' Follows PostCustomerByClass, with these differences. A terms failure is shown to the user
    ''' and the vendor is posted without terms instead of aborting. A missing Terms row passes
    ''' silently. Only error 3170 from VendorPost is ignored. ListID and AcctKey are written back on
    ''' every path that returns True.
    ''' </summary>
    Public Function PostVendorByClass(ByRef objVen As VendorRecord) As Boolean

        Dim szCo As String = ""
        Dim szFn As String = ""
        Dim szLn As String = ""
        Dim szKe As String = ""
        Dim szID As String = ""
        Dim rs As New SolveTia.Recordset
        Dim szTerms As String = ""
        Dim szTermsKey As String = ""
        Dim bt As Boolean
        Dim szDisplayName As String = ""

        If objVen.Terms.Length > 0 Then

            szTerms = objVen.Terms
            szTermsKey = ""

            With rs
                .Open("SELECT * FROM Terms WHERE Term = '" & modADOLib.SQLStr(szTerms) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not .EOF Then
                    If .Fields("Type").Value = 0 Then
                        bt = True
                    Else
                        bt = False
                    End If
                    If Not m_QB.ValidateTerms(bt, szTermsKey, szTerms) Then 'create terms
                        If Not m_QB.TermsPost(szTermsKey, bt, szTerms, True, .Fields("NetDue").Value, .Fields("PaidWithin").Value, .Fields("Discount").Value, .Fields("NetDueDay").Value, .Fields("NxtMoDay").Value, .Fields("DiscDay").Value) Then 'create terms
                            ShowMessageBox("Error posting terms: " & m_QB.ErrorDescription & vbCrLf & vbCrLf & _
                                           "Terms will not be included in the QuickBooks vendor", MsgBoxStyle.Critical, "Error")
                            szTermsKey = ""
                        End If
                    End If
                End If
                .Close()
            End With
        End If

        With objVen
            szKe = .AcctKey
            szID = .ListID

            ' The key is built like the customer key but from Company: company Acme with no first
            ' name and vendor V7 give "Acme V7".
            If szKe.Length = 0 Then
                szKe = .Company
                If .FirstName.Length > 0 Then szKe = szKe & ", " & .FirstName
                If szKe.Length > 32 Then szKe = szKe.Substring(0, 32)
                szKe = szKe & " " & .Vendor
            End If

            ' With a first name, Company is sent as the last name and the company field is empty;
            ' without one, Company is both the company and the display name.
            If .FirstName.Length = 0 Then
                szCo = .Company
                szFn = ""
                szLn = ""
                szDisplayName = szCo
            Else
                szCo = ""
                szFn = .FirstName
                szLn = .Company
                szDisplayName = szFn & " " & szLn
            End If

            If Not m_QB.VendorPost(szID, szKe, szCo, .Active, "", szFn, "", _
                                   szLn, "", szDisplayName, .Add1, .Add2, .City, _
                                   .State, .Zip, "", .Phone1, "", "", .Phone2, _
                                   .Fax, .Email, "", "", szDisplayName, "", .AccountNumber, "", szTermsKey, _
                                   0, "", .Print1099, 0, "") Then
                If m_QB.ErrorCode = 3170 Then  '(old sdk version) name exists - do nothing
                Else
                    m_ErrDesc = m_QB.ErrorDescription
                    Return False
                End If
            End If

            .ListID = szID
            .AcctKey = szKe

        End With

        Return True

    End Function
    
    ''' <summary>
    ''' Fails before anything is sent unless both first and last names are present; any Sex value
    ''' other than Male is sent as Female.
    ''' </summary>
    Public Function PostEmployeeByClass(ByRef objEmp As EmployeeRecord) As Boolean

        Dim szFN As String = ""
        Dim szDisplayName As String = ""
        Dim szID As String = ""
        Dim szGender As String
        Dim szBirthDate As String = ""
        Dim szDateStarted As String
        Dim szDateReleased As String = ""

        With objEmp
            If .FirstName.Length = 0 Or .LastName.Length = 0 Then
                m_ErrDesc = "A last name and first name are required for an employee to be posted into QuickBooks for employee " & .EmpNo
                Return False
            Else

                szID = .ListID
                szDisplayName = .FirstName & " " & .LastName
                If .Sex = EmployeeRecord.SexEnum.Male Then
                    szGender = "Male"
                Else
                    szGender = "Female"
                End If
                ' #12:00:00 AM# is the default Date value and stands for an unset date. Such dates
                ' are sent as empty strings; other dates are sent as short date strings in the
                ' current culture's format.
                If .BirthDate = #12:00:00 AM# Then
                    szBirthDate = ""
                Else
                    szBirthDate = .BirthDate.ToShortDateString
                End If
                szDateStarted = ""
                If .EmployDate <> #12:00:00 AM# Then
                    szDateStarted = .EmployDate.ToShortDateString
                End If

                szDateReleased = ""
                If .TerminationDate <> #12:00:00 AM# Then
                    szDateReleased = .TerminationDate.ToShortDateString
                End If

                If Not m_QB.EmployeePost(szID, .Active, "", .FirstName, .MiddleName, .LastName, .Suffix, .Add1, .Add2, .City, .State, .Zip, .Country, szDisplayName, .Phone, .Cell, .Pager, .AltPhone, .Fax, .SSN, .Email, szGender, szDateStarted, szDateReleased, szBirthDate, .Notes) Then
                    ' Error 3170 is ignored, and ListID is still updated from szID as EmployeePost
                    ' left it.
                    If m_QB.ErrorCode = 3170 Then  '(old sdk version) state too long - do nothing
                    Else
                        m_ErrDesc = m_QB.ErrorDescription
                        Return False
                    End If
                End If

                .ListID = szID

            End If
        End With

        Return True

    End Function


End Class
