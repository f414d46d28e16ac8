' Pushes customer, vendor and employee records from the local database to the accounting object
' given to SetAccountingObject, and checks the chart of accounts against that object.
' SetConnection and SetAccountingObject must both be called first, because every posting or
' validation method queries m_objConn and then calls m_PT. A Post method that fails returns False
' and leaves the reason in m_Err, which ErrorDescription returns. PostCustomer and
' PostCustomerByClass catch exceptions into m_Err, but PostVendorByClass and PostEmployeeByClass
' let them reach the caller. The customer and vendor paths share the same terms lookup and the
' same account-key defaulting pattern.
Imports SolveTia

''' <summary>
''' AutoDual makes COM clients see the public members through a generated dual interface, so
''' changing or reordering public members changes that interface for them.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PTDBInt
    Private m_objConn As DatabaseConnection = Nothing
    Private m_PT As PeachtreeInt
    ''' <summary>
    ''' Only failure paths assign this, so a successful call leaves the text from an earlier failure
    ''' in place.
    ''' </summary>
    Private m_Err As String = ""
    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property
    ''' <summary>
    ''' The Object argument is converted implicitly to the field's type when it is stored. A Nothing
    ''' argument is still stored, after the warning box is shown.
    ''' </summary>
    Public Sub SetAccountingObject(ByRef AcctObj As Object)
        m_PT = AcctObj
        If (m_PT Is Nothing) Then
            ShowMessageBox("Attempting to use a non-initialized Peachtree object in PTDBInt", MsgBoxStyle.Critical, "Error")
        End If
    End Sub
    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_objConn = Conn
    End Sub

    ''' <summary>
    ''' The customer row's fax number: the first of Phone1 to Phone4 whose label holds "FAX", as
    ''' CustomerRecord.GetFaxPhone picks it; "" when none does.
    ''' </summary>
    Private Function GetFaxPhone(ByVal tblCust As SolveTia.Recordset) As String
        ' Appending "" turns a Null label into empty text before UCase. The match is a
        ' case-insensitive substring, so a label such as "Home Fax" counts, and a lower phone
        ' number wins over a higher one.
        For i As Integer = 1 To 4
            If InStr(UCase(tblCust.Fields("lblPhone" & i).Value & ""), "FAX") > 0 Then Return tblCust.Fields("Phone" & i).Value & ""
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Posts the customer at the current position of an open Recordset. It may rewrite AcctKey in
    ''' that row, looks up terms and tax code through m_objConn, then calls CustomerPost with the
    ''' billing and location addresses from the same row. It returns False with m_Err set if posting
    ''' fails or any step throws.
    ''' </summary>
    Public Function PostCustomer(ByRef tblCust As SolveTia.Recordset) As Boolean
        Dim Key As String
        Dim TermType As Boolean
        Dim Netdue As Short
        Dim PaidWithin As Short
        Dim Discount As Double
        Dim tblTerms As New Recordset
        Dim tblTaxCode As New Recordset

        Try
            With tblCust
                'Default the Acct Key if it's empty
                If (Len(.Fields("AcctKey").Value) = 0) Then
                    ' Example: LastName "Montgomery", FirstName "Alexander" and CustNo 42 give
                    ' "Montgomery, Alexander" (21 characters). That is cut to "Montgomery, " and
                    ' ends up as "Montgomery,  42". Edit/Update saves it into the row so later
                    ' postings reuse it.
                    Key = .Fields("LastName").Value & ", " & .Fields("FirstName").Value
                    If (Len(Key) > 12) Then Key = Left(Key, 12)
                    Key = Key & " " & .Fields("CustNo").Value
                    .Edit()
                    .Fields("AcctKey").Value = Key
                    .Update()
                ElseIf (Len(.Fields("AcctKey").Value) > 20) Then
                    .Edit()
                    ' A key longer than 20 characters is shortened to its first 20 and saved back
                    ' into the row before posting.
                    .Fields("AcctKey").Value = Left(.Fields("AcctKey").Value, 20)
                    .Update()
                End If

                'Get the terms information
                TermType = False
                Netdue = 0
                PaidWithin = 0
                Discount = 0
                ' CustomerPost receives the inverse of the CustomerInactive column as its active
                ' flag.
                Dim bCustomerActive As Boolean = Not (.Fields("CustomerInactive").Value)
                ' With no Terms value or no matching Terms row, CustomerPost receives zero
                ' net-due, zero discount days, zero discount and TermType False.
                If (Len(.Fields("Terms").Value) <> 0) Then
                    tblTerms.Open("SELECT [Term], [Type], NetDue, NetDueDay, PaidWithin, DiscDay, Discount FROM [Terms] WHERE [Term] = '" & SQLStr(.Fields("Terms").Value) & "'", m_objConn)
                    With tblTerms
                        If Not .EOF Then
                            'Don't use day terms in Peachtree from ESC as it
                            'posts transactions with the customer "on hold"
                            If .Fields("Type").Value = 0 Then
                                ' A type 0 term reads NetDue and PaidWithin. Any other type reads
                                ' NetDueDay and DiscDay and sets TermType True. Example: a type 1
                                ' row with NetDueDay 15, DiscDay 10 and Discount 2 posts True, 15,
                                ' 10, 2. The values go into Short variables, so a value too large
                                ' for Short throws and is caught into m_Err.
                                TermType = False
                                Netdue = .Fields("NetDue").Value
                                PaidWithin = .Fields("PaidWithin").Value
                                Discount = .Fields("Discount").Value
                            Else
                                TermType = True
                                Netdue = .Fields("NetDueDay").Value
                                PaidWithin = .Fields("DiscDay").Value
                                Discount = .Fields("Discount").Value
                            End If
                        End If
                    End With
                    tblTerms.Close()
                End If

                'Get the tax code
                Dim sTaxCode As String = .Fields("TaxCode").Value
                With tblTaxCode
                    ' Tax code rules: a code missing from TaxCodes is blanked, with a warning only
                    ' if a code was given. A row whose Sales is 0 is blanked silently. Otherwise
                    ' the code is kept only if m_PT.SalesTaxCodeList accepts it. The result fills
                    ' both the billing and the location tax slots.
                    .Open("SELECT [Code], [Sales] FROM TaxCodes WHERE [Code] = '" & SQLStr(sTaxCode) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If (.EOF) Then
                        If (Len(sTaxCode) > 0) Then
                            ShowMessageBox("Tax code '" & sTaxCode & "' could not be found in ESC.  Customer will be posted without a tax code", MsgBoxStyle.Critical, "Error")
                            sTaxCode = ""
                        End If
                    Else
                        If (.Fields("Sales").Value <> 0) Then
                            If Not m_PT.SalesTaxCodeList(sTaxCode) Then
                                ShowMessageBox("Sales Tax Code '" & sTaxCode & "' could not be found in Peachtree.  Customer will be posted without a tax code." & m_PT.ErrDescription, MsgBoxStyle.Critical, "Error")
                                sTaxCode = ""
                            End If
                        Else
                            sTaxCode = ""
                        End If
                    End If
                    .Close()
                End With

                'Post the customer
                If Not m_PT.CustomerPost(.Fields("AcctKey").Value, .Fields("FirstName").Value, .Fields("LastName").Value, "", .Fields("Add1").Value, .Fields("Add2").Value, _
                        .Fields("City").Value, .Fields("State").Value, .Fields("Zip").Value, "", sTaxCode, .Fields("LocAdd1").Value, .Fields("LocAdd2").Value, _
                        .Fields("LocCity").Value, .Fields("LocState").Value, .Fields("LocZip").Value, "", sTaxCode, .Fields("Phone1").Value, .Fields("Phone2").Value, _
                        GetFaxPhone(tblCust), .Fields("Email").Value, .Fields("Contact").Value, False, False, _
                        TermType, Netdue, _
                        PaidWithin, Discount, True, 10000, bCustomerActive) Then
                    ' On failure the cursor is set to the default rather than restored. The
                    ' message pairs CustNo with m_PT.ErrDescription. The fax comes from
                    ' GetFaxPhone, and email and contact come straight from the row.
                    Cursor.Current = Cursors.Default
                    m_Err = "Error Posting Customer " & .Fields("CustNo").Value & ": " & vbCrLf & m_PT.ErrDescription
                    Return (False)
                End If
            End With
            Return (True)
        Catch ex As Exception
            m_Err = ex.Message
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Checks each COA account, in account order, with m_PT.ValidateAccount and shows all rejects
    ''' in one message. Example: if 1100 and 4000 are rejected, the list reads "1100, 4000" and the
    ''' result is False. No m_Err is set here.
    ''' </summary>
    Public Function ValidateAccounts() As Boolean
        Dim tblAccounts As New Recordset
        Dim sList As String
        Dim crsr As Cursor
        crsr = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        ' Assigning to the function name sets the return value. It stays True unless at least one
        ' account is rejected.
        ValidateAccounts = True
        sList = ""
        With tblAccounts
            .Open("SELECT [Account] FROM COA ORDER BY [Account]", m_objConn)
            Do While Not .EOF
                If Not m_PT.ValidateAccount(.Fields("Account").Value) Then
                    If Len(sList) <> 0 Then sList = sList & ", "
                    sList = sList & .Fields("Account").Value
                End If
                .MoveNext()
            Loop
            .Close()
        End With

        If Len(sList) > 0 Then
            ValidateAccounts = False
            ShowMessageBox("The following accounts entered in ESC do not match to accounts in Peachtree: " & vbCrLf & vbCrLf & _
                sList & vbCrLf & vbCrLf & "These accounts must match before you can perform any accounting operations with Peachtree.", MsgBoxStyle.Critical, "Error")
        End If
        ' Puts back whatever cursor was showing before the wait cursor was set.
        Cursor.Current = crsr
    End Function

    ''' <summary>
    ''' Follows the same steps as PostCustomer but reads a CustomerRecord. A defaulted or shortened
    ''' AcctKey changes only the object and is not written to the database here. The tax code,
    ''' location address and contact come from .Location, read just after
    ''' .Locations.FindLocation("00001") is called. An exception, including one from reading the
    ''' first contact, is caught into m_Err.
    ''' </summary>
    Public Function PostCustomerByClass(ByRef objCust As CustomerRecord) As Boolean
        Dim Key As String
        Dim TermType As Boolean
        Dim Netdue As Short
        Dim PaidWithin As Short
        Dim Discount As Double
        Dim tblTerms As New Recordset
        Dim tblTaxCode As New Recordset

        Try
            With objCust
                'Default the Acct Key if it's empty
                If (Len(.AcctKey) = 0) Then
                    Key = .LastName & ", " & .FirstName
                    If (Len(Key) > 12) Then Key = Left(Key, 12)
                    Key = Key & " " & .Customer
                    .AcctKey = Key
                ElseIf (Len(.AcctKey) > 20) Then
                    ' Substring(0, 20) is reached only when the key is longer than 20, so it
                    ' cannot run past the end of the string.
                    .AcctKey = .AcctKey.Substring(0, 20)
                End If

                'Get the terms information
                TermType = False
                Netdue = 0
                PaidWithin = 0
                Discount = 0
                ' CustomerPost receives the inverse of .Inactive as its active flag.
                Dim bCustomerActive As Boolean = Not (.Inactive)
                If (Len(.Terms) <> 0) Then
                    tblTerms.Open("SELECT [Term], [Type], NetDue, NetDueDay, PaidWithin, DiscDay, Discount FROM [Terms] WHERE [Term] = '" & SQLStr(.Terms) & "'", m_objConn)
                    With tblTerms
                        If Not .EOF Then
                            'Don't use day terms in Peachtree from ESC as it
                            'posts transactions with the customer "on hold"
                            If .Fields("Type").Value = 0 Then
                                TermType = False
                                Netdue = .Fields("NetDue").Value
                                PaidWithin = .Fields("PaidWithin").Value
                                Discount = .Fields("Discount").Value
                            Else
                                TermType = True
                                Netdue = .Fields("NetDueDay").Value
                                PaidWithin = .Fields("DiscDay").Value
                                Discount = .Fields("Discount").Value
                            End If
                        End If
                    End With
                    tblTerms.Close()
                End If

                'Get tax information for the first location
                .Locations.FindLocation("00001")
                ' The tax code checks below match PostCustomer; only the source of the code
                ' differs.
                Dim sTaxCode As String = .Location.TaxCode
                With tblTaxCode
                    .Open("SELECT [Code], [Sales] FROM TaxCodes WHERE [Code] = '" & SQLStr(sTaxCode) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If (.EOF) Then
                        If (Len(sTaxCode) > 0) Then
                            ShowMessageBox("Tax code '" & sTaxCode & "' could not be found in ESC.  Customer will be posted without a tax code", MsgBoxStyle.Critical, "Error")
                            sTaxCode = ""
                        End If
                    Else
                        If (.Fields("Sales").Value <> 0) Then
                            If Not m_PT.SalesTaxCodeList(sTaxCode) Then
                                ShowMessageBox("Sales Tax Code '" & sTaxCode & "' could not be found in Peachtree.  Customer will be posted without a tax code." & m_PT.ErrDescription, MsgBoxStyle.Critical, "Error")
                                sTaxCode = ""
                            End If
                        Else
                            sTaxCode = ""
                        End If
                    End If
                    .Close()
                End With

                'Post the customer
                If Not m_PT.CustomerPost(.AcctKey, .FirstName, .LastName, "", .Add1, .Add2, _
                        .City, .State, .Zip, "", sTaxCode, .Location.Add1, .Location.Add2, _
                        .Location.City, .Location.State, .Location.Zip, "", sTaxCode, .Phone1, .Phone2, _
                        .GetFaxPhone, .Location.Contacts(0).Email, .Location.Contacts(0).Name, False, False, _
                        TermType, Netdue, _
                        PaidWithin, Discount, True, 10000, bCustomerActive) Then
                    Cursor.Current = Cursors.Default
                    ' The message uses .Customer where PostCustomer uses CustNo.
                    m_Err = "Error Posting Customer " & .Customer & ": " & vbCrLf & m_PT.ErrDescription
                    Return (False)
                End If
            End With
            Return (True)
        Catch ex As Exception
            m_Err = ex.Message
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Posts a vendor without a tax code lookup and without a Try block, so errors from the lookups
    ''' or from VendorPost reach the caller. A failed VendorPost returns False with m_Err set.
    ''' </summary>
    Public Function PostVendorByClass(ByRef objVen As VendorRecord) As Boolean
        Dim Key As String
        Dim TermType As Boolean
        Dim Netdue As Short
        Dim PaidWithin As Short
        Dim Discount As Double
        Dim tblTerms As New Recordset

        With objVen
            'Default the Acct Key if it's empty
            If (Len(.AcctKey) = 0) Then
                ' Example: Company "Acme Supply Co" and FirstName "Jo" give "Acme Supply Co Jo"
                ' (17 characters). That is cut to 15 characters and ends up as "Acme Supply Co
                ' V7" for Vendor "V7".
                Key = .Company
                If (Len(.FirstName) > 0) Then
                    Key = Key & " " & .FirstName
                End If
                If (Len(Key) > 15) Then Key = Left(Key, 15)
                Key = Key & " " & .Vendor
                .AcctKey = Key
            ElseIf (Len(.AcctKey) > 20) Then
                .AcctKey = Mid(.AcctKey, 1, 20)
            End If

            'Get the terms information
            TermType = False
            Netdue = 0
            PaidWithin = 0
            Discount = 0
            If (Len(.Terms) <> 0) Then
                ' This is the same type 0 versus day-based terms mapping as the customer methods,
                ' with zeros when no term matches.
                tblTerms.Open("SELECT [Term], [Type], NetDue, NetDueDay, PaidWithin, DiscDay, Discount FROM [Terms] WHERE [Term] = '" & SQLStr(.Terms) & "'", m_objConn)
                With tblTerms
                    If Not .EOF Then
                        If .Fields("Type").Value = 0 Then
                            TermType = False
                            Netdue = .Fields("NetDue").Value
                            PaidWithin = .Fields("PaidWithin").Value
                            Discount = .Fields("Discount").Value
                        Else
                            TermType = True
                            Netdue = .Fields("NetDueDay").Value
                            PaidWithin = .Fields("DiscDay").Value
                            Discount = .Fields("Discount").Value
                        End If
                    End If
                End With
                tblTerms.Close()
            End If

            'Check to see if this vendor is set up to be printed on 1099s
            Dim bPrint1099 As Boolean = .Print1099

            'Find the default expense account ID
            Dim account As String = .DefaultAccountID
            Dim sPTAcctID As String = ""
            ' An empty or Nothing default account ID sends "" to VendorPost. Otherwise the ID is
            ' translated through JournalRelationalNameValue.AccountFromID, which uses the same
            ' connection.
            If Not String.IsNullOrEmpty(account) Then
                Dim jrnvRetrieve As New JournalRelationalNameValue
                jrnvRetrieve.SetConnection(m_objConn, "PTDBInt.PostVendor")
                'Get the account that belongs to this account ID
                sPTAcctID = jrnvRetrieve.AccountFromID(account)
                jrnvRetrieve.Dispose()
            End If
            'Get default contact name, if available
            Dim sContact As String = ""
            ' The contact is the first contact of the default location when one exists, else "".
            If Not (.DefaultLocationObject Is Nothing) Then
                sContact = .DefaultLocationObject.Contacts(0).Name
            Else
                sContact = ""
            End If
            'Post the vendor
            If Not m_PT.VendorPost(.AcctKey, .FirstName, .Company, sContact, .Add1, .Add2, _
                    .City, .State, .Zip, "", .Phone1, .Phone2, .Fax, False, False, _
                    TermType, Netdue, PaidWithin, Discount, 10000, .Email, .AccountNumber, .Active, sPTAcctID, bPrint1099) Then
                Cursor.Current = Cursors.Default
                m_Err = "Error Posting Vendor " & .Vendor & ": " & vbCrLf & m_PT.ErrDescription
                Return (False)
            End If
        End With
        Return (True)
    End Function
    ''' <summary>
    ''' Posts an employee. A missing AcctKey becomes the first 15 characters of Name plus " " and
    ''' EmpNo. Example: Name "Christopher Robinson" and EmpNo 7 give "Christopher Rob 7". An
    ''' existing key is sent as is, with no 20-character cut. Errors from EmployeePost's arguments
    ''' or the call itself are not caught.
    ''' </summary>
    Public Function PostEmployeeByClass(ByRef objEmp As EmployeeRecord) As Boolean
        Dim Key As String = ""
        Dim Contact As String = ""
        Dim Sex As String
        Dim BirthDate As String = ""
        Dim cEmp As EmployeeRecord = objEmp

        With cEmp
            'Default the Acct Key if it's empty
            Key = .AcctKey
            If (Len(Key) = 0) Then
                Key = Mid(.Name, 1, 15) & " " & .EmpNo
            End If

            Contact = .FirstName & " " & .LastName
            If (.Sex = EmployeeRecord.SexEnum.Male) Then
                Sex = "Male"
            Else
                Sex = "Female"
            End If
            If (.BirthDate = System.DateTime.MinValue) Then
                BirthDate = ""
            Else
                BirthDate = .BirthDate.ToShortDateString
            End If
            Dim EmployDate As String = ""
            ' DateTime.MinValue means no date and is sent as "". Real dates use ToShortDateString,
            ' so their format follows the current culture.
            If (Not (.EmployDate = System.DateTime.MinValue)) Then
                EmployDate = CStr(.EmployDate.ToShortDateString)
            End If
            Dim TermDate As String = ""
            If (Not (.TerminationDate = System.DateTime.MinValue)) Then
                TermDate = CStr(.TerminationDate.ToShortDateString)
            End If
            Dim bInactive As Boolean = False
            ' EmployeePost takes an inactive flag, so Active is inverted here.
            If (Not (.Active)) Then
                bInactive = True
            End If

            'Post the Employee
            If Not m_PT.EmployeePost(Key, .FirstName, .LastName, Mid(.MiddleName, 1, 1), .Add1, .Add2, _
                    .City, .State, .Zip, .Country, .SSN, .Phone, .Email, EmployDate, TermDate, True, bInactive) Then
                ' Unlike the other Post methods, m_Err gets only the accounting object's
                ' ErrDescription, with no employee number added.
                m_Err = m_PT.ErrDescription
                Return False
            End If
            ' The key is stored on the record only after a successful post, so a failed post
            ' leaves AcctKey as it was.
            .AcctKey = Key
        End With
        Return (True)
    End Function

End Class
