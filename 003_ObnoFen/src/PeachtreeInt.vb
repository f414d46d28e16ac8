' Wraps a connector object (objPT) to an accounting server's list import and export interface. It
' offers one method per record kind to post customers, vendors, items, jobs, employees, accounts,
' time tickets and cash receipts, and list and validate methods that export data back.
' Single-record posts buffer a string array, open an importer, register fields in the array's
' order and call Import. Bills, invoices and journal entries instead follow TransactionStart, one
' AddLine call per line, then the matching Post method. Exports fill the shared aResult array
' until the next export replaces it, and Init must succeed before any other call.
Option Strict Off
Option Explicit On

Imports SolveTia.ESCBase

Public Class PeachtreeInt

    Private objApp As Object

    ''' <summary>
    ''' Created by Init and released by Deinit. WithEvents wires its Disconnected event to
    ''' objPT_Disconnected, so setting it to Nothing also detaches that handler. Every list, post
    ''' and period method dereferences it. Until Init has run, or after the server dropped the
    ''' connection, those methods fail, and most of them fail into their PTErr handler.
    ''' </summary>
    Private WithEvents objPT As clsPeachtreeObject
    ''' <summary>
    ''' Error number and text that ErrNumber and ErrDescription expose. Most public methods reset
    ''' both on entry, so they describe only the last call. TimeTicketPost also reads varErrDesc to
    ''' decide whether to retry.
    ''' </summary>
    Private varErrNo As Integer
    Private varErrDesc As String
    ''' <summary>
    ''' True only after Init connected and ValidateAccountSetup passed. Deinit, including the one
    ''' triggered by a server disconnect, sets it back to False.
    ''' </summary>
    Private varOpened As Boolean
    ''' <summary>
    ''' Rows of the most recent export, filled by objPT.ResultsLoad. Index 0 holds the tab-delimited
    ''' header whose column names ResultValueByName searches, and data rows start at index 1. Every
    ''' list or validate call overwrites it, so read one result set completely before making another
    ''' export call.
    ''' </summary>
    Private aResult() As String
    ''' <summary>
    ''' Cache of chart-of-accounts IDs for ValidateAccount, stored from index 1 upward. An upper
    ''' bound of 0 means empty and forces a fresh export on the next lookup. Init, a successful
    ''' AccountPost and a failed lookup all reset it to a single element.
    ''' </summary>
    Private szCOA As String()
    Private lCurrentPeriod As Integer
    Dim m_objProperties As ESCProperties = Nothing
    Dim m_objConn As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' Supplies FinRound, which rounds bill and journal line amounts and the aging totals; its
    ''' second argument is the number of decimal places kept.
    ''' </summary>
    Dim m_objRound As New Round

    ''' <summary>
    ''' Server version, read by Init only after the setup check passes. It stays 0 before that and
    ''' after a failed Init. PeriodCorrection changes behaviour from 15 on and CustomerBalanceEnum
    ''' from 18 on, so both take their older branch until Init succeeds.
    ''' </summary>
    Dim m_Version As Integer = 0

    ''' <summary>
    ''' Port handed to SetServerConnect in Init. The constructor may replace this default with the
    ''' value from PTPort.ini.
    ''' </summary>
    Private m_Port As Integer = 6052

    Sub New()
        ' Starts with a one-element result array so that ResultCount returns 0 and UBound works
        ' before any export has run.
        aResult = New String(0) {}
        Try
            Dim strLine As String
            ' When PTPort.ini exists in the application data folder, its first line sets the port;
            ' Dir returns an empty string for a missing file, which keeps the default. Int drops
            ' any fraction, so "6060.7" gives 6060. Text that is not numeric throws, and the Catch
            ' restores 6052. The value is range-checked only later, when Init converts it with
            ' CShort.
            If Len(Dir(modUtilsBase.ApplicationDataPath() & "\PTPort.ini", FileAttribute.Normal)) > 0 Then
                Dim m_objReader As BinaryStreamReader = New BinaryStreamReader(modUtilsBase.ApplicationDataPath() & "\PTPort.ini")
                strLine = m_objReader.Readline()
                m_objReader.Close()
                m_Port = Int(strLine)
            Else
                m_Port = 6052
            End If
        Catch ex As Exception
            m_Port = 6052
        End Try
    End Sub

    Public Sub test()

    End Sub

    ''' <summary>
    ''' Chooses the numeric field id registered for the customer balance column in CustomerPost and
    ''' CustomerBalance. Servers reporting a version below 18 get 128, and later ones get 131, which
    ''' equals PeachwIEObjCustomerListField_CustomerBalance. Because m_Version is 0 until Init
    ''' succeeds, a call before that always returns 128.
    ''' </summary>
    Private Function CustomerBalanceEnum() As Integer
        If Me.m_Version < 18 Then
            Return 128
        Else
            Return 131
        End If

    End Function

    ''' <summary>
    ''' Posts one customer through the single-record import path. It fills a 32-value record,
    ''' buffers and commits it, opens a customer-list importer, registers 32 fields in the same
    ''' order and runs Import. Returns True on success and False otherwise, with the reason left in
    ''' ErrNumber and ErrDescription. A failed importer creation also shows a critical message box.
    ''' For a Boolean, Return Nothing and an assignment of Nothing both give False.
    ''' </summary>
    Public Function CustomerPost(ByVal ListID As String, ByVal FirstName As String, ByVal LastName As String, _
                ByVal Suffix As String, _
                ByVal BAddr1 As String, ByVal BAddr2 As String, ByVal BCity As String, _
                ByVal BState As String, ByVal BZip As String, ByVal BCountry As String, _
                ByVal BTaxCode As String, ByVal SAddr1 As String, ByVal SAddr2 As String, _
                ByVal SCity As String, ByVal SState As String, ByVal SZip As String, _
                ByVal SCountry As String, ByVal STaxCode As String, ByVal Phone1 As String, _
                ByVal Phone2 As String, ByVal Fax As String, ByVal Email As String, ByVal Contact As String, _
                ByVal CODTerms As Boolean, ByVal PrePayTerms As Boolean, _
                ByVal DayIsActual As Boolean, ByVal DueDays As Short, ByVal DiscountDays As Short, _
                ByVal DiscountPercent As Double, ByVal ChargeInt As Boolean, _
                ByVal CreditLimit As Double, ByVal IsActive As Boolean) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        ' From here on any runtime error, including a null objPT after a disconnect, jumps to
        ' PTErr. PTErr records the error with a customer-post prefix and returns False.
        On Error GoTo PTErr

        ' Indexes 0 to 31 give 32 values. Each position matches the field registered at the same
        ' position further down, so adding a field means inserting it at the same place in both
        ' lists.
        Dim Record(31) As String
        Dim imCustomerID As PeachwIEObj


        With objPT

            ' False is passed to every call on this single-record path (begin, add, commit, create
            ' importer, import). The bill, invoice and journal path passes True throughout, so
            ' keep the flag consistent within one path.
            .BeginImportList(False)

            'First add to the IE buffer.
            Record(0) = ListID
            ' The bill-to name joins Suffix, FirstName and LastName with spaces, in that order.
            ' The inner and outer LTrim drop the leading spaces left by empty parts, so an empty
            ' suffix and first name leave just the last name. Trailing spaces from an empty last
            ' name are kept.
            Record(1) = LTrim(Suffix & " " & LTrim(FirstName & " " & LastName))

            ' The matching field records inactivity, so IsActive is negated before BoolConv turns
            ' it into "TRUE" or "FALSE".
            Record(2) = BoolConv(Not IsActive)
            Record(3) = Contact

            Record(4) = BAddr1
            Record(5) = BAddr2
            Record(6) = BCity
            Record(7) = BState
            Record(8) = BZip
            Record(9) = BCountry
            Record(10) = BTaxCode

            ' Reuses exactly the bill-to expression, so the ship-to name always equals the bill-to
            ' name.
            Record(11) = LTrim(Suffix & " " & LTrim(FirstName & " " & LastName)) 'Ship to name

            Record(12) = SAddr1
            Record(13) = SAddr2
            Record(14) = SCity
            Record(15) = SState
            Record(16) = SZip
            Record(17) = SCountry
            Record(18) = STaxCode

            Record(19) = Phone1
            Record(20) = Phone2
            Record(21) = Fax
            Record(22) = Email

            ' This constant "FALSE" sits at position 23, the same position as the standard-terms
            ' field, which is registered first under Terms. The COD, prepay and actual-day flags
            ' follow it.
            Record(23) = BoolConv(False) 'PO is required

            Record(24) = BoolConv(CODTerms)
            Record(25) = BoolConv(PrePayTerms)
            Record(26) = BoolConv(DayIsActual)
            ' Under Option Strict Off, the Short and Double values become text through implicit
            ' conversion, using current-culture formatting. For example, a DiscountPercent of 2.5
            ' becomes "2.5" where the decimal separator is a point.
            Record(27) = DueDays
            Record(28) = DiscountDays
            Record(29) = DiscountPercent
            Record(30) = BoolConv(ChargeInt)
            ' The last value is a constant "0". It occupies the 32nd position, the same as the
            ' field whose id comes from CustomerBalanceEnum, which is registered last.
            Record(31) = "0"  'Salesperson

            ' The whole array is added as one record, and the buffer is committed before
            ' CreateImporter runs. In every import path of this class the importer is created only
            ' after the data is committed.
            .AddToImportList(Record, False)
            .CommitImportList(False)

            'Now, do the actual import.
            With objPT
                ' If no importer can be created, the user sees a critical message box and the
                ' function returns False, with the connector's error number and text copied into
                ' the error fields.
                If Not .CreateImporter(PeachwIEObj.peachwIEObjCustomerList, False) Then
                    ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in CustomerPost")
                    CustomerPost = Nothing
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerId) 'Cust ID
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerName)  'Bill-to name
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerInactive)  'Inactive
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerContact)  ' Contact

                'Billing address info
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToAddressLine1) 'Bill-to 1
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToAddressLine2) 'Bill-to 2
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToCity) 'Bill-to city
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToState) 'Bill-to state
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToZip) 'Bill-to zip
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToCountry) 'Bill-to country
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToTaxCode) 'Bill-to tax code

                'Shipping address info
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1Name) 'Ship-to name
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1AddressLine1) 'Ship-to 1
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1AddressLine2) 'Ship-to 2
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1City) 'Ship-to city
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1State) 'Ship-to state
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1Zip) 'Ship-to zip
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1Country) 'Ship-to country
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1TaxCode) 'Ship-to tax code

                'Phone and fax numbers
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerPhone1) 'Phone 1
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerPhone2) 'Phone 2
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerFax) 'Fax
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerEmail) 'Email

                'Terms
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerUseStandardTerms)
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerCODTerms) 'cod
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerPrePayTerms) 'prepay
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerDayIsActual) 'day is actual
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerDueDays) 'Due days
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerDiscountDays) 'Discount days
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerDiscountPercent) 'Discount percent
                .AddToImportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerChargeInt) 'Charge interest
                ' Passes the version-dependent id from CustomerBalanceEnum instead of an enum
                ' member, so which field gets this position depends on the server version that
                ' Init read.
                .AddToImportFieldList(CustomerBalanceEnum()) 'begin balance
                ' On an Import failure, the connector's error is copied and False is returned;
                ' nothing is retried here.
                If Not .Import(False) Then
                    varErrNo = (objPT.ErrNumber)
                    varErrDesc = (objPT.ErrDescription)
                    CustomerPost = False
                    Exit Function
                End If

            End With 'objPT -- because you cannot define it as imCustomerID

        End With 'objPT

        CustomerPost = True
        Exit Function

' Shared exit for runtime errors raised after On Error was armed. The function value becomes
' Nothing, which is False, and Err.Clear resets the Err object so the error does not leak into
' later checks.
PTErr:
        varErrNo = Err.Number
        varErrDesc = "Customer post: " & Err.Description
        CustomerPost = Nothing
        Err.Clear()
    End Function

    ''' <summary>
    ''' Turns decimal hours into an hours:minutes string for the time ticket duration field. Whole
    ''' hours come from Int. The fraction times 60 is stored in an Integer, which rounds to the
    ''' nearest minute, and Format pads the minutes to two digits. 2.5 hours gives 2 and 30, so
    ''' "2:30"; 1.25 gives "1:15"; 0.05 gives 0 and 3, so "0:03".
    ''' </summary>
    Private Function ConvertToTimeEntryType(ByVal dblHours As Double) As String
        '*******************************************************
        '*  Inputs:     dblHours        The Double type value to convert
        '*  Outputs:    String          The Time Entry style
        '*******************************************************
        Dim szReturn As System.Text.StringBuilder
        Dim lngHours As Integer
        Dim lngMinutes As Integer

        szReturn = New System.Text.StringBuilder("")

        lngHours = Int(dblHours)
        lngMinutes = ((dblHours - lngHours) * 60)

        szReturn.Append(lngHours.ToString)
        szReturn.Append(":")
        szReturn.Append(Format(lngMinutes, "00"))

        Return szReturn.ToString

    End Function

    ''' <summary>
    ''' Posts a time ticket and advances the ticket number that the caller passes ByRef. It calls
    ''' TimeTicketPostLow and retries with the number raised by one for as long as the error text
    ''' contains "Ticket Number". On success it adds one more, so the caller's variable ends one
    ''' past the number used. For example, starting at 100 where 100 is rejected and 101 is
    ''' accepted, the caller gets back 102.
    ''' </summary>
    Public Function TimeTicketPost(ByRef TicketNumber As Integer, ByVal szEmployeeId As String, ByVal szCustomerID As String, _
            ByVal szJobID As String, ByVal dtStartDate As Date, ByVal dtEndDate As Date, _
            ByVal dblDuration As Double, ByVal szPayLevelID As String, ByVal szMemo As String, _
            ByVal szMemoSalesInvoice As String, ByVal szItemId As String, ByVal TicketDate As Date) As Boolean

        Dim bReturn As Boolean
        bReturn = False

        Do

            bReturn = TimeTicketPostLow(TicketNumber, szEmployeeId, szCustomerID, _
            szJobID, dtStartDate, dtEndDate, _
            dblDuration, szPayLevelID, szMemo, _
            szMemoSalesInvoice, szItemId, TicketDate)

            If bReturn Then
                TicketNumber = TicketNumber + 1
                Exit Do
            ElseIf Not bReturn And varErrDesc.Contains("Ticket Number") Then
                TicketNumber = TicketNumber + 1
            ElseIf Not bReturn And varErrDesc.Contains("Pay Level") Then
                ' Replaces the connector's text with a message naming the pay level that was
                ' passed in. ErrNumber keeps the connector's number.
                varErrDesc = "The pay type '" & szPayLevelID & "' does not exist in Peachtree"
                Exit Do
            Else
                ' Any other failure ends the loop with the error fields exactly as
                ' TimeTicketPostLow left them.
                Exit Do
            End If

        Loop

        Return bReturn

    End Function

    ''' <summary>
    ''' Builds and imports one 23-value time ticket record through the single-record path. It judges
    ''' success by varErrDesc still being empty after Import, and that same text is what
    ''' TimeTicketPost inspects to decide on a retry. It uses Try/Catch rather than On Error: an
    ''' exception sets a time-ticket-post description and returns Nothing, which is False.
    ''' </summary>
    Private Function TimeTicketPostLow(ByVal TicketNumber As Integer, ByVal szEmployeeId As String, ByVal szCustomerID As String, _
            ByVal szJobID As String, ByVal dtStartDate As Date, ByVal dtEndDate As Date, _
            ByVal dblDuration As Double, ByVal szPayLevelID As String, ByVal szMemo As String, _
            ByVal szMemoSalesInvoice As String, ByVal szItemId As String, ByVal TicketDate As Date) As Boolean

        Dim Record(22) As String
        Dim imTimeTicket As PeachwIEObj
        Dim ErrStr As String

        varErrNo = 0
        varErrDesc = ""

        ' Sets the default result so that the early exits below return False.
        TimeTicketPostLow = False

        If Not ValidateCurrentCompany() Then Exit Function

        Try
            With objPT

                .BeginImportList(False)

                ErrStr = ""

                'First add to the IE buffer.
                Record(0) = "0" 'TimeTicketEntryNumber
                Record(1) = szEmployeeId 'VendorOrEmployeeID
                ' The ticket number becomes plain text, and the date uses ToShortDateString, which
                ' follows the current culture's short date pattern.
                Record(2) = TicketNumber.ToString 'TimeTicketNumber
                Record(3) = TicketDate.ToShortDateString 'TimeTicketDate
                Record(4) = "FALSE" 'UsedInSalesInvoice
                Record(5) = "" 'InvoiceNumberUsed
                Record(6) = szItemId 'ItemID

                ' Picks the link type for position 7 and the ID for position 8. A job wins when
                ' one is given, otherwise a customer, otherwise neither, with a blank ID. With job
                ' "J1" and customer "C1" both given, the record gets "2" and "J1", and the
                ' customer ID is not sent.
                If szJobID <> "" Then
                    Record(7) = "2"             'Entry is linked to a job. Don't care if also linked to a customer
                    Record(8) = szJobID         'Add the jobID 
                ElseIf Len(szCustomerID) > 0 Then
                    Record(7) = "1"             'Entry is not linked to a job, but is linked to a customer
                    Record(8) = szCustomerID    'Add the customer ID 
                Else
                    Record(7) = "3"             'Entry is linked to neither a job nor a customer
                    Record(8) = ""              'Add the customer ID (blank)
                End If

                Record(9) = szPayLevelID 'PayLevelID
                Record(10) = "FALSE" 'UsedInPayroll
                ' Position 11 is fixed to "1" and the start, end and break positions are blank, so
                ' only the computed duration carries the time.
                Record(11) = "1" 'TimedOrManualEntry
                Record(12) = "" 'StartTime
                Record(13) = "" 'EndTime
                Record(14) = "" 'Break
                ' The duration is sent in the hours:minutes form from ConvertToTimeEntryType.
                ' Position 20 carries the same dblDuration as a plain number, so 1.5 hours appears
                ' as "1:30" here and "1.5" there.
                Record(15) = ConvertToTimeEntryType(dblDuration) 'Duration
                Record(16) = szMemo 'Memo
                ' Position 17 is "1" when either a customer ID or a job ID is present, and "0"
                ' only when both are empty.
                If Len(szCustomerID) > 0 Or Len(szJobID) > 0 Then
                    Record(17) = "1" 'BillingStatus
                Else
                    Record(17) = "0" 'BillingStatus
                End If
                Record(18) = "0"
                Record(19) = "2" 'BillType
                Record(20) = dblDuration 'UnitDuration
                Record(21) = "0" 'BillAmount 
                Record(22) = szMemoSalesInvoice 'MemoSalesInvoice

                .AddToImportList(Record, False)
                .CommitImportList(False)

                'Now, do the actual import.
                With objPT
                    ' A failed importer creation shows a critical message box and sets varErrDesc.
                    ' TimeTicketPost then stops, unless the text happens to mention a ticket
                    ' number or pay level.
                    If .CreateImporter(PeachwIEObj.peachwIEObjTimeTicketRegister, False) = False Then
                        ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in TimeTicketPost")
                        varErrNo = (.ErrNumber)
                        varErrDesc = (.ErrDescription)
                        Exit Function
                    End If

                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_EmployeeOrVendor) 'Emp/Ven Record Nbr
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_RecordedById)  'Timesheet ID
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_TicketNumber)  'Ticket #
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_TicketDate)  'Ticket Date
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_UsedInSalesInvoice) 'Used in Invoice
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_InvoiceNumUsed) 'Invoice #
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_ItemId) 'Item Id

                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_CustJobAdm)       'Cust/Job/Appointment/Admin
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_CompletedForId)   'AcctRec Acct

                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_PayLevel) 'Pay level
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_UsedInPayroll) 'Used in Payroll
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_ManualTimedOp) 'Timed or Manual
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_StartTime) 'Start time
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_EndTime) 'End time
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_Break) 'Break
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_Duration) 'Duration
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_Memo)     'Memo
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_BillType)     'Billing Status value
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_BillRate)     'UnitRate
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_BillingStatus)     'Bill Type value
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_UnitDuration)     'Unit Duration
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_BillAmount)     'Bill Amount/UnitPrice
                    .AddToImportFieldList(PeachwIEObjTimeTicketRegisterField.peachwIEObjTimeTicketRegisterField_MemoSalesInvoice)     'Memo Sales Invoice


                    ' An Import failure only records the error here; the check below reads
                    ' varErrDesc to produce the result.
                    If .Import(False) = False Then
                        varErrNo = (.ErrNumber)
                        varErrDesc = (.ErrDescription)
                    End If

                End With 'objPT -- because you cannot define it as imTimeTicket

            End With 'objPT

            ' varErrDesc was cleared on entry, so it is still empty at this point only when Import
            ' succeeded.
            If (varErrDesc.Length = 0) Then
                Return True 'It posted fine
            Else
                Return False
            End If

        Catch ex As Exception
            varErrDesc = "Time Ticket Post: " & ex.Message
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Posts one item through the single-record path. Both the record layout and the registered
    ''' fields shift depending on which optional account IDs are given, and the two must stay in
    ''' step. The class position is fixed at "0", the three prices are formatted with two decimals,
    ''' and Cost fills the position paired with the LaborCost field. Returns True on success, or
    ''' False with the error fields set.
    ''' </summary>
    Public Function ItemPost(ByVal ItemID As String, ByVal ItemDescription As String, ByVal UnitPrice1 As Double, ByVal UnitPrice2 As Double, ByVal UnitPrice3 As Double, ByVal UnitOfMeasure As String, ByVal SalesAccountID As String, ByVal InventoryAccountID As String, ByVal InvChgAccountID As String, ByVal SalesTaxType As Short, ByVal Cost As Double) As Boolean

        varErrNo = 0
        varErrDesc = ""

        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim Record() As String
        Dim imItemID As PeachwIEObj
        'Added to allow for support of the new 2012 imports (items list)

        'First add to the IE buffer.
        With objPT

            .BeginImportList(False)

            'Addeded to include the type of item being added.  We always post as non-stock items.

            'Changed to false because of negative discount for non-stock items.  Item is not stock but an inventory asset when inventory id is passed in.
            'Changed to 0-nonstock since we're always doing service items
            'Service items "door close" our invoices in Peach

            If (Len(SalesAccountID) <> 0) Then
                ' A sales account adds one element, making the array 0 to 13 instead of 0 to 12.
                ReDim Record(13)
            Else
                ReDim Record(12)
            End If

            Record(0) = ItemID
            Record(1) = ItemDescription
            Record(2) = "0" 'Non-stock item 
            Record(3) = ItemDescription 'Sales Description
            Record(4) = ItemDescription 'Purchase Description
            ' Prices keep at least one integer digit and exactly two decimals: 12.5 becomes
            ' "12.50", 0 becomes "0.00", and larger values still print all their integer digits,
            ' so 12345678.9 becomes "12345678.90".
            Record(5) = Format(UnitPrice1, "######0.00")
            Record(6) = Format(UnitPrice2, "######0.00")
            Record(7) = Format(UnitPrice3, "######0.00")
            Record(8) = UnitOfMeasure 'Base Unit

            ' With an inventory account, positions 9 and 10 hold the inventory and change
            ' accounts, cost and tax type move to 11 and 12, and the sales account goes to 13.
            ' Without one, cost and tax type sit at 9 and 10 and the sales account at 11. For
            ' example, no inventory account and sales account "4000" gives cost at 9, tax type at
            ' 10 and "4000" at 11.
            If Len(InventoryAccountID) > 0 Then
                Record(9) = InventoryAccountID
                Record(10) = InvChgAccountID
                Record(11) = Cost 'Unit Selling(setting all cost areas to selling cost.  We can't modify unit cost)
                ' SalesTaxType is widened to Integer and stored as its decimal text, so 1 becomes
                ' "1".
                Record(12) = (CInt(SalesTaxType))
                If (Len(SalesAccountID) <> 0) Then
                    Record(13) = SalesAccountID
                End If
            Else
                Record(9) = Cost 'Unit Selling(setting all cost areas to selling cost.  We can't modify unit cost)
                Record(10) = (CInt(SalesTaxType))
                If Len(SalesAccountID) <> 0 Then
                    Record(11) = SalesAccountID
                End If
            End If

            .AddToImportList(Record, False)
            .CommitImportList(False)

            'Now, do the actual import.
            With objPT
                If Not .CreateImporter(PeachwIEObj.peachwIEObjInventoryItemsList, False) Then

                    ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in ItemPost")
                    ItemPost = Nothing
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                'Updated to work with 2012
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_ItemId) 'ItemID
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_ItemDescription)  'Item Name/Description
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_Class)  'Class
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_SalesDesc)  'Sales Description
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_PurchaseDesc)  'Purchase Description
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_UnitPrice1) 'UnitPrice 1
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_UnitPrice2) 'UnitPrice 2
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_UnitPrice3) 'UnitPrice 3                
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_UnitOfMeasure)  'Unit of Measure
                ' Registers the two account fields only when an inventory account was given,
                ' mirroring the position shift above. With the example of no inventory account and
                ' a sales account, 12 fields are registered: the nine base fields, LaborCost,
                ' SalesTaxType and SalesAccountId.
                If Len(InventoryAccountID) <> 0 Then
                    .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_InventoryAccountId) 'Inventory Account
                    .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_InvChgAccountId) 'Purchase Discount Account, could be anything, but use default account
                End If
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_LaborCost)  'Unit Selling
                .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_SalesTaxType) 'Sales tax type
                ' Registered last and only when a sales account was given, matching the last
                ' filled position of the record.
                If Len(SalesAccountID) <> 0 Then
                    .AddToImportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_SalesAccountId)
                End If
                If Not .Import(False) Then
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    ItemPost = False
                    Exit Function
                End If

            End With 'objPT -- because you cannot define it as imItemID
        End With 'objPT

        Return True

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Item post: " & Err.Description
        ItemPost = Nothing
        Err.Clear()
    End Function

    ''' <summary>
    ''' Exports the employee list into aResult with 19 columns, from ID and name through first name,
    ''' last name and middle initial. Returns True when at least one row comes back. Export errors
    ''' set the error fields and return False.
    ''' </summary>
    Public Function EmployeeList(ByVal EmployeeName As String) As Boolean

        Dim imTimesheet As PeachwIEObj
        Dim bReturn As Boolean = False

        varErrNo = 0
        varErrDesc = ""

        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr


        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjEmployeeList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, _
                        MsgBoxStyle.Critical, "Error in EmployeeList")
                bReturn = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeID) 'ID
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeName) 'Name
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_Employee) 'EmployeeData
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_Inactive) 'Inactive
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressLine1) 'Emp Address Line 1
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressLine2) 'Emp Address Line 2
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressCity) 'City
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressState) 'State
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressZip) 'Zip Code
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeCountry) 'Country            
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeSSN) 'SSN
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_PayStatus) 'pay status

            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_Phone) 'Phone
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_Email) 'Email
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_HireDate) 'Employee start date (YYYYMMDD)
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_TermDate) 'Employee end date (YYYYMMDD).
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeFirstName) 'First Name
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeLastName) 'Last Name
            .AddToExportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeMiddleInitial) 'MI

            If Len(EmployeeName) > 0 Then
                ' Filter operation 0 is peachwIEFilterOperationRange, and the same value is given
                ' as both bounds, so the argument matches exactly one employee ID; it is not
                ' compared with names.
                .SetFilterValue(PeachwIEObjEmployeeListFilter.peachwIEObjEmployeeListFilter_EmployeeId, 0, EmployeeName, EmployeeName)
            End If

            ' Export reports failure through ErrNumber rather than a return value, so the check
            ' right after the call is what detects errors.
            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            ' ResultsLoad replaces aResult. The header stays at index 0, which ResultCount leaves
            ' out.
            .ResultsLoad(aResult)

            If Me.ResultCount() > 0 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Employee List: " & Err.Description
        Err.Clear()
    End Function

    ''' <summary>
    ''' Exports every item with 13 columns and no filter, so the rows cover all items the export
    ''' returns. Returns True when any row comes back. The rows stay readable through ResultValue
    ''' until the next export.
    ''' </summary>
    Public Function ItemList() As Boolean
        ' Checks the Item list to make sure the item needed exists

        varErrNo = 0
        varErrDesc = ""

        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim bReturn As Boolean = False

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjInventoryItemsList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in ItemList")
                bReturn = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            'Updated to accomodate changes for 2012.
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_ItemId) 'ItemID
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_ItemDescription) 'Item Name/Description
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_Class) 'Class
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_Inactive) 'Inactive
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_SalesDesc) 'Sales Description
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_UnitPrice1) 'UnitPrice 1
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_UnitPrice2) 'UnitPrice 2
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_UnitPrice3) 'UnitPrice 3
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_UnitOfMeasure) 'Unit of Measure
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_LaborCost) 'Labor cost
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_ReorderPoint) 'Reorder point
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_OrderQuantity) 'Order quantity
            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_PrimeVendor) 'Prime vendor

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount > 0 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Item list: " & Err.Description
        Err.Clear()
    End Function

    ''' <summary>
    ''' Exports the ID, description and type of every account, including accounts with no activity,
    ''' sorted by account ID. Returns True when any row comes back. Unlike ValidateAccount, it does
    ''' not fill the szCOA cache.
    ''' </summary>
    Public Function AccountList() As Boolean
        ' Checks the GL account list to make sure that the tax authorty specified in
        ' the properties window is valid

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim bReturn As Boolean = False

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjChartOfAccounts) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in AccountList")
                bReturn = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjChartOfAccountsField.peachwIEObjChartOfAccountsField_GeneralLedgerId) 'GL account number
            .AddToExportFieldList(PeachwIEObjChartOfAccountsField.peachwIEObjChartOfAccountsField_GeneralLedgerDescription) 'GL account description
            .AddToExportFieldList(PeachwIEObjChartOfAccountsField.peachwIEObjChartOfAccountsField_Type) 'GL account type            
            ' The zero-activity filter uses EqualTo with "Yes" and no second value, which widens
            ' the export to accounts that have no postings.
            .SetFilterValue(PeachwIEObjChartOfAccountsFilter.peachwIEObjChartOfAccountsFilter_IncludeAccountsWithZeroActivity, PeachwIEFilterOperation.peachwIEFilterOperationEqualTo, "Yes", Nothing)
            .SetSortField(PeachwIEObjChartOfAccountsSortBy.peachwIEObjChartOfAccountsSortBy_GeneralLedgerId)

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount > 0 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Account list: " & Err.Description
        bReturn = False
        Err.Clear()
    End Function

    ''' <summary>
    ''' Imports one account from three values (ID, description and type) through the single-record
    ''' path. After a successful import it resets the account cache, so that ValidateAccount exports
    ''' the list again and sees the new ID.
    ''' </summary>
    Public Function AccountPost(ByVal Account As String, ByVal Desc As String, ByVal AccountType As String) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim Record(2) As String
        Dim imMaster As PeachwIEObj

        'First add to the IE buffer.
        With objPT

            .BeginImportList(False)

            Record(0) = Account
            Record(1) = Desc
            Record(2) = AccountType

            .AddToImportList(Record, False)
            .CommitImportList(False)

            'Now, do the actual import.
            With objPT
                If Not .CreateImporter(PeachwIEObj.peachwIEObjChartOfAccounts, False) Then
                    ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in AccountPost")
                    AccountPost = False
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                .AddToImportFieldList(PeachwIEObjChartOfAccountsField.peachwIEObjChartOfAccountsField_GeneralLedgerId) 'Account ID
                .AddToImportFieldList(PeachwIEObjChartOfAccountsField.peachwIEObjChartOfAccountsField_GeneralLedgerDescription)  'Description
                .AddToImportFieldList(PeachwIEObjChartOfAccountsField.peachwIEObjChartOfAccountsField_Type)  'Type
                If Not .Import(False) Then
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    AccountPost = False
                    Exit Function
                End If

            End With 'objPT -- because you cannot define it as imMaster
        End With 'objPT

        'clear the cache of accounts
        AccountPost = True
        ' Without this reset, the first ValidateAccount call for the new ID would search the stale
        ' cache and fail. That miss would empty the cache, and only a second call would find the
        ' ID.
        ReDim szCOA(0)
        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Account post: " & Err.Description
        AccountPost = Nothing
        Err.Clear()
    End Function

    ''' <summary>
    ''' Imports one job with eight values, in the order of the eight fields registered below. Start
    ''' and end dates are passed through as the caller's strings without conversion, so their format
    ''' is the caller's responsibility. Returns True on success.
    ''' </summary>
    Public Function JobPost(ByVal jobid As String, ByVal JobDesc As String, _
            ByVal UsePhases As Boolean, ByVal Supervisor As String, _
            ByVal CustomerID As String, ByVal startDate As String, _
            ByVal EndDate As String, ByVal Inactive As Boolean) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim Record(7) As String
        Dim imJob As PeachwIEObj

        'First add to the IE buffer.
        With objPT

            .BeginImportList(False)

            Record(0) = jobid
            Record(1) = JobDesc
            ' BoolConv turns the flags into the literal strings "TRUE" and "FALSE".
            Record(2) = BoolConv(UsePhases)
            Record(3) = BoolConv(Inactive)
            Record(4) = Supervisor
            Record(5) = CustomerID
            Record(6) = startDate
            Record(7) = EndDate

            .AddToImportList(Record, False)
            .CommitImportList(False)

            'Now, do the actual import.
            With objPT
                If Not .CreateImporter(PeachwIEObj.peachwIEObjJobList, False) Then
                    ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in JobPost")
                    JobPost = False
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                .AddToImportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_JobId) 'Job ID
                .AddToImportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_JobDescription)  'Description
                .AddToImportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_UsePhases)  'Use Phases

                .AddToImportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_Inactive)  'Inactive
                .AddToImportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_Supervisor)
                .AddToImportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_CustomerId)
                .AddToImportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_StartDate)
                .AddToImportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_EndDate)
                If Not .Import(False) Then
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    JobPost = False
                    Exit Function
                End If

            End With 'objPT -- because you cannot define it as imJob
        End With 'objPT
        JobPost = True
        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Job post: " & Err.Description
        JobPost = Nothing
        Err.Clear()
    End Function

    ''' <summary>
    ''' Imports one vendor with 25 values whose order mirrors the 25 registered fields. The name
    ''' joins first and last name, IsActive is inverted for the inactive position, and the 1099 flag
    ''' becomes "2" or "0". Standard terms are sent as "FALSE", followed by the supplied COD,
    ''' prepay, actual-day, due-day, discount and credit values.
    ''' </summary>
    Public Function VendorPost(ByVal VendorID As String, ByVal FirstName As String, ByVal LastName As String, _
                ByVal Contact As String, ByVal Address1 As String, ByVal Address2 As String, _
                ByVal City As String, ByVal State As String, ByVal Zip As String, _
                ByVal Country As String, ByVal Phone1 As String, ByVal Phone2 As String, _
                ByVal Fax As String, ByVal CODTerms As Boolean, ByVal PrePayTerms As Boolean, _
                ByVal DayIsActual As Boolean, ByVal DueDays As Short, ByVal DiscountDays As Short, _
                ByVal DiscountPercent As Double, ByVal CreditLimit As Double, _
                ByVal Email As String, ByVal AccountID As String, ByVal IsActive As Boolean, _
                ByVal ExpenseAccount As String, ByVal Is1099 As Boolean) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr


        Dim Record(24) As String
        Dim imVendor As PeachwIEObj

        'First add to the IE buffer.
        With objPT

            .BeginImportList(False)

            Record(0) = VendorID
            ' LTrim removes the leading space when FirstName is empty, so a vendor with only a
            ' last name is stored without a leading blank.
            Record(1) = LTrim(FirstName & " " & LastName)

            Record(2) = BoolConv(Not IsActive)
            Record(3) = Contact
            Record(4) = Address1
            Record(5) = Address2
            Record(6) = City
            Record(7) = State
            Record(8) = Zip
            Record(9) = Country

            If Is1099 Then Record(10) = "2" Else Record(10) = "0" '0 is no, 1 is no definition anymore
            Record(11) = Phone1
            Record(12) = Phone2
            Record(13) = Fax
            ' Position 14 holds the expense account and position 15 the AccountID argument. They
            ' line up with the usual-purchase field and the our-account field, registered 15th and
            ' 16th.
            Record(14) = ExpenseAccount
            Record(15) = AccountID
            Record(16) = BoolConv(False)
            Record(17) = BoolConv(CODTerms)
            Record(18) = BoolConv(PrePayTerms)
            Record(19) = BoolConv(DayIsActual)
            Record(20) = DueDays
            Record(21) = DiscountDays
            ' Numeric terms are converted implicitly with current-culture formatting, so
            ' DiscountPercent 2 becomes "2" and CreditLimit 5000.5 becomes "5000.5".
            Record(22) = DiscountPercent
            Record(23) = CreditLimit
            Record(24) = Email
            .AddToImportList(Record, False)
            .CommitImportList(False)

            'Now, do the actual import.
            With objPT
                If Not .CreateImporter(PeachwIEObj.peachwIEObjVendorList, False) Then
                    ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in VendorPost")
                    VendorPost = False
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorId) 'Vendor ID
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorName)  'Vendor Name
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorInactive)  'Inactive
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorContact)  'Contact
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorAddressLine1) 'Address
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorAddressLine2) 'Address 2
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorCity) 'City
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorState) 'State
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorZip) 'Zip
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorCountry) 'Country
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_Vendor1099Type) '1099 Type 
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorPhone1) 'Phone 1
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorPhone2) 'Phone 2
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorFax) 'Fax
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorUsualPurch) 'Usual Purchase GL Account
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorOurAccountId) 'Terms: Use the vendor G/L account (accounts payable account).  
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorUseStdTerms)  'Use Standard Terms
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorCODTerms)  'COD Terms
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorPrePayTerms)  'Pre-Pay Terms
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorDayIsActual)  'Actual day
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorDueDays)  'Due days
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorDiscountDays) 'Discount days
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorDiscountPercent) 'Discount percent
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorCreditLimit) 'Credit limit
                .AddToImportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorEmail) 'Email
                If Not .Import(False) Then
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    VendorPost = False
                    Exit Function
                End If

            End With 'objPT -- because you cannot define it as imVendor
        End With 'objPT
        VendorPost = True
        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Vendor post: " & Err.Description
        VendorPost = Nothing
        Err.Clear()
    End Function

    ''' <summary>
    ''' Exports only active phases, sorted by phase ID, with five columns. Returns True when any row
    ''' comes back.
    ''' </summary>
    Public Function PhaseList() As Boolean
        ' Checks the phase list to make sure the phase needed exists

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim bReturn As Boolean = False

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjPhaseList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in PhaseList")
                bReturn = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjPhaseListField.peachwIEObjPhaseListField_PhaseId) 'PhaseID
            .AddToExportFieldList(PeachwIEObjPhaseListField.peachwIEObjPhaseListField_PhaseDescription) 'description
            .AddToExportFieldList(PeachwIEObjPhaseListField.peachwIEObjPhaseListField_CostType) 'Cost Type
            .AddToExportFieldList(PeachwIEObjPhaseListField.peachwIEObjPhaseListField_PhaseHasCost) 'has cost
            .AddToExportFieldList(PeachwIEObjPhaseListField.peachwIEObjPhaseListField_Inactive) 'Inactive            
            .SetSortField(PeachwIEObjPhaseListSortBy.peachwIEObjPhaseListSortBy_PhaseId)
            ' The active filter compares with the text "Active" using EqualTo and no upper value,
            ' so inactive phases are left out of aResult.
            .SetFilterValue(PeachwIEObjPhaseListFilter.peachwIEObjPhaseListFilter_ActiveFlag, PeachwIEFilterOperation.peachwIEFilterOperationEqualTo, "Active", Nothing)
            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)
            If ResultCount() > 0 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Phase list: " & Err.Description
        Err.Clear()
    End Function

    ''' <summary>
    ''' Exports only active cost codes, sorted by cost code ID, with ID, description, type and
    ''' inactive columns. Returns True when any row comes back.
    ''' </summary>
    Public Function CostCodeList() As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr
        Dim bReturn As Boolean = False
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjCostCodeList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in CostCodeList")
                bReturn = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If
            .AddToExportFieldList(PeachwIEObjCostCodeListField.peachwIEObjCostCodeListField_CostCodeId) 'Cost Code
            .AddToExportFieldList(PeachwIEObjCostCodeListField.peachwIEObjCostCodeListField_CostCodeDescription) 'Cost code description
            .AddToExportFieldList(PeachwIEObjCostCodeListField.peachwIEObjCostCodeListField_CostCodeType) 'Cost Code Type            
            .AddToExportFieldList(PeachwIEObjCostCodeListField.peachwIEObjCostCodeListField_Inactive) 'Inactive            
            .SetSortField(PeachwIEObjCostCodeListSortBy.peachwIEObjCostCodeListSortBy_CostCodeId)
            ' Same active-only filter as PhaseList, applied to the cost code list.
            .SetFilterValue(PeachwIEObjCostCodeListFilter.peachwIEObjCostCodeListFilter_ActiveFlag, PeachwIEFilterOperation.peachwIEFilterOperationEqualTo, "Active", Nothing)
            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)
            If ResultCount() > 0 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Cost code list: " & Err.Description
        Err.Clear()

    End Function

    ''' <summary>
    ''' Opens the buffer with flag True. BillAddLine, JournalEntryAddLine and InvoiceAddLine append
    ''' to it, and BillPost, JournalEntryPost and InvoicePost commit and import it. Call it once
    ''' before the first line of each transaction; the line methods never call it themselves.
    ''' </summary>
    Public Sub TransactionStart()
        objPT.BeginImportList(True)
    End Sub

    ''' <summary>
    ''' Appends one line of a purchase bill to the transaction buffer; call TransactionStart first
    ''' and BillPost after the last line. Its 26 values follow the order of the fields BillPost
    ''' registers, from the distribution count first to the note last. Discount, quantity and amount
    ''' are rounded with FinRound to 2 places, and unit price to 5. Errors are recorded in the error
    ''' fields instead of being raised.
    ''' </summary>
    Public Sub BillAddLine(ByRef NumberOfDist As Short, _
            ByRef VendorID As String, ByRef InvoiceNumber As String, ByRef TranDate As String, _
            ByRef ShipToName As String, ByRef ShipToAddr1 As String, ByRef ShipToAddr2 As String, _
            ByRef ShipToCity As String, ByRef ShipToState As String, ByRef ShipToZip As String, _
            ByRef ShipToCountry As String, ByRef DateDue As String, ByRef DiscountDate As String, ByRef DiscountAmount As Double, _
            ByRef APAccountID As String, ByRef ShipVia As String, _
            ByRef Quantity As Double, ByRef ItemID As String, ByRef Desc As String, ByRef GLAccountID As String, _
            ByRef UnitPrice As Double, ByRef Amount As Double, ByRef jobid As String, ByRef IsCreditMemo As Boolean, _
            ByRef DisplayedTerms As String, ByRef Note As String, ByRef ReturnAuthorization As String)


        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return

        On Error GoTo PTErr


        Dim Record(25) As String

        'First add to the IE buffer.
        Record(0) = CShort(NumberOfDist)
        Record(1) = VendorID
        Record(2) = InvoiceNumber
        Record(3) = TranDate
        Record(4) = ShipToName
        Record(5) = ShipToAddr1
        Record(6) = ShipToAddr2
        Record(7) = ShipToCity
        Record(8) = ShipToState
        Record(9) = ShipToZip
        Record(10) = ShipToCountry

        Record(11) = DateDue
        Record(12) = DiscountDate
        ' Discount and quantity are rounded to 2 places, just like the line amount below.
        Record(13) = m_objRound.FinRound(DiscountAmount, 2)
        Record(14) = ShipVia
        Record(15) = m_objRound.FinRound(Quantity, 2)
        Record(16) = ItemID
        Record(17) = Desc
        Record(18) = GLAccountID
        ' Unit price keeps 5 decimals while the line amount keeps 2, so 0.123456 is sent as
        ' 0.12346 while an amount of 10.456 is sent as 10.46.
        Record(19) = m_objRound.FinRound(UnitPrice, 5)
        Record(20) = m_objRound.FinRound(Amount, 2)


        Record(21) = jobid
        Record(22) = BoolConv(IsCreditMemo)
        Record(23) = APAccountID
        Record(24) = DisplayedTerms
        Record(25) = Note

        ' True matches the flag that TransactionStart and BillPost use for this path.
        objPT.AddToImportList(Record, True)
        Exit Sub

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Bill add line: " & Err.Description
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Commits the lines added since TransactionStart, opens a purchase-journal importer, registers
    ''' 26 fields in the order BillAddLine fills its record, and imports them together. Returns True
    ''' on success; failures leave the connector's error in the error fields.
    ''' </summary>
    Public Function BillPost() As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim imTransState As PeachwIEObj

        With objPT
            ' The commit comes before CreateImporter, as it does in every import path here.
            .CommitImportList(True)
            If Not .CreateImporter(PeachwIEObj.peachwIEObjPurchaseJournal, True) Then
                ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in BillPost")
                BillPost = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_NumberOfDistributions) 'Num Dists
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_VendorId) 'Vendor ID
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_InvoiceNumber) 'Invoice Number
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_Date) 'Invoice Date
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ShipToName) 'Ship To Name
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ShipToAddressLine1) 'Ship To 1
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ShipToAddressLine2) 'Ship To 2
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ShipToCity) 'Ship To City
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ShipToState) 'Ship To State
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ShipToZip) 'Ship To Zip
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ShipToCountry) 'Ship To Country
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_DateDue) 'Date Due
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_DiscountDate) 'Discount Date
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_DiscountAmount) 'Discount Amount
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ShipVia) 'Ship Via
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_Quantity) 'Quantity
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_ItemId) 'ItemID
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_Description) 'Description
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_GLAccountId) 'GLAcctID
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_UnitPrice) 'Unit price
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_Amount) 'Total Amt             
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_JobId) 'Job Code            
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_IsCreditMemo) 'Bill type
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_APAccountId) 'ApAcctID  
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_DisplayedTerms) 'Terms
            .AddToImportFieldList(PeachwIEObjPurchaseJournalField.peachwIEObjPurchaseJournalField_PurchaseOrderNote) 'Note -- Return Authorization field
            ' Import(True) imports everything committed through the True buffer since
            ' TransactionStart, that is, every line added for this bill.
            If Not .Import(True) Then
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                BillPost = False
                Exit Function
            End If

        End With 'objPT -- because you cannot define it as imTransState
        BillPost = True
        Exit Function


PTErr:
        varErrNo = Err.Number
        varErrDesc = "Bill post: " & Err.Description
        BillPost = Nothing
        Err.Clear()
    End Function

    ''' <summary>
    ''' Appends one general journal line (date, reference, distribution count, account, description,
    ''' amount and job) to the transaction buffer. It has no error handler and does not reset the
    ''' error fields, so a failure in the connector or in FinRound reaches the caller as an
    ''' exception.
    ''' </summary>
    Public Sub JournalEntryAddLine(ByRef NumberOfDist As Short, ByRef TxnDate As String, _
            ByRef RefNumber As String, ByRef GLAccountID As String, _
            ByRef TranDesc As String, ByRef TranAmount As Double, ByRef jobid As String)

        Dim Record(6) As String

        'First add to the IE buffer.
        Record(0) = TxnDate
        Record(1) = RefNumber
        Record(2) = NumberOfDist.ToString
        Record(3) = GLAccountID
        Record(4) = TranDesc
        ' The amount is rounded to two places and then turned into text, so 10.456 becomes
        ' "10.46".
        Record(5) = m_objRound.FinRound(TranAmount, 2).ToString
        Record(6) = jobid 'Job


        objPT.AddToImportList(Record, True)

    End Sub

    ''' <summary>
    ''' Commits and imports the journal lines added since TransactionStart, using the seven
    ''' general-journal fields in the same order as JournalEntryAddLine's record.
    ''' </summary>
    Public Function JournalEntryPost() As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not Me.ValidateCurrentCompany Then Return Nothing
        On Error GoTo PTErr
        Dim imTransState As PeachwIEObj

        With objPT
            .CommitImportList(True)
            If Not .CreateImporter(PeachwIEObj.peachwIEObjGeneralJournal, True) Then
                ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in JournalEntryPost")
                JournalEntryPost = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToImportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_TransactionDate) 'Txn Date
            .AddToImportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_TransactionReference) 'Reference
            .AddToImportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_NumberOfDistributions) 'Num Dists
            .AddToImportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_GLAccountId) 'Acct#
            .AddToImportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_TransactionDescription) 'Description
            .AddToImportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_TransactionAmount) 'Amount
            .AddToImportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_JobId) 'Job
            If Not .Import(True) Then
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                JournalEntryPost = False
                Exit Function
            End If

        End With
        JournalEntryPost = True
        Exit Function


PTErr:
        varErrNo = Err.Number
        varErrDesc = "Journal entry post: " & Err.Description
        JournalEntryPost = Nothing
        Err.Clear()

    End Function

    ''' <summary>
    ''' Exports general journal lines with the same seven columns used for import. Returns True when
    ''' any row comes back. The function value is set inside the With block, and Exit Function keeps
    ''' it.
    ''' </summary>
    Public Function JournalList(ByRef Ref As String) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        'First, create and export objPT.
        Dim imTransState As PeachwIEObj

        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjGeneralJournal) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in JournalList")
                JournalList = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_TransactionDate) 'Txn Date
            .AddToExportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_TransactionReference) 'Reference
            .AddToExportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_NumberOfDistributions) 'Num Dists
            .AddToExportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_GLAccountId) 'Acct#
            .AddToExportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_TransactionDescription) 'Description
            .AddToExportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_TransactionAmount) 'Amount
            .AddToExportFieldList(PeachwIEObjGeneralJournalField.peachwIEObjGeneralJournalField_JobId) 'JobID

            ' A non-empty Ref becomes a range from Ref to Ref, so only lines with that reference
            ' are exported; an empty Ref exports every line.
            If Len(Ref) > 0 Then
                .SetFilterValue(PeachwIEObjGeneralJournalFilter.peachwIEObjGeneralJournalFilter_TransactionReference, 0, Ref, Ref)
            End If

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)
            If Me.ResultCount > 0 Then
                JournalList = True
            Else
                JournalList = False
            End If

        End With 'objPT
        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Journal list: " & Err.Description
        JournalList = False
        Err.Clear()

    End Function

    ''' <summary>
    ''' Appends one sales-invoice line of 31 values to the transaction buffer, in the order
    ''' InvoicePost registers its fields, with the tax authority second to last and the credit-memo
    ''' flag last. Unlike BillAddLine, it does no rounding and has no error handler. Numbers pass
    ''' through implicit current-culture conversion, and failures reach the caller as exceptions.
    ''' </summary>
    Public Sub InvoiceAddLine(ByRef Customer As String, ByRef CustName As String, ByRef Invoice As String, _
            ByRef InvDate As String, ByRef ShipName As String, ByRef ShipAddr1 As String, _
            ByRef ShipAddr2 As String, ByRef ShipCity As String, ByRef ShipState As String, _
            ByRef ShipZip As String, ByRef ShipCountry As String, ByRef DateDue As String, ByRef DiscAmount As Double, _
            ByRef DiscDate As String, ByRef Terms As String, ByRef ARAccount As String, _
            ByRef TaxCode As String, ByRef NumberOfDist As Short, _
            ByRef quan As Double, ByRef ItemID As String, ByRef Desc As String, _
            ByRef GLAccount As String, ByRef Price As Double, _
            ByRef TaxType As Short, ByRef Amount As Double, ByRef InventoryAccount As String, _
            ByRef CostAccount As String, ByRef Cost As Double, ByRef jobid As String, _
            ByRef IsCreditMemo As Boolean, ByRef TaxAuth As String) 'invoices only for now


        Dim Record(30) As String

        'First add to the IE buffer.
        Record(0) = Customer
        Record(1) = CustName
        Record(2) = Invoice
        Record(3) = InvDate
        Record(4) = ShipName
        Record(5) = ShipAddr1
        Record(6) = ShipAddr2
        Record(7) = ShipCity
        Record(8) = ShipState
        Record(9) = ShipZip
        Record(10) = ShipCountry
        Record(11) = DateDue
        Record(12) = DiscAmount
        Record(13) = DiscDate
        Record(14) = Terms
        Record(15) = ARAccount
        Record(16) = TaxCode
        Record(17) = CShort(NumberOfDist)
        Record(18) = quan
        Record(19) = ItemID
        Record(20) = Desc
        Record(21) = GLAccount
        Record(22) = Price
        Record(23) = CShort(TaxType)
        Record(24) = Amount
        Record(25) = InventoryAccount
        Record(26) = CostAccount
        Record(27) = Cost
        Record(28) = jobid
        Record(29) = TaxAuth
        Record(30) = BoolConv(IsCreditMemo)

        Me.objPT.AddToImportList(Record, True)

    End Sub

    ''' <summary>
    ''' Commits the invoice lines added since TransactionStart, opens a sales-journal importer and
    ''' registers 31 fields in InvoiceAddLine's record order before importing. Returns True on
    ''' success.
    ''' </summary>
    Public Function InvoicePost() As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not Me.ValidateCurrentCompany Then Return Nothing
        On Error GoTo PTErr
        Dim imTransState As PeachwIEObj


        With objPT
            .CommitImportList(True)

            If Not .CreateImporter(PeachwIEObj.peachwIEObjSalesJournal, True) Then

                ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in InvoicePost")
                InvoicePost = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CustomerId) 'CustID
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CustomerName) 'CustName
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_InvoiceNumber) 'Invoice Number
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Date) 'Invoice Date
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToName) 'Ship To Name
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToAddressLine1) 'Ship To 1
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToAddressLine2) 'Ship To 2
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToCity) 'Ship To City
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToState) 'Ship To State
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToZip) 'Ship To Zip
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToCountry) 'Ship To Country
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DateDue) 'Date Due
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DiscountAmount) 'Discount Amount
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DiscountDate) 'Discount Date
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DisplayedTerms) 'Terms
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ARAccountId) 'ARAcctID
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_SalesTaxCode) 'Tax code
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_NumberOfDistributions) 'Num Dists
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Quantity) 'Quantity
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ItemId) 'ItemID
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Description) 'Description
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_GLAccountId) 'GLAcctID
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_UnitPrice) 'Unit Price
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_TaxType) 'Tax type
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Amount) 'Total Amt             
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_InventoryAccountId)
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CostOfSalesAccountId)
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CostOfSalesAmount)
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_JobId) 'Job
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_SalesTaxAuthority) 'tax auth
            .AddToImportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_IsCreditMemo) 'bill type 
            If Not .Import(True) Then
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                InvoicePost = False
                Exit Function
            End If

        End With 'objPT -- because you cannot define it as imTransState
        InvoicePost = True
        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Invoice post: " & Err.Description
        InvoicePost = Nothing
        Err.Clear()


    End Function

    ''' <summary>
    ''' Connects to the server and checks its setup; call it before any other method. It creates a
    ''' new connector, connects using the server from the shared properties and m_Port, and runs
    ''' ValidateAccountSetup. Only when that passes does it set Opened and read the server version.
    ''' Every failure path calls Deinit, leaves Opened False and returns False with the error fields
    ''' set, and the account cache is reset in all cases.
    ''' </summary>
    Public Function Init() As Boolean
        varErrNo = 0
        varErrDesc = ""
        m_Version = 0

        Try
            objPT = New clsPeachtreeObject

            ' CShort limits the port to 32767. A larger value read from PTPort.ini throws here and
            ' is reported through the Catch with ErrNumber -1.
            If objPT.SetServerConnect(ESCBase.Properties.PeachtreeServer, CShort(m_Port)) Then
                ' ValidateAccountSetup runs while m_Version is still 0, because the version is
                ' read only after it passes.
                If Not ValidateAccountSetup() Then
                    Init = False
                    varOpened = False
                    Deinit()
                Else
                    Init = True
                    varOpened = True
                    m_Version = objPT.GetServerVersion()
                End If
            Else
                varErrNo = objPT.ErrNumber
                varErrDesc = (objPT.ErrDescription)
                Init = False
                varOpened = False
                Deinit()
            End If

        Catch ex As Exception
            varErrNo = -1
            ' The description includes the stack trace, so ErrDescription can be long after this
            ' path.
            varErrDesc = ex.Message & " " & ex.StackTrace
            Init = False
            varOpened = False
            Deinit()
            m_Version = 0

        End Try
        ' Runs after every outcome, including the Catch, so a new connection never searches an
        ' account cache left from an earlier one.
        ReDim szCOA(0)
    End Function

    ''' <summary>
    ''' Drops the connector and the other object reference, then marks the class closed. Init calls
    ''' it on failure and the Disconnected handler calls it too. Afterwards, methods that use objPT
    ''' fail until Init runs again. Any exception while clearing is ignored, so Opened is reset in
    ''' every case.
    ''' </summary>
    Public Sub Deinit()
        Try
            If Not objPT Is Nothing Then
                objPT = Nothing
            End If
            If Not objApp Is Nothing Then
                objApp = Nothing
            End If

        Catch ex As Exception

        End Try
        varOpened = False
    End Sub

    ''' <summary>
    ''' Checks that a date string falls inside the current accounting period, including both end
    ''' dates. GetAccountingPeriods fills the periods per year, the current period number and the
    ''' begin and end date arrays, and PeriodCorrection turns the number into an index before use.
    ''' Returns True inside the period and False outside it. An unparseable string also gives False,
    ''' with the reason in the error fields.
    ''' </summary>
    Public Function ValidateClosingDate(ByRef dt As String) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim bReturn As Boolean
        Dim ppy As Integer
        Dim cPer As Integer
        bReturn = True

        ' Small arrays are passed for GetAccountingPeriods to fill. If they end up shorter than
        ' the corrected index, the lookup below raises an error, which PTErr turns into False.
        Dim bgDate(0) As Date
        Dim endDate(0) As Date


        objPT.GetAccountingPeriods(ppy, cPer, bgDate, endDate)
        cPer = Me.PeriodCorrection(cPer, ppy)

        ' CDate parses with the current culture, and a date equal to the begin date or the end
        ' date passes.
        If CDate(dt) < bgDate(cPer) Or CDate(dt) > endDate(cPer) Then
            Return False
        End If

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Validate closing date: " & Err.Description
        bReturn = False
        Err.Clear()

    End Function

    ''' <summary>
    ''' Returns the begin date of the current period as a two-digit month, a slash and a four-digit
    ''' year, for example "03/" followed by the year for a period starting in March. Returns an
    ''' empty string on error. It does not reset the error fields first.
    ''' </summary>
    Public Function CurrentPeriod() As String
        'Returns the current period start in MM/YYYY value
        On Error GoTo PTErr

        CurrentPeriod = ""

        Dim ppy As Integer
        Dim cPer As Integer

        Dim bgDate(0) As Date
        Dim endDate(0) As Date

        objPT.GetAccountingPeriods(ppy, cPer, bgDate, endDate)

        cPer = Me.PeriodCorrection(cPer, ppy)
        Return Format(bgDate(cPer), "MM/yyyy")

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Current period: " & Err.Description
        CurrentPeriod = ""
        Err.Clear()
    End Function

    ''' <summary>
    ''' Turns the period number reported by the server into an index for the begin and end date
    ''' arrays. Below version 15 the number is returned unchanged. From 15 on, 29 or more becomes
    ''' value - 28 + periods per year and lower values become value - 14, and then periods per year
    ''' minus one is added. With 12 periods, 15 gives 1 and then 12, while 29 gives 13 and then 24.
    ''' </summary>
    Private Function PeriodCorrection(ByVal CurPer As Integer, ByVal PeriodsPerYear As Integer) As Integer

        If m_Version >= 15 Then
            If CurPer >= 29 Then
                CurPer = CurPer - 28 + PeriodsPerYear
            Else
                CurPer = CurPer - 14
            End If
            CurPer = CurPer - 1 + PeriodsPerYear
            Return CurPer
        End If
        Return CurPer

    End Function

    ''' <summary>
    ''' Same steps as CurrentPeriod, but formats the end date of the corrected period instead of its
    ''' begin date.
    ''' </summary>
    Public Function CurrentPeriodTo() As String
        'Returns the current period end date in MM/YYYY value
        On Error GoTo PTErr

        CurrentPeriodTo = ""

        Dim ppy As Integer
        Dim cPer As Integer

        Dim bgDate(0) As Date
        Dim endDate(0) As Date

        objPT.GetAccountingPeriods(ppy, cPer, bgDate, endDate)
        cPer = Me.PeriodCorrection(cPer, ppy)

        Return Format(endDate(cPer), "MM/yyyy")

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Current period to: " & Err.Description
        CurrentPeriodTo = ""
        Err.Clear()
    End Function

    ''' <summary>
    ''' Exports the three default accounts for item-only items and requires each one to be non-empty
    ''' in the first data row, read by header name. If one is blank it returns False with a
    ''' descriptive error. If no rows come back it returns False with no error text. Init refuses to
    ''' open the connection when this fails.
    ''' </summary>
    Public Function ValidateAccountSetup() As Boolean
        'Peachtree does not have overridable account numbers
        'This function only validates that the account numbers for the periods are set
        'and that the default accounts are set

        On Error GoTo PTErr

        Dim bReturn As Boolean
        bReturn = False

        With objPT

            If Not .CreateExporter(PeachwIEObj.peachwIEObjDefaultAccounts) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in ValidateAccountSetup")
                ValidateAccountSetup = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjDefaultAccountsField.peachwIEObjDefaultAccountsField_ItemOnlyItemSalesAccountId)
            .AddToExportFieldList(PeachwIEObjDefaultAccountsField.peachwIEObjDefaultAccountsField_ItemOnlyItemInventoryAccountId)
            .AddToExportFieldList(PeachwIEObjDefaultAccountsField.peachwIEObjDefaultAccountsField_ItemOnlyItemCostOfSalesAccountId)
            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return bReturn
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount > 0 Then
                ' ResultValueByName matches these header names without regard to case. A missing
                ' header makes it show a message box and return an empty string, which this test
                ' then treats as an unset account.
                If Len(Me.ResultValueByName(1, "Item Only Item Sales Account")) = 0 _
                        Or Len(Me.ResultValueByName(1, "Item Only Item Inventory Account")) = 0 _
                            Or Len(Me.ResultValueByName(1, "Item Only Item COGS Account")) = 0 Then
                    varErrNo = -1
                    varErrDesc = "One of the required default GL account numbers is not setup in Peachtree.  The following default GL accounts need to be specified before you can use the Peachtree integration:  Non-Stock Item sales, inventory, and cost sales accounts."
                Else
                    bReturn = True 'The root GL accounts are set
                End If

            End If

        End With 'objPT

        ValidateAccountSetup = bReturn

        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = ("Validate account setup: " & Err.Description)
        Err.Clear()

    End Function

    ''' <summary>
    ''' Last error number recorded here; it is 0 after a successful call of a method that resets it.
    ''' -1 is set by Init's exception path and by this class's own checks, as opposed to numbers
    ''' copied from the connector.
    ''' </summary>
    Public ReadOnly Property ErrNumber() As Integer
        Get
            ErrNumber = varErrNo
        End Get
    End Property

    Public ReadOnly Property ErrDescription() As String

        Get
            ErrDescription = varErrDesc
        End Get
    End Property

    Public ReadOnly Property Opened() As Boolean
        Get
            Opened = varOpened
        End Get
    End Property

    ''' <summary>
    ''' Reports whether an account ID exists, using a cached list instead of one export per call.
    ''' When the cache is empty, it exports every account ID sorted by ID, including accounts with
    ''' no activity, and copies column 0 of rows 1 to n into szCOA(1) to szCOA(n). A miss empties
    ''' the cache, so the next call exports again and picks up accounts created elsewhere. Empty IDs
    ''' return False without touching the cache.
    ''' </summary>
    Public Function ValidateAccount(ByVal ListID As String) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim bReturn As Boolean

        bReturn = False
        If Len(ListID) = 0 Then Return False

        'Make sure the COA is loaded
        Dim nCount As Short

        ' An upper bound of 0 marks the cache as empty; index 0 never holds an ID.
        If UBound(szCOA) = 0 Then
            'Load the COA into the array

            With objPT
                If Not .CreateExporter(PeachwIEObj.peachwIEObjChartOfAccounts) Then

                    ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in ValidateAccount")
                    ValidateAccount = Nothing
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                .AddToExportFieldList(PeachwIEObjChartOfAccountsField.peachwIEObjChartOfAccountsField_GeneralLedgerId) 'GL account number
                .SetFilterValue(PeachwIEObjChartOfAccountsFilter.peachwIEObjChartOfAccountsFilter_IncludeAccountsWithZeroActivity, PeachwIEFilterOperation.peachwIEFilterOperationEqualTo, "Yes", Nothing)
                .SetSortField(PeachwIEObjChartOfAccountsSortBy.peachwIEObjChartOfAccountsSortBy_GeneralLedgerId)

                .Export()

                If .ErrNumber <> 0 Then
                    varErrNo = .ErrNumber
                    varErrDesc = .ErrDescription
                    Return False
                End If

                .ResultsLoad(aResult)


                If Me.ResultCount > 0 Then
                    ' ReDim makes ResultCount + 1 elements, so IDs sit at 1 to ResultCount, the
                    ' same numbering as the rows in aResult. With 3 rows, szCOA gets indexes 0 to
                    ' 3.
                    ReDim szCOA(Me.ResultCount)
                    For nCount = 1 To Me.ResultCount
                        szCOA(nCount) = Me.ResultValue(nCount, 0)
                    Next nCount
                End If

            End With 'objPT
        End If

        'Search for the string
        For nCount = 1 To UBound(szCOA)
            If (ListID = szCOA(nCount)) Then
                bReturn = True
                Exit For
            End If
        Next

        ' Clearing on a miss costs one export on the next call but prevents a stale cache from
        ' rejecting an account added since the last load.
        If Not bReturn Then
            ReDim szCOA(0)
        End If

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Validate account: " & Err.Description
        Err.Clear()

    End Function

    ''' <summary>
    ''' Checks a customer ID by exporting only the ID column, filtered to a range from ListID to
    ''' ListID. Returns True only when exactly one row comes back, so zero or several rows give
    ''' False. An empty ID returns False without an export.
    ''' </summary>
    Public Function ValidateCustomer(ByVal ListID As String) As Boolean
        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim bReturn As Boolean
        bReturn = False

        If Len(ListID) = 0 Then Return False

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjCustomerList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in ValidateCustomer")
                bReturn = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerId) 'Cust ID

            .SetFilterValue(PeachwIEObjCustomerListFilter.peachwIEObjCustomerListFilter_CustomerId, 0, ListID, ListID)

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount = 1 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Validate customer: " & Err.Description
        Err.Clear()
    End Function

    ''' <summary>
    ''' Exports the full customer record: ID, name, status, contact, the bill-to address, nine
    ''' ship-to addresses, phones, email, terms, interest and credit limit. Returns True when any
    ''' row comes back. Read the rows through ResultValue or ResultValueByName before the next
    ''' export replaces them.
    ''' </summary>
    Public Function CustomerList(ByVal CustomerName As String) As Boolean

        Dim bReturn As Boolean = False

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr
        Dim imJob As PeachwIEObj

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjCustomerList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in CustomerList")
                bReturn = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerId) 'Cust ID
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerName) 'Cust name
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerInactive)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerContact)

            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToAddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToAddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToCity)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToState)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToZip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToCountry)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerBillToTaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo1TaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo2Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo2AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo2AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo2City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo2State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo2Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo2Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo2TaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo3Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo3AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo3AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo3City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo3State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo3Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo3Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo3TaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo4Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo4AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo4AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo4City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo4State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo4Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo4Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo4TaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo5Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo5AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo5AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo5City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo5State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo5Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo5Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo5TaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo6Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo6AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo6AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo6City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo6State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo6Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo6Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo6TaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo7Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo7AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo7AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo7City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo7State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo7Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo7Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo7TaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo8Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo8AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo8AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo8City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo8State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo8Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo8Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo8TaxCode)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo9Name)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo9AddressLine1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo9AddressLine2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo9City)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo9State)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo9Zip)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo9Country)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerShipTo9TaxCode)

            '--export other details
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerPhone1)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerPhone2)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerFax)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerEmail)
            'Terms
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerUseStandardTerms)
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerCODTerms) 'cod
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerPrePayTerms) 'prepay
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerDayIsActual) 'day is actual
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerDueDays) 'Due days
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerDiscountDays) 'Discount days
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerDiscountPercent) 'Discount percent
            'Credit
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerChargeInt) 'charge int
            .AddToExportFieldList(PeachwIEObjCustomerListField.peachwIEObjCustomerListField_CustomerCreditLimit) 'credit limit

            If Len(CustomerName) > 0 Then
                ' CustomerName is applied as a range on the customer ID filter, with the same
                ' value as both bounds, so it must hold an ID rather than a name. An empty string
                ' exports every customer.
                .SetFilterValue(PeachwIEObjCustomerListFilter.peachwIEObjCustomerListFilter_CustomerId, 0, CustomerName, CustomerName)
            End If

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)
            If Me.ResultCount > 0 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Customer list: " & Err.Description
        Err.Clear()

    End Function

    ''' <summary>
    ''' Same pattern as ValidateCustomer for item IDs: one ID column, an ID range of one value, and
    ''' True only for exactly one row. ListID is ByRef but is not changed.
    ''' </summary>
    Public Function ValidateItem(ByRef ListID As String) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr
        Dim bReturn As Boolean
        bReturn = False

        If Len(ListID) = 0 Then Return False

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjInventoryItemsList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in ValidateItem")
                ValidateItem = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjInventoryItemsListField.peachwIEObjInventoryItemsListField_ItemId) 'ItemID

            .SetFilterValue(PeachwIEObjInventoryItemsListFilter.peachwIEObjInventoryItemsListFilter_ItemId, 0, ListID, ListID)

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount = 1 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Validate item: " & Err.Description
        Err.Clear()
    End Function

    ''' <summary>
    ''' Checks a job ID with a one-value range filter. Unlike the customer, item and vendor checks,
    ''' it accepts one or more rows. When none come back, it sets ErrNumber to -1 with a "No records
    ''' were returned" text. Every early exit returns bReturn, which is still False there.
    ''' </summary>
    Public Function ValidateJob(ByRef ListID As String) As Boolean
        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim bReturn As Boolean
        bReturn = False

        If Len(ListID) = 0 Then Return False

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjJobList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in ValidateJob")
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Return bReturn
            End If

            .AddToExportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_JobId) 'Job ID
            .SetFilterValue(PeachwIEObjJobListFilter.peachwIEObjJobListFilter_JobId, 0, ListID, ListID)
            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return bReturn
            End If

            .ResultsLoad(aResult)
            If Me.ResultCount > 0 Then
                bReturn = True
            Else
                varErrNo = -1
                varErrDesc = "No records were returned"
            End If

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Validate job: " & Err.Description
        Err.Clear()
    End Function

    ''' <summary>
    ''' Checks a vendor ID the same way ValidateCustomer checks customers: one ID column, a
    ''' one-value range filter, and True only for exactly one row.
    ''' </summary>
    Public Function ValidateVendor(ByVal ListID As String) As Boolean
        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim bReturn As Boolean
        bReturn = False

        If Len(ListID) = 0 Then Return False

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjVendorList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in ValidateVendor")
                ValidateVendor = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorId) 'Vendor ID

            .SetFilterValue(PeachwIEObjVendorListFilter.peachwIEObjVendorListFilter_VendorId, 0, ListID, ListID)

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount = 1 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Validate vendor: " & Err.Description
        Err.Clear()
    End Function

    ''' <summary>
    ''' Exports 25 vendor columns in the same order VendorPost imports them. A non-empty VendorName
    ''' is used as a vendor ID range from the value to itself, and an empty one exports every
    ''' vendor. Returns True when any row comes back.
    ''' </summary>
    Public Function VendorList(ByVal VendorName As String) As Boolean

        Dim bReturn As Boolean = False

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjVendorList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in VendorList")
                bReturn = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorId) 'Vendor ID
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorName)  'Vendor name
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorInactive)  'Inactive
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorContact)  ' Contact
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorAddressLine1) 'Address 1
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorAddressLine2) 'Address 2
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorCity) 'City
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorState) 'State
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorZip) 'Zip
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorCountry) 'Country
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_Vendor1099Type) '1099 Type
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorPhone1) 'Phone 1
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorPhone2) 'Phone 2
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorFax) 'Fax
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorUsualPurch) 'Gl account
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorOurAccountId) 'Terms: Use the vendor G/L account (accounts payable account).
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorUseStdTerms)  'Use Standard Terms
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorCODTerms)  'COD Terms
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorPrePayTerms)  'Pre-Pay Terms
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorDayIsActual)  'Actual day
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorDueDays)  'Due days
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorDiscountDays) 'Discount days
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorDiscountPercent) 'Discount percent      
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorCreditLimit) 'credit limit
            .AddToExportFieldList(PeachwIEObjVendorListField.peachwIEObjVendorListField_VendorEmail) 'email

            If Len(VendorName) > 0 Then
                .SetFilterValue(PeachwIEObjVendorListFilter.peachwIEObjVendorListFilter_VendorId, 0, VendorName, VendorName)
            End If

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount > 0 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Vendor list: " & Err.Description
        Err.Clear()

    End Function

    ''' <summary>
    ''' Exports sales tax codes with 11 columns, including the authority, rate, liability account,
    ''' tax vendor and GUID. A non-empty TaxCode limits the export to that one code ID. Returns True
    ''' when any row comes back, and False on export or runtime errors.
    ''' </summary>
    Public Function SalesTaxCodeList(ByRef TaxCode As String) As Boolean
        ' Checks the GL account list to make sure that the tax authorty specified in
        ' the properties window is valid
        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjSalesTaxCodes) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in SalesTaxCodeList")

                SalesTaxCodeList = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_SalesTaxCodeId) 'TaxCodeID

            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_SalesTaxCodeDescription) 'TaxCodeDescription
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_AuthId) 'Authority ID
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_AuthDescription) 'auth description
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_TaxRate) 'percentage
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_AccountId) 'Sales tax account (to liability)
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_AccountDescription) 'Sales tax account description (to liability)
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_VendorId) 'tax vendor ID
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_VendorName) 'tax vendor name
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_TaxFreight) 'tax freight
            .AddToExportFieldList(PeachwIEObjSalesTaxCodesField.peachwIEObjSalesTaxCodesField_GUID) 'GUID

            If Len(TaxCode) > 0 Then
                .SetFilterValue(PeachwIEObjSalesTaxCodesFilter.peachwIEObjSalesTaxCodesFilter_SalesTaxCodeId, 0, TaxCode, TaxCode)
            End If

            .Export()
            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)
            If Me.ResultCount > 0 Then
                SalesTaxCodeList = True
            Else
                SalesTaxCodeList = False
            End If

        End With 'objPT
        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Sales tax code list: " & Err.Description
        Err.Clear()
        SalesTaxCodeList = False
    End Function

    ''' <summary>
    ''' Exports sales journal lines with 61 columns, a superset of the 31 columns InvoicePost
    ''' imports. Returns True when any row comes back. If creating the exporter fails, it shows a
    ''' message box and returns False.
    ''' </summary>
    Public Function SalesJournalList(ByRef InvoiceNumber As String, ByRef CustomerID As String) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim imTransState As PeachwIEObj

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjSalesJournal) Then

                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in SalesJournalList")
                Return False
            End If

            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CustomerId) 'CustID
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CustomerName) 'CustName
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_InvoiceNumber) 'Invoice Number
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Date) 'Invoice Date
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Quote)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_QuoteNumber)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_QuoteGoodThruDate)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DropShip)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToName) 'Ship To Name
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToAddressLine1) 'Ship To 1
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToAddressLine2) 'Ship To 2
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToCity) 'Ship To City
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToState) 'Ship To State
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToZip) 'Ship To Zip
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipToCountry) 'Ship To Country
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CustomerPurchaseOrder)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipVia)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipDate)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DateDue) 'Date Due
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DiscountAmount) 'Discount Amount
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DiscountDate) 'Discount Date
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DisplayedTerms) 'Terms
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_SalesRepId)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ARAccountId) 'ARAcctID
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ARAmount)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_SalesTaxCode) 'Tax code
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_InvoiceNote)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_NotePrintsAfterLineItems)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_StatementNote)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_StatementNotePrintsBeforeInvoiceRef)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_BeginningBalanceTransaction)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_DateClearedInAccountRec)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_NumberOfDistributions) 'Num Dists
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ApplyToSalesOrder)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_SalesOrderNumber)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_SalesOrderDistNum)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Quantity) 'Quantity
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ItemId) 'ItemID
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Description) 'Description
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_GLAccountId) 'GLAcctID
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_UnitPrice) 'Unit Price
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_TaxType) 'Tax type
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Amount) 'Total Amt             
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_InventoryAccountId)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CostOfSalesAccountId)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_CostOfSalesAmount)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_JobId) 'Job code
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_SalesTaxAuthority) 'tax auth
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_TransactionPeriod)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_TransactionNumber)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ReceiptNum)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_InvoiceNote2)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ShipByDate)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_TransactionGUID)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_UPCSKU)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_Weight)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ApplyToInvoiceNumber)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_IsCreditMemo) 'bill type
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ReturnAuthorization)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_InvoiceDistNum)
            .AddToExportFieldList(PeachwIEObjSalesJournalField.peachwIEObjSalesJournalField_ApplyToInvoiceDistNum)

            ' The invoice number takes priority. When both arguments are set, the customer ID is
            ' ignored, and when both are empty every sales journal line is exported.
            If Len(InvoiceNumber) > 0 Then
                .SetFilterValue(PeachwIEObjSalesJournalFilter.peachwIEObjSalesJournalFilter_InvoiceNumber, 0, InvoiceNumber, InvoiceNumber)
            Else
                If Len(CustomerID) > 0 Then
                    .SetFilterValue(PeachwIEObjSalesJournalFilter.peachwIEObjSalesJournalFilter_CustomerId, 0, CustomerID, CustomerID)
                End If
            End If

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount > 0 Then SalesJournalList = True Else SalesJournalList = False

        End With 'objPT

        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Sales journal list: " & Err.Description
        Err.Clear()

        Return False

    End Function

    ''' <summary>
    ''' Exports the item tax types (number, name and taxable flag) without a filter. It arms On
    ''' Error before resetting the error fields and does not call the company check. Returns True
    ''' when any row comes back.
    ''' </summary>
    Public Function TaxTypesList() As Boolean
        On Error GoTo PTErr
        varErrNo = 0
        varErrDesc = ""

        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjItemTaxTypes) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in TaxTypesList")
                TaxTypesList = Nothing
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If
            .AddToExportFieldList(PeachwIEObjItemTaxTypesField.peachwIEObjItemTaxTypesField_Number) 'Description, such as Tax Code 1
            .AddToExportFieldList(PeachwIEObjItemTaxTypesField.peachwIEObjItemTaxTypesField_ItemTaxType) 'A meaningful description of the tax code, such as Local State Sales Tax
            .AddToExportFieldList(PeachwIEObjItemTaxTypesField.peachwIEObjItemTaxTypesField_IsTaxable) '6 characters
            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)
            If Me.ResultCount > 0 Then TaxTypesList = True Else TaxTypesList = False

        End With 'objPT
        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Tax types list: " & Err.Description
        Err.Clear()
        Return False
    End Function
#Region "Resut processing"

    ''' <summary>
    ''' Number of data rows in aResult. Indexes 1 through UBound - 1 are counted, which leaves out
    ''' the header at 0 and the last index. An upper bound of 3 gives 2 rows. The initial
    ''' one-element array gives -1, which is clamped to 0.
    ''' </summary>
    Public Function ResultCount() As Integer
        ResultCount = UBound(aResult) - 1
        If ResultCount < 0 Then ResultCount = 0
    End Function

    ''' <summary>
    ''' Returns the unparsed tab-delimited text of one row, with Record 0 being the header. There is
    ''' no handler here, so an index past the end throws.
    ''' </summary>
    Public Function RawStringValue(ByRef Record As Integer) As String
        Return aResult(Record)
    End Function

    ''' <summary>
    ''' Finds a column by its header text and returns that column of the given row, passed through
    ''' FixUnicode. The header row is split and compared without regard to case. If nothing matches,
    ''' a fixed alias table renames a few known headers and the search runs again. If that also
    ''' fails, it shows a critical message box, writes every header to the debug output and returns
    ''' an empty string.
    ''' </summary>
    Public Function ResultValueByName(ByRef Record As Integer, ByRef fldName As String) As String
        Dim cols(0) As String
        ParseString(aResult(0), cols)
        Dim i As Integer

        ' The loop stops one short of UBound because ParseString leaves an extra, unset slot after
        ' the last field.
        For i = 0 To UBound(cols) - 1
            If UCase(fldName) = UCase(cols(i)) Then
                Return FixUnicode(ResultValue(Record, CShort(i)))
            End If
        Next

        ' Maps the requested name to an alternate header, for example "Telephone" to "Home Phone"
        ' and "End Date" to "Actual End Date". fldName is ByRef, so a caller's variable is
        ' replaced by the alias. Names not listed are retried unchanged.
        Select Case fldName

            Case "Tax Code Description"
                fldName = "Sales Tax Name"
            Case "Authority ID"
                fldName = "Sales Tax Agency ID"
            Case "Bill to Sales Tax Code"
                fldName = "Bill to Sales Tax ID"
            Case "Ship to Sales Tax Code 1"
                fldName = "Ship to Sales Tax ID 1"
            Case "Ship to Sales Tax Code 2"
                fldName = "Ship to Sales Tax ID 2"
            Case "Ship to Sales Tax Code 3"
                fldName = "Ship to Sales Tax ID 3"
            Case "Ship to Sales Tax Code 4"
                fldName = "Ship to Sales Tax ID 4"
            Case "Ship to Sales Tax Code 5"
                fldName = "Ship to Sales Tax ID 5"
            Case "Ship to Sales Tax Code 6"
                fldName = "Ship to Sales Tax ID 6"
            Case "Ship to Sales Tax Code 7"
                fldName = "Ship to Sales Tax ID 7"
            Case "Ship to Sales Tax Code 8"
                fldName = "Ship to Sales Tax ID 8"
            Case "Ship to Sales Tax Code 9"
                fldName = "Ship to Sales Tax ID 9"
            Case "Telephone"
                fldName = "Home Phone"
            Case "End Date"
                fldName = "Actual End Date"
        End Select

        For i = 0 To UBound(cols) - 1
            If UCase(fldName) = UCase(cols(i)) Then
                Return FixUnicode(ResultValue(Record, CShort(i)))
            End If
        Next
        ShowMessageBox("Could not find the field '" & fldName & "' in the Peachtree result values.", MsgBoxStyle.Critical, "Error")

        SendDebug("Could not find field '" & fldName & "' in the Peachtree result values")
        For i = 0 To UBound(cols) - 1
            SendDebug("    " & cols(i))
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Splits row Record on tabs and returns column Column, counted from 0, through FixUnicode. Any
    ''' error, such as a row or column past the end, gives an empty string instead of raising.
    ''' </summary>
    Public Function ResultValue(ByRef Record As Integer, ByRef Column As Short) As String

        On Error GoTo PTErr

        Dim cols(0) As String
        ParseString(aResult(Record), cols)
        Return FixUnicode(cols(Column))

PTErr:
        Return ""

    End Function

    ''' <summary>
    ''' Splits a string whose fields each end in a tab into aValues: one element per field, plus one
    ''' trailing unset element. Each field runs from the current position to the next tab, and the
    ''' array grows by one after every field. For "A", tab, "B", tab, the result is "A", "B" and an
    ''' unset third slot, with upper bound 2.
    ''' </summary>
    Private Sub ParseString(ByRef st As String, ByRef aValues() As String)
        Dim nPos As Short
        Dim nPos2 As Short
        Dim NumberOfFields As Short
        Dim TabChr As String = vbTab

        ' Resets the output first, so values left from an earlier parse never remain.
        ReDim aValues(0)

        nPos = 1
        NumberOfFields = 0
        Do While nPos <= Len(st)
            nPos2 = InStr(nPos, st, TabChr)
            aValues(NumberOfFields) = Mid(st, nPos, nPos2 - nPos)
            NumberOfFields = NumberOfFields + 1
            ReDim Preserve aValues(NumberOfFields)
            nPos = nPos2 + 1
        Loop

    End Sub

#End Region

    ''' <summary>
    ''' Produces the uppercase text literals that the import records in this class use for every
    ''' flag.
    ''' </summary>
    Public Function BoolConv(ByVal v As Boolean) As String
        If v Then
            Return "TRUE"
        Else
            Return "FALSE"
        End If
    End Function

    ''' <summary>
    ''' Returns the company name the connector reports and copies any connector error into the error
    ''' fields. There is no handler, so a missing connector raises to the caller.
    ''' </summary>
    Public Function CompanyName() As String
        varErrNo = 0
        varErrDesc = ""
        CompanyName = objPT.CurrentCompanyName()
        If objPT.ErrNumber <> 0 Then
            varErrNo = objPT.ErrNumber
            varErrDesc = objPT.ErrDescription
        End If
    End Function

    ''' <summary>
    ''' Resets each output array to one default element, then lets the connector fill them for the
    ''' given days overdue and customer. The arrays run in parallel: index i of each describes the
    ''' same invoice. Exceptions are shown in a message box and swallowed, so the caller gets
    ''' whatever the arrays held at that point, and the error fields are not set.
    ''' </summary>
    Public Sub GetOverDueInvoices(ByRef DaysOverDue As Integer, ByVal CustomerIDServer As String, _
    ByRef DueDate() As Date, ByRef InvoiceNo() As String, _
    ByRef CustomerName() As String, ByRef TransactionAmount() As Double, _
    ByRef CustomerID() As String, ByRef PostOrder() As Integer, _
    ByRef AppliedPaymentsAmount() As Double, ByRef TransactionDate() As Date, _
            ByRef IsBegBal() As Boolean)

        ReDim DueDate(0)
        ReDim InvoiceNo(0)
        ReDim CustomerName(0)
        ReDim TransactionAmount(0)
        ReDim CustomerID(0)
        ReDim PostOrder(0)
        ReDim AppliedPaymentsAmount(0)
        ReDim TransactionDate(0)
        ReDim IsBegBal(0)

        If Not ValidateCurrentCompany() Then Return

        Try

            objPT.GetOverDueInvoices(DaysOverDue, CustomerIDServer, DueDate, InvoiceNo, CustomerName, TransactionAmount, CustomerID, PostOrder, AppliedPaymentsAmount, TransactionDate, IsBegBal)
        Catch ex As Exception
            ShowMessageBox("Error in GetOverDueInvoices: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Totals one customer's overdue invoices into buckets by days late and returns the balance
    ''' separately. For each entry belonging to this customer, it adds the unpaid part (amount minus
    ''' applied payments, rounded to 2 places) to Over90 above 90 days, Over60 from 61 to 90, and
    ''' Over30 from 31 to 60; 30 days or less adds nothing. For example, 200 due 45 days before the
    ''' server date with 50 applied adds 150 to Over30.
    ''' </summary>
    Public Function GetCustomerAging(ByRef Customer As String, _
            ByRef Current As Double, ByRef Over30 As Double, _
            ByRef Over60 As Double, ByRef Over90 As Double) As Boolean

        Dim DueDate(-1) As Date, InvoiceNo(-1) As String, CustomerName(-1) As String
        Dim TransactionAmount(-1) As Double, CustomerID(-1) As String, PostOrder(-1) As Integer
        Dim AppliedPaymentsAmount(-1) As Double, TransactionDate(-1) As Date, IsBegBal(-1) As Boolean
        varErrNo = 0
        varErrDesc = ""

        On Error GoTo PTErr

        ReDim DueDate(0)
        ReDim InvoiceNo(0)
        ReDim CustomerName(0)
        ReDim TransactionAmount(0)
        ReDim TransactionDate(0)
        ReDim IsBegBal(0)

        ReDim CustomerID(0)
        ReDim PostOrder(0)
        ReDim AppliedPaymentsAmount(0)

        If Not ValidateCurrentCompany() Then Return Nothing

        Dim nr As Integer
        Dim DaysOLate As Integer
        Dim TotalAmount As Double

        'Grab the results of overdue invoices
        'Warning: errors generated in this call can be ignored
        GetOverDueInvoices(30, Customer, DueDate, InvoiceNo, CustomerName, TransactionAmount, CustomerID, PostOrder, AppliedPaymentsAmount, TransactionDate, IsBegBal)

        'Initialize variables
        Over30 = 0
        Over60 = 0
        Over90 = 0

        'Loop through, examine invoices for the current customer
        For nr = 0 To UBound(DueDate)
            ' Only entries whose customer ID equals Customer are counted; every other entry in the
            ' arrays is skipped.
            If CustomerID(nr) = Customer Then

                'Get due days
                DaysOLate = DateDiff(DateInterval.Day, DueDate(nr), objPT.SystemDate)
                TotalAmount = m_objRound.FinRound(TransactionAmount(nr) - AppliedPaymentsAmount(nr), 2)
                'Add amount to over x bucket
                If DaysOLate > 90 Then
                    Over90 = Over90 + TotalAmount
                Else
                    If DaysOLate > 60 Then
                        Over60 = Over60 + TotalAmount
                    Else
                        If DaysOLate > 30 Then
                            Over30 = Over30 + TotalAmount
                        End If
                    End If
                End If
            End If
        Next

        ' Current is not reduced by the bucket totals; it is exactly what CustomerBalance returns.
        Current = CustomerBalance(Customer)
        Return True

' On a runtime error the function returns False, and the description puts a line break after its
' prefix. Err is not cleared here.
PTErr:
        GetCustomerAging = Nothing
        varErrNo = Err.Number
        varErrDesc = "Could not receive customer aging:" & vbCrLf & Err.Description
    End Function

    ''' <summary>
    ''' Exports only the balance column, using the version-dependent id from CustomerBalanceEnum,
    ''' for one customer ID, and converts column 0 of row 1 with CDbl. Returns 0 for an empty ID,
    ''' for zero or several rows, on export errors, and through PTErr when the text is not numeric.
    ''' </summary>
    Public Function CustomerBalance(ByRef ListID As String) As Double

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr
        Dim bReturn As Double
        bReturn = 0
        If Len(ListID) > 0 Then
            'First, create and export objPT.
            With objPT
                If Not .CreateExporter(PeachwIEObj.peachwIEObjCustomerList) Then
                    ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in CustomerBalance")
                    bReturn = 0
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                .AddToExportFieldList(Me.CustomerBalanceEnum) 'begin balance

                .SetFilterValue(PeachwIEObjCustomerListFilter.peachwIEObjCustomerListFilter_CustomerId, 0, ListID, ListID)

                .Export()

                If .ErrNumber <> 0 Then
                    varErrNo = .ErrNumber
                    varErrDesc = .ErrDescription
                    Return 0
                End If

                .ResultsLoad(aResult)
                If Me.ResultCount = 1 Then
                    bReturn = CDbl(Me.ResultValue(1, 0))
                End If
            End With 'objPT
        End If
        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Customer balance: " & Err.Description
        Err.Clear()
        Return 0
    End Function

    ''' <summary>
    ''' Imports one cash receipt with a single line applied to one invoice. The amount is rounded to
    ''' 2 places for the cash field and sent negated for both the total paid and the line amount,
    ''' with "0" in the discount position. For 100.456, the record holds "100.46", "-100.46" and
    ''' "-100.46". Returns True on success; a runtime error returns False without clearing Err.
    ''' </summary>
    Public Function CashReceiptPost(ByRef CustomerID As String, ByRef CustomerName As String, _
            ByRef Reference As String, ByRef paydate As String, ByRef PayMethod As String, _
            ByRef CashAccount As String, ByRef CashAmount As Double, _
            ByRef Invoice As String, ByRef ReceiptNumber As String) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr

        Dim Record(12) As String
        Dim imCustomerID As PeachwIEObj

        'First add to the IE buffer.
        With objPT

            .BeginImportList(False)

            Record(0) = CustomerID 'CustID
            Record(1) = CustomerName 'CustomerName
            Record(2) = Reference 'Reference
            Record(3) = paydate 'Payment Date
            Record(4) = PayMethod 'PayMethod
            Record(5) = CashAccount 'CashAcctID
            ' Math.Round rounds halfway values to even by default, so 0.125 becomes 0.12. The
            ' Double result is then turned into text implicitly.
            Record(6) = System.Math.Round(CashAmount, 2) 'CashAmount
            Record(7) = -System.Math.Round(CashAmount, 2) 'TotalPaid            
            Record(8) = "1" 'NumDist
            Record(9) = Invoice
            Record(10) = "0" 'Amount to apply  
            Record(11) = -System.Math.Round(CashAmount, 2) 'Amount to credit
            Record(12) = ReceiptNumber 'Receipt #
            .AddToImportList(Record, False)
            .CommitImportList(False)

            'Now, do the actual import.
            With objPT
                If Not .CreateImporter(PeachwIEObj.peachwIEObjCashReceiptsJournal, False) Then

                    ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in CashReceiptPost")
                    CashReceiptPost = False
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_CustomerId) 'CustID
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_CustomerName)  'Bill-to name
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_Reference)  ' Ref
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_Date) 'Pay Date
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_PayMethod) 'Pay method
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_CashAccountId) 'cash account
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_CashAmount) 'amount
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_TotalPaidOnInvoices) 'total paid
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_NumberOfDistributions) 'num dist
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_InvoicePaid) 'invoice
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_DiscountAmount) 'line apply
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_Amount) 'line credit
                .AddToImportFieldList(PeachwIEObjCashReceiptsJournalField.peachwIEObjCashReceiptsJournalField_ReceiptNumber) 'rcpt

                If Not .Import(False) Then
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    CashReceiptPost = False
                    Exit Function
                End If

            End With 'objPT -- because you cannot define it as imCustomerID

        End With 'objPT

        Return True

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Cash receipt post: " & Err.Description

    End Function

    ''' <summary>
    ''' Exercises the list and validate calls. For items, customers and vendors, it exports the full
    ''' list, copies each row's ID (column 0) into cFields, then validates every ID and writes one
    ''' debug line per ID, marking failures. The IDs are copied first because each validate call
    ''' reloads aResult. Any runtime error ends the test silently.
    ''' </summary>
    Public Sub LinkTest()

        On Error GoTo PTErr

        Dim cFields() As String
        Dim nField As Short

        If Me.ItemList Then
            ' cFields gets ResultCount + 1 elements, so IDs sit at 1 to ResultCount, matching the
            ' result row numbers.
            ReDim cFields(ResultCount())
            For nField = 1 To CShort(ResultCount())
                cFields(nField) = Me.ResultValue(nField, 0)
            Next
            For nField = 1 To UBound(cFields)
                If Not Me.ValidateItem(cFields(nField)) Then
                    System.Diagnostics.Debug.WriteLine("  ** Error")
                Else
                    System.Diagnostics.Debug.WriteLine("")
                End If
            Next
        End If

        If Me.CustomerList("") Then
            ReDim cFields(ResultCount())
            For nField = 1 To CShort(ResultCount())
                cFields(nField) = Me.ResultValue(nField, 0)
            Next
            For nField = 1 To UBound(cFields)
                If Not Me.ValidateCustomer(cFields(nField)) Then
                    System.Diagnostics.Debug.WriteLine("  ** Error")
                Else
                    System.Diagnostics.Debug.WriteLine("")
                End If
            Next
        End If

        If Me.VendorList("") Then
            ReDim cFields(ResultCount())
            For nField = 1 To CShort(ResultCount())
                cFields(nField) = Me.ResultValue(nField, 0)
            Next
            For nField = 1 To UBound(cFields)
                If Not Me.ValidateVendor(cFields(nField)) Then
                    System.Diagnostics.Debug.WriteLine("  ** Error")
                Else
                    System.Diagnostics.Debug.WriteLine("")
                End If
            Next
        End If
        Exit Sub

PTErr:
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Exports every job with seven columns and no filter. Returns True when any row comes back.
    ''' </summary>
    Public Function JobList() As Boolean
        ' Checks the Job list to make sure the item needed exists

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr
        Dim bReturn As Boolean = False

        'First, create and export objPT.
        With objPT
            If Not .CreateExporter(PeachwIEObj.peachwIEObjJobList) Then
                ShowMessageBox("Peachtree exporter was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in JobList")
                bReturn = False
                varErrNo = (.ErrNumber)
                varErrDesc = (.ErrDescription)
                Exit Function
            End If

            .AddToExportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_JobId)
            .AddToExportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_JobDescription)
            .AddToExportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_Inactive)
            .AddToExportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_Supervisor)
            .AddToExportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_CustomerId)
            .AddToExportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_StartDate)
            .AddToExportFieldList(PeachwIEObjJobListField.peachwIEObjJobListField_EndDate)

            .Export()

            If .ErrNumber <> 0 Then
                varErrNo = .ErrNumber
                varErrDesc = .ErrDescription
                Return False
            End If

            .ResultsLoad(aResult)

            If Me.ResultCount > 0 Then bReturn = True

        End With 'objPT

        Return bReturn

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Job list: " & Err.Description
        Err.Clear()
    End Function

    Public Function ValidateCurrentCompany() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Runs when the connector raises Disconnected. Deinit then releases it and clears Opened, so
    ''' later calls fail until Init reconnects.
    ''' </summary>
    Private Sub objPT_Disconnected() Handles objPT.Disconnected
        ' Peachtree has dropped the conenctor, throw any object reference
        Deinit()
    End Sub

    ''' <summary>
    ''' Imports one employee record with 18 values matching the 18 registered fields. The display
    ''' name is built from first name, middle initial and last name, and the three parts are also
    ''' sent separately at the end. IsEmployee and Inactive pass through BoolConv unchanged. Returns
    ''' True on success.
    ''' </summary>
    Public Function EmployeePost(ByVal ListID As String, ByVal FirstName As String, ByVal LastName As String, _
            ByVal MiddleInit As String, ByVal Addr1 As String, ByVal Addr2 As String, ByVal City As String, _
            ByVal State As String, ByVal Zip As String, ByVal Country As String, ByVal SSN As String, _
            ByVal Phone As String, ByVal Email As String, ByVal HireDate As String, ByVal TerminationDate As String, _
            ByVal IsEmployee As Boolean, ByVal Inactive As Boolean) As Boolean

        varErrNo = 0
        varErrDesc = ""
        If Not ValidateCurrentCompany() Then Return Nothing
        On Error GoTo PTErr
        Dim Record(17) As String

        'First add to the IE buffer.
        With objPT

            .BeginImportList(False)

            Record(0) = ListID
            ' LTrim reduces an empty middle initial to nothing, giving "First Last" with a single
            ' space, while a middle initial "Q" gives "First Q Last". An empty FirstName leaves "Q
            ' Last", because the outer LTrim calls remove the leading blank.
            Record(1) = LTrim(LTrim(FirstName & " " & LTrim(MiddleInit & " ") & LastName))
            Record(2) = BoolConv(IsEmployee)
            Record(3) = BoolConv(Inactive)
            Record(4) = Addr1
            Record(5) = Addr2
            Record(6) = City
            Record(7) = State
            Record(8) = Zip
            Record(9) = Country
            Record(10) = SSN
            Record(11) = Phone
            Record(12) = Email
            Record(13) = HireDate
            Record(14) = TerminationDate
            Record(15) = FirstName
            Record(16) = LastName
            Record(17) = MiddleInit

            .AddToImportList(Record, False)
            .CommitImportList(False)

            'Now, do the actual import.
            With objPT
                If Not .CreateImporter(PeachwIEObj.peachwIEObjEmployeeList, False) Then
                    ShowMessageBox("Peachtree importer was not created: " & .ErrNumber & " " & .ErrDescription, MsgBoxStyle.Critical, "Error in Employee Post")
                    EmployeePost = False
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    Exit Function
                End If

                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeID) 'employee ID
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeName)  'Employee name
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_Employee)  'Employee true or false
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_Inactive)  'Inactive
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressLine1) 'Address 1
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressLine2) 'Address 2
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressCity) 'City
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressState) 'State
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeAddressZip) 'Zip Code
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeCountry) 'Country
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeSSN) 'SSN
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_Phone) 'Phone Number
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_Email) 'Email
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_HireDate) 'Hire date
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_TermDate) 'Termination date
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeFirstName) 'First Name
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeLastName) 'Last Name
                .AddToImportFieldList(PeachwIEObjEmployeeListField.peachwIEObjEmployeeListField_EmployeeMiddleInitial) 'MI
                If Not .Import(False) Then
                    varErrNo = (.ErrNumber)
                    varErrDesc = (.ErrDescription)
                    EmployeePost = False
                    Exit Function
                End If

            End With 'objPT -- because you cannot define it as imEmployeeID
        End With 'objPT
        EmployeePost = True
        Exit Function

PTErr:
        varErrNo = Err.Number
        varErrDesc = "Employee post: " & Err.Description
        EmployeePost = Nothing
        Err.Clear()
    End Function

    ''' <summary>
    ''' Checks an employee ID by running EmployeeList with it as an ID range filter and accepting
    ''' one or more rows. Empty keys return False without an export. The export replaces aResult
    ''' like any other list call.
    ''' </summary>
    Public Function ValidateEmployee(ByVal AcctKey As String) As Boolean
        If Len(AcctKey) = 0 Then
            ValidateEmployee = False
        Else
            Dim bReturn As Boolean = False
            If Me.EmployeeList(AcctKey) Then
                If Me.ResultCount > 0 Then bReturn = True
            End If
            ValidateEmployee = bReturn
        End If
    End Function

    ''' <summary>
    ''' Server version recorded by the last successful Init; otherwise 0.
    ''' </summary>
    Public Function Version() As Integer
        Return m_Version
    End Function

    ''' <summary>
    ''' Holds a properties object supplied by the host; this class only stores it and returns it.
    ''' </summary>
    Public Property PropertiesObject() As ESCProperties
        Get
            Return m_objProperties
        End Get
        Set(ByVal Value As ESCProperties)
            m_objProperties = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds a database connection supplied by the host; this class only stores it and returns it.
    ''' </summary>
    Public Property ConnectionObject() As SolveTia.DatabaseConnection
        Get
            Return m_objConn
        End Get
        Set(ByVal Value As SolveTia.DatabaseConnection)
            m_objConn = Value
        End Set
    End Property

#Region "Enumerations"

    Enum PeachwIEFileType
        peachwIEFileTypeCSV = 0
        peachwIEFileTypeXML = 1
        peachwIEFileTypeNumTypes = 2
    End Enum

    Enum PeachwExpFileExistsOpt
        peachwExpFileExistsOpt_OverwriteAfterAsking = 0
        peachwExpFileExistsOpt_OverwriteWithoutAsking = 1
        peachwExpFileExistsOpt_AppendAfterAsking = 2
        peachwExpFileExistsOpt_AppendWithoutAsking = 3
        peachwExpFileExistsOpt_CancelWithoutAsking = 4
        peachwExpFileExistsOpt_NumOptions = 5
    End Enum


    ''' <summary>
    ''' Operations passed to SetFilterValue. Several list and validate methods pass a literal 0,
    ''' which is Range here, with the same value as both bounds to match a single ID. AccountList,
    ''' ValidateAccount, PhaseList and CostCodeList use EqualTo with only a first value.
    ''' </summary>
    Enum PeachwIEFilterOperation
        peachwIEFilterOperationRange = 0
        peachwIEFilterOperationEqualTo = 1
        peachwIEFilterOperationMask = 2
        peachwIEFilterOperationAll = 3
        peachwIEFilterOperationNotEqualTo = 4
        peachwIEFilterOperationNumOperations = 5
    End Enum


    ''' <summary>
    ''' Ids of the lists and journals opened with CreateImporter and CreateExporter. The numbers are
    ''' passed as they are, so they are not sequential, and changing one changes which list is
    ''' opened.
    ''' </summary>
    Enum PeachwIEObj
        peachwIEObjTimeTicketRegister = 27
        peachwIEObjVendorList = 0
        peachwIEObjPurchaseJournal = 1
        peachwIEObjCustomerList = 4
        peachwIEObjSalesJournal = 5
        peachwIEObjSalesTaxCodes = 7
        peachwIEObjInventoryItemsList = 17
        peachwIEObjItemTaxTypes = 21
        peachwIEObjJobList = 22
        peachwIEObjPhaseList = 23
        peachwIEObjCostCodeList = 24
        peachwIEObjEmployeeList = 25
        peachwIEObjChartOfAccounts = 14
        peachwIEObjDefaultAccounts = 12
        peachwIEObjGeneralJournal = 15
        peachwIEObjCashReceiptsJournal = 6
    End Enum


    '------------------------------------------------------------------------------------------
    'Vendor List enumeration
    Enum PeachwIEObjVendorListField
        ''' <summary>
        ''' Vendor field ids used by VendorPost, VendorList and ValidateVendor. The numbering has
        ''' gaps (10, 16 and 18, and everything between 26 and 123), and this class registers only
        ''' the members declared here.
        ''' </summary>
        peachwIEObjVendorListField_VendorId = 0
        peachwIEObjVendorListField_VendorName = 1
        peachwIEObjVendorListField_VendorInactive = 2
        peachwIEObjVendorListField_VendorContact = 3
        peachwIEObjVendorListField_VendorAddressLine1 = 4
        peachwIEObjVendorListField_VendorAddressLine2 = 5
        peachwIEObjVendorListField_VendorCity = 6
        peachwIEObjVendorListField_VendorState = 7
        peachwIEObjVendorListField_VendorZip = 8
        peachwIEObjVendorListField_VendorCountry = 9
        peachwIEObjVendorListField_Vendor1099Type = 11
        peachwIEObjVendorListField_VendorPhone1 = 12
        peachwIEObjVendorListField_VendorPhone2 = 13
        peachwIEObjVendorListField_VendorFax = 14
        peachwIEObjVendorListField_VendorUsualPurch = 15 ' remember to un account import:AccountGroupId'
        peachwIEObjVendorListField_VendorOurAccountId = 17 ' vendor G/L account- which is ap account'
        peachwIEObjVendorListField_VendorUseStdTerms = 19
        peachwIEObjVendorListField_VendorCODTerms = 20
        peachwIEObjVendorListField_VendorPrePayTerms = 21
        peachwIEObjVendorListField_VendorDayIsActual = 22
        peachwIEObjVendorListField_VendorDueDays = 23
        peachwIEObjVendorListField_VendorDiscountDays = 24
        peachwIEObjVendorListField_VendorDiscountPercent = 25
        peachwIEObjVendorListField_VendorCreditLimit = 26
        peachwIEObjVendorListField_VendorEmail = 123
    End Enum

    ''' <summary>
    ''' Vendor filters; only VendorId is used, always as a one-value range.
    ''' </summary>
    Enum PeachwIEObjVendorListFilter
        peachwIEObjVendorListFilter_VendorId = 0
        peachwIEObjVendorListFilter_VendorName = 1
        peachwIEObjVendorListFilter_Type = 2
        peachwIEObjVendorListFilter_ActiveFlag = 3
        peachwIEObjVendorListFilter_NumFilters = 4
    End Enum

    '------------------------------------------------------------------------------------------

    Enum PeachwIEObjPurchaseJournalField
        ''' <summary>
        ''' Field ids that BillPost registers. The declared numbers are not in the order BillPost
        ''' registers them; BillAddLine fills its record in BillPost's call order, from
        ''' NumberOfDistributions first to PurchaseOrderNote last.
        ''' </summary>
        peachwIEObjPurchaseJournalField_VendorId = 0
        peachwIEObjPurchaseJournalField_InvoiceNumber = 2
        peachwIEObjPurchaseJournalField_Date = 3
        peachwIEObjPurchaseJournalField_ShipToName = 8
        peachwIEObjPurchaseJournalField_ShipToAddressLine1 = 9
        peachwIEObjPurchaseJournalField_ShipToAddressLine2 = 10
        peachwIEObjPurchaseJournalField_ShipToCity = 11
        peachwIEObjPurchaseJournalField_ShipToState = 12
        peachwIEObjPurchaseJournalField_ShipToZip = 13
        peachwIEObjPurchaseJournalField_ShipToCountry = 14
        peachwIEObjPurchaseJournalField_DateDue = 15
        peachwIEObjPurchaseJournalField_DiscountDate = 16
        peachwIEObjPurchaseJournalField_DiscountAmount = 17
        peachwIEObjPurchaseJournalField_ShipVia = 20
        peachwIEObjPurchaseJournalField_Quantity = 29
        peachwIEObjPurchaseJournalField_ItemId = 30
        peachwIEObjPurchaseJournalField_Description = 31
        peachwIEObjPurchaseJournalField_GLAccountId = 32
        peachwIEObjPurchaseJournalField_UnitPrice = 33
        peachwIEObjPurchaseJournalField_Amount = 34
        peachwIEObjPurchaseJournalField_JobId = 35
        peachwIEObjPurchaseJournalField_IsCreditMemo = 42
        peachwIEObjPurchaseJournalField_APAccountId = 18
        peachwIEObjPurchaseJournalField_DisplayedTerms = 40
        peachwIEObjPurchaseJournalField_PurchaseOrderNote = 21
        peachwIEObjPurchaseJournalField_NumberOfDistributions = 25
    End Enum

    ''' <summary>
    ''' The seven general-journal columns, used for import by JournalEntryPost and for export by
    ''' JournalList in the same order.
    ''' </summary>
    Enum PeachwIEObjGeneralJournalField
        peachwIEObjGeneralJournalField_TransactionDate = 0
        peachwIEObjGeneralJournalField_TransactionReference = 1
        peachwIEObjGeneralJournalField_NumberOfDistributions = 3
        peachwIEObjGeneralJournalField_GLAccountId = 4
        peachwIEObjGeneralJournalField_TransactionDescription = 5
        peachwIEObjGeneralJournalField_TransactionAmount = 6
        peachwIEObjGeneralJournalField_JobId = 7
    End Enum

    ''' <summary>
    ''' Only TransactionReference is used, by JournalList, as a one-value range.
    ''' </summary>
    Enum PeachwIEObjGeneralJournalFilter
        peachwIEObjGeneralJournalFilter_TransactionReference = 0
        peachwIEObjGeneralJournalFilter_PostedTransaction = 1
        peachwIEObjGeneralJournalFilter_NumFilters = 2
    End Enum


    '------------------------------------------------------------------------------------------------
    'Sales Journal Field
    Enum PeachwIEObjSalesJournalField
        ''' <summary>
        ''' Sales journal column ids. InvoicePost registers 31 of them and SalesJournalList exports
        ''' 61, each in its own call order.
        ''' </summary>
        peachwIEObjSalesJournalField_CustomerId = 0
        peachwIEObjSalesJournalField_CustomerName = 1
        peachwIEObjSalesJournalField_InvoiceNumber = 2
        peachwIEObjSalesJournalField_Date = 3
        peachwIEObjSalesJournalField_Quote = 4
        peachwIEObjSalesJournalField_QuoteNumber = 5
        peachwIEObjSalesJournalField_QuoteGoodThruDate = 6
        peachwIEObjSalesJournalField_DropShip = 7
        peachwIEObjSalesJournalField_ShipToName = 8
        peachwIEObjSalesJournalField_ShipToAddressLine1 = 9
        peachwIEObjSalesJournalField_ShipToAddressLine2 = 10
        peachwIEObjSalesJournalField_ShipToCity = 11
        peachwIEObjSalesJournalField_ShipToState = 12
        peachwIEObjSalesJournalField_ShipToZip = 13
        peachwIEObjSalesJournalField_ShipToCountry = 14
        peachwIEObjSalesJournalField_CustomerPurchaseOrder = 15
        peachwIEObjSalesJournalField_ShipVia = 16
        peachwIEObjSalesJournalField_ShipDate = 17
        peachwIEObjSalesJournalField_DateDue = 18
        peachwIEObjSalesJournalField_DiscountAmount = 19
        peachwIEObjSalesJournalField_DiscountDate = 20
        peachwIEObjSalesJournalField_DisplayedTerms = 21
        peachwIEObjSalesJournalField_SalesRepId = 22
        peachwIEObjSalesJournalField_ARAccountId = 23
        peachwIEObjSalesJournalField_ARAmount = 24
        peachwIEObjSalesJournalField_SalesTaxCode = 25
        peachwIEObjSalesJournalField_InvoiceNote = 26
        peachwIEObjSalesJournalField_NotePrintsAfterLineItems = 27
        peachwIEObjSalesJournalField_StatementNote = 28
        peachwIEObjSalesJournalField_StatementNotePrintsBeforeInvoiceRef = 29
        peachwIEObjSalesJournalField_BeginningBalanceTransaction = 30
        peachwIEObjSalesJournalField_DateClearedInAccountRec = 31
        peachwIEObjSalesJournalField_NumberOfDistributions = 32
        peachwIEObjSalesJournalField_ApplyToSalesOrder = 33
        peachwIEObjSalesJournalField_SalesOrderNumber = 34
        peachwIEObjSalesJournalField_SalesOrderDistNum = 35
        peachwIEObjSalesJournalField_Quantity = 36
        peachwIEObjSalesJournalField_ItemId = 37
        peachwIEObjSalesJournalField_Description = 38
        peachwIEObjSalesJournalField_GLAccountId = 39
        peachwIEObjSalesJournalField_UnitPrice = 40
        peachwIEObjSalesJournalField_TaxType = 41
        peachwIEObjSalesJournalField_Amount = 42
        peachwIEObjSalesJournalField_InventoryAccountId = 43
        peachwIEObjSalesJournalField_CostOfSalesAccountId = 44
        peachwIEObjSalesJournalField_CostOfSalesAmount = 45
        peachwIEObjSalesJournalField_JobId = 46
        peachwIEObjSalesJournalField_SalesTaxAuthority = 47
        peachwIEObjSalesJournalField_TransactionPeriod = 48
        peachwIEObjSalesJournalField_TransactionNumber = 49
        peachwIEObjSalesJournalField_ReceiptNum = 50
        peachwIEObjSalesJournalField_InvoiceNote2 = 51
        peachwIEObjSalesJournalField_ShipByDate = 52
        peachwIEObjSalesJournalField_TransactionGUID = 53
        peachwIEObjSalesJournalField_UPCSKU = 54
        peachwIEObjSalesJournalField_Weight = 55
        peachwIEObjSalesJournalField_ApplyToInvoiceNumber = 56
        peachwIEObjSalesJournalField_ReturnAuthorization = 57
        peachwIEObjSalesJournalField_InvoiceDistNum = 58
        peachwIEObjSalesJournalField_ApplyToInvoiceDistNum = 59
        peachwIEObjSalesJournalField_IsCreditMemo = 60
        peachwIEObjSalesJournalField_ItemGUID = 64
    End Enum

    '------------------------------------------------------------------------------------------------

    Enum PeachwIEObjCashReceiptsJournalField
        ''' <summary>
        ''' Unlike the other field enums, this one starts at 1, not 0. CashReceiptPost registers all
        ''' 13 members in declaration order.
        ''' </summary>
        peachwIEObjCashReceiptsJournalField_CustomerId = (1)
        peachwIEObjCashReceiptsJournalField_CustomerName = (2)
        peachwIEObjCashReceiptsJournalField_Reference = (3)
        peachwIEObjCashReceiptsJournalField_Date = (4)
        peachwIEObjCashReceiptsJournalField_PayMethod = (5)
        peachwIEObjCashReceiptsJournalField_CashAccountId = (6)
        peachwIEObjCashReceiptsJournalField_CashAmount = (7)
        peachwIEObjCashReceiptsJournalField_TotalPaidOnInvoices = 10
        peachwIEObjCashReceiptsJournalField_NumberOfDistributions = 15
        peachwIEObjCashReceiptsJournalField_InvoicePaid = 16
        peachwIEObjCashReceiptsJournalField_DiscountAmount = 17
        peachwIEObjCashReceiptsJournalField_Amount = 24
        peachwIEObjCashReceiptsJournalField_ReceiptNumber = 32
    End Enum

    ''' <summary>
    ''' Item field ids used by ItemPost, ItemList and ValidateItem. ItemPost registers
    ''' InventoryAccountId and InvChgAccountId only when an inventory account is given, and
    ''' SalesAccountId only when a sales account is given.
    ''' </summary>
    Enum PeachwIEObjInventoryItemsListField
        peachwIEObjInventoryItemsListField_ItemId = 0
        peachwIEObjInventoryItemsListField_ItemDescription = 1
        peachwIEObjInventoryItemsListField_Class = 2
        peachwIEObjInventoryItemsListField_Inactive = 3
        peachwIEObjInventoryItemsListField_SalesDesc = 4
        peachwIEObjInventoryItemsListField_PurchaseDesc = 6
        peachwIEObjInventoryItemsListField_UnitPrice1 = 7
        peachwIEObjInventoryItemsListField_UnitPrice2 = 8
        peachwIEObjInventoryItemsListField_UnitPrice3 = 9
        peachwIEObjInventoryItemsListField_UnitOfMeasure = 17
        peachwIEObjInventoryItemsListField_SalesTaxType = 24
        peachwIEObjInventoryItemsListField_InventoryAccountId = 20
        peachwIEObjInventoryItemsListField_InvChgAccountId = 21
        peachwIEObjInventoryItemsListField_LaborCost = 23
        peachwIEObjInventoryItemsListField_SalesAccountId = 19
        peachwIEObjInventoryItemsListField_ReorderPoint = 27
        peachwIEObjInventoryItemsListField_OrderQuantity = 28
        peachwIEObjInventoryItemsListField_PrimeVendor = 29
    End Enum

    ''' <summary>
    ''' Item filters; only ItemId is used, by ValidateItem, as a one-value range.
    ''' </summary>
    Enum PeachwIEObjInventoryItemsListFilter
        peachwIEObjInventoryItemsListFilter_ItemId = 0
        peachwIEObjInventoryItemsListFilter_ItemDescription = 1
        peachwIEObjInventoryItemsListFilter_ActiveFlag = 2
        peachwIEObjInventoryItemsListFilter_ItemClass = 3
        peachwIEObjInventoryItemsListFilter_ItemType = 4
        peachwIEObjInventoryItemsListFilter_ItemClassNoActivity = 5
        peachwIEObjInventoryItemsListFilter_ItemClassToExclude = 6
        peachwIEObjInventoryItemsListFilter_ItemClassNoStockNoAssemblies = 7
        peachwIEObjInventoryItemsListFilter_ItemClassNoActivityNoStockNoAssemblies = 8
        peachwIEObjInventoryItemsListFilter_ItemClassSerialized = 9
        peachwIEObjInventoryItemsListFilter_NumFilters = 10
    End Enum

    ''' <summary>
    ''' The three item tax type columns that TaxTypesList exports.
    ''' </summary>
    Enum PeachwIEObjItemTaxTypesField
        peachwIEObjItemTaxTypesField_Number = 0
        peachwIEObjItemTaxTypesField_ItemTaxType = 1
        peachwIEObjItemTaxTypesField_IsTaxable = 2
        peachwIEObjItemTaxTypesField_NumFields = 3
    End Enum

    ''' <summary>
    ''' The account columns used by AccountList, AccountPost and ValidateAccount. ValidateAccount
    ''' exports only GeneralLedgerId and reads it as column 0.
    ''' </summary>
    Enum PeachwIEObjChartOfAccountsField
        peachwIEObjChartOfAccountsField_GeneralLedgerId = 0
        peachwIEObjChartOfAccountsField_GeneralLedgerDescription = 1
        peachwIEObjChartOfAccountsField_Type = 2
    End Enum

    ''' <summary>
    ''' Account filters; IncludeAccountsWithZeroActivity is set to "Yes" by both AccountList and
    ''' ValidateAccount.
    ''' </summary>
    Enum PeachwIEObjChartOfAccountsFilter
        peachwIEObjChartOfAccountsFilter_GeneralLedgerId = 0
        peachwIEObjChartOfAccountsFilter_GeneralLedgerDescription = 1
        peachwIEObjChartOfAccountsFilter_DepartmentMask = 2
        peachwIEObjChartOfAccountsFilter_AccountType = 3
        peachwIEObjChartOfAccountsFilter_ActiveFlag = 4
        peachwIEObjChartOfAccountsFilter_IncludeAccountsWithZeroActivity = 5
        peachwIEObjChartOfAccountsFilter_NumFilters = 6
    End Enum

    Enum PeachwIEObjChartOfAccountsSortBy
        peachwIEObjChartOfAccountsSortBy_GeneralLedgerId = 0
        peachwIEObjChartOfAccountsSortBy_GeneralLedgerDescription = 1
        peachwIEObjChartOfAccountsSortBy_NumSortBy = 2
    End Enum

    ''' <summary>
    ''' Sales journal filters. SalesJournalList uses InvoiceNumber or CustomerId, never both.
    ''' </summary>
    Enum PeachwIEObjSalesJournalFilter
        peachwIEObjSalesJournalFilter_InvoiceNumber = 0
        peachwIEObjSalesJournalFilter_CustomerId = 1
        peachwIEObjSalesJournalFilter_CustomerType = 2
        peachwIEObjSalesJournalFilter_TransactionPrinted = 3
        peachwIEObjSalesJournalFilter_TransactionType = 4
        peachwIEObjSalesJournalFilter_TransactionPosted = 5
        peachwIEObjSalesJournalFilter_NumFilters = 6
    End Enum

    ''' <summary>
    ''' The 11 tax code columns, all exported by SalesTaxCodeList.
    ''' </summary>
    Enum PeachwIEObjSalesTaxCodesField
        peachwIEObjSalesTaxCodesField_SalesTaxCodeId = 0
        peachwIEObjSalesTaxCodesField_SalesTaxCodeDescription = 1
        peachwIEObjSalesTaxCodesField_AuthId = 2
        peachwIEObjSalesTaxCodesField_AuthDescription = 3
        peachwIEObjSalesTaxCodesField_TaxRate = 4
        peachwIEObjSalesTaxCodesField_AccountId = 5
        peachwIEObjSalesTaxCodesField_AccountDescription = 6
        peachwIEObjSalesTaxCodesField_VendorId = 7
        peachwIEObjSalesTaxCodesField_VendorName = 8
        peachwIEObjSalesTaxCodesField_TaxFreight = 9
        peachwIEObjSalesTaxCodesField_GUID = 10
        peachwIEObjSalesTaxCodesField_NumFields = 11
    End Enum

    Enum PeachwIEObjSalesTaxCodesFilter
        peachwIEObjSalesTaxCodesFilter_SalesTaxCodeId = 0
        peachwIEObjSalesTaxCodesFilter_NumFilters = 1
    End Enum

    ''' <summary>
    ''' TimeTicketPostLow registers all 23 of these. BillRate (18) is declared after BillingStatus
    ''' (19), but TimeTicketPostLow registers BillType, then BillRate, then BillingStatus.
    ''' </summary>
    Enum PeachwIEObjTimeTicketRegisterField
        peachwIEObjTimeTicketRegisterField_EmployeeOrVendor = 0
        peachwIEObjTimeTicketRegisterField_RecordedById = 1
        peachwIEObjTimeTicketRegisterField_TicketNumber = 2
        peachwIEObjTimeTicketRegisterField_TicketDate = 3
        peachwIEObjTimeTicketRegisterField_UsedInSalesInvoice = 4
        peachwIEObjTimeTicketRegisterField_InvoiceNumUsed = 5
        peachwIEObjTimeTicketRegisterField_ItemId = 6
        peachwIEObjTimeTicketRegisterField_CustJobAdm = 7
        peachwIEObjTimeTicketRegisterField_CompletedForId = 8
        peachwIEObjTimeTicketRegisterField_PayLevel = 9
        peachwIEObjTimeTicketRegisterField_UsedInPayroll = 10
        peachwIEObjTimeTicketRegisterField_ManualTimedOp = 11
        peachwIEObjTimeTicketRegisterField_StartTime = 12
        peachwIEObjTimeTicketRegisterField_EndTime = 13
        peachwIEObjTimeTicketRegisterField_Break = 14
        peachwIEObjTimeTicketRegisterField_Duration = 15
        peachwIEObjTimeTicketRegisterField_Memo = 16
        peachwIEObjTimeTicketRegisterField_BillType = 17
        peachwIEObjTimeTicketRegisterField_BillingStatus = 19
        peachwIEObjTimeTicketRegisterField_BillRate = 18
        peachwIEObjTimeTicketRegisterField_UnitDuration = 20
        peachwIEObjTimeTicketRegisterField_BillAmount = 21
        peachwIEObjTimeTicketRegisterField_MemoSalesInvoice = 22
    End Enum

    ''' <summary>
    ''' ValidateAccountSetup exports these three, then reads them back by header name rather than by
    ''' these ids.
    ''' </summary>
    Enum PeachwIEObjDefaultAccountsField
        peachwIEObjDefaultAccountsField_ItemOnlyItemSalesAccountId = 11
        peachwIEObjDefaultAccountsField_ItemOnlyItemInventoryAccountId = 12
        peachwIEObjDefaultAccountsField_ItemOnlyItemCostOfSalesAccountId = 13
    End Enum

    ''' <summary>
    ''' Customer column ids. CustomerList exports all nine ship-to blocks, while CustomerPost
    ''' imports only ship-to 1. CustomerBalance (131) is the value CustomerBalanceEnum returns from
    ''' version 18 on, and the balance is always registered through that function rather than
    ''' through this member.
    ''' </summary>
    Enum PeachwIEObjCustomerListField
        peachwIEObjCustomerListField_CustomerId = 0
        peachwIEObjCustomerListField_CustomerName = 1
        peachwIEObjCustomerListField_CustomerContact = 4
        peachwIEObjCustomerListField_CustomerInactive = 3
        peachwIEObjCustomerListField_CustomerBillToAddressLine1 = 5
        peachwIEObjCustomerListField_CustomerBillToAddressLine2 = 6
        peachwIEObjCustomerListField_CustomerBillToCity = 7
        peachwIEObjCustomerListField_CustomerBillToState = 8
        peachwIEObjCustomerListField_CustomerBillToZip = 9
        peachwIEObjCustomerListField_CustomerBillToCountry = 10
        peachwIEObjCustomerListField_CustomerBillToTaxCode = 11
        peachwIEObjCustomerListField_CustomerShipTo1Name = 12
        peachwIEObjCustomerListField_CustomerShipTo1AddressLine1 = 13
        peachwIEObjCustomerListField_CustomerShipTo1AddressLine2 = 14
        peachwIEObjCustomerListField_CustomerShipTo1City = 15
        peachwIEObjCustomerListField_CustomerShipTo1State = 16
        peachwIEObjCustomerListField_CustomerShipTo1Zip = 17
        peachwIEObjCustomerListField_CustomerShipTo1Country = 18
        peachwIEObjCustomerListField_CustomerShipTo1TaxCode = 19
        peachwIEObjCustomerListField_CustomerShipTo2Name = 20
        peachwIEObjCustomerListField_CustomerShipTo2AddressLine1 = 21
        peachwIEObjCustomerListField_CustomerShipTo2AddressLine2 = 22
        peachwIEObjCustomerListField_CustomerShipTo2City = 23
        peachwIEObjCustomerListField_CustomerShipTo2State = 24
        peachwIEObjCustomerListField_CustomerShipTo2Zip = 25
        peachwIEObjCustomerListField_CustomerShipTo2Country = 26
        peachwIEObjCustomerListField_CustomerShipTo2TaxCode = 27
        peachwIEObjCustomerListField_CustomerShipTo3Name = 28
        peachwIEObjCustomerListField_CustomerShipTo3AddressLine1 = 29
        peachwIEObjCustomerListField_CustomerShipTo3AddressLine2 = 30
        peachwIEObjCustomerListField_CustomerShipTo3City = 31
        peachwIEObjCustomerListField_CustomerShipTo3State = 32
        peachwIEObjCustomerListField_CustomerShipTo3Zip = 33
        peachwIEObjCustomerListField_CustomerShipTo3Country = 34
        peachwIEObjCustomerListField_CustomerShipTo3TaxCode = 35
        peachwIEObjCustomerListField_CustomerShipTo4Name = 36
        peachwIEObjCustomerListField_CustomerShipTo4AddressLine1 = 37
        peachwIEObjCustomerListField_CustomerShipTo4AddressLine2 = 38
        peachwIEObjCustomerListField_CustomerShipTo4City = 39
        peachwIEObjCustomerListField_CustomerShipTo4State = 40
        peachwIEObjCustomerListField_CustomerShipTo4Zip = 41
        peachwIEObjCustomerListField_CustomerShipTo4Country = 42
        peachwIEObjCustomerListField_CustomerShipTo4TaxCode = 43
        peachwIEObjCustomerListField_CustomerShipTo5Name = 44
        peachwIEObjCustomerListField_CustomerShipTo5AddressLine1 = 45
        peachwIEObjCustomerListField_CustomerShipTo5AddressLine2 = 46
        peachwIEObjCustomerListField_CustomerShipTo5City = 47
        peachwIEObjCustomerListField_CustomerShipTo5State = 48
        peachwIEObjCustomerListField_CustomerShipTo5Zip = 49
        peachwIEObjCustomerListField_CustomerShipTo5Country = 50
        peachwIEObjCustomerListField_CustomerShipTo5TaxCode = 51
        peachwIEObjCustomerListField_CustomerShipTo6Name = 52
        peachwIEObjCustomerListField_CustomerShipTo6AddressLine1 = 53
        peachwIEObjCustomerListField_CustomerShipTo6AddressLine2 = 54
        peachwIEObjCustomerListField_CustomerShipTo6City = 55
        peachwIEObjCustomerListField_CustomerShipTo6State = 56
        peachwIEObjCustomerListField_CustomerShipTo6Zip = 57
        peachwIEObjCustomerListField_CustomerShipTo6Country = 58
        peachwIEObjCustomerListField_CustomerShipTo6TaxCode = 59
        peachwIEObjCustomerListField_CustomerShipTo7Name = 60
        peachwIEObjCustomerListField_CustomerShipTo7AddressLine1 = 61
        peachwIEObjCustomerListField_CustomerShipTo7AddressLine2 = 62
        peachwIEObjCustomerListField_CustomerShipTo7City = 63
        peachwIEObjCustomerListField_CustomerShipTo7State = 64
        peachwIEObjCustomerListField_CustomerShipTo7Zip = 65
        peachwIEObjCustomerListField_CustomerShipTo7Country = 66
        peachwIEObjCustomerListField_CustomerShipTo7TaxCode = 67
        peachwIEObjCustomerListField_CustomerShipTo8Name = 68
        peachwIEObjCustomerListField_CustomerShipTo8AddressLine1 = 69
        peachwIEObjCustomerListField_CustomerShipTo8AddressLine2 = 70
        peachwIEObjCustomerListField_CustomerShipTo8City = 71
        peachwIEObjCustomerListField_CustomerShipTo8State = 72
        peachwIEObjCustomerListField_CustomerShipTo8Zip = 73
        peachwIEObjCustomerListField_CustomerShipTo8Country = 74
        peachwIEObjCustomerListField_CustomerShipTo8TaxCode = 75
        peachwIEObjCustomerListField_CustomerShipTo9Name = 76
        peachwIEObjCustomerListField_CustomerShipTo9AddressLine1 = 77
        peachwIEObjCustomerListField_CustomerShipTo9AddressLine2 = 78
        peachwIEObjCustomerListField_CustomerShipTo9City = 79
        peachwIEObjCustomerListField_CustomerShipTo9State = 80
        peachwIEObjCustomerListField_CustomerShipTo9Zip = 81
        peachwIEObjCustomerListField_CustomerShipTo9Country = 82
        peachwIEObjCustomerListField_CustomerShipTo9TaxCode = 83
        peachwIEObjCustomerListField_CustomerPhone1 = 85
        peachwIEObjCustomerListField_CustomerPhone2 = 86
        peachwIEObjCustomerListField_CustomerFax = 87
        peachwIEObjCustomerListField_CustomerEmail = 88
        peachwIEObjCustomerListField_CustomerUseStandardTerms = 95
        peachwIEObjCustomerListField_CustomerCODTerms = 96
        peachwIEObjCustomerListField_CustomerPrePayTerms = 97
        peachwIEObjCustomerListField_CustomerDayIsActual = 98
        peachwIEObjCustomerListField_CustomerDueDays = 99
        peachwIEObjCustomerListField_CustomerDiscountDays = 100
        peachwIEObjCustomerListField_CustomerDiscountPercent = 101
        peachwIEObjCustomerListField_CustomerChargeInt = 103
        peachwIEObjCustomerListField_CustomerCreditLimit = 102
        peachwIEObjCustomerListField_CustomerBalance = 131

    End Enum

    ''' <summary>
    ''' Customer filters; CustomerId is used as a one-value range by ValidateCustomer, CustomerList
    ''' and CustomerBalance.
    ''' </summary>
    Enum PeachwIEObjCustomerListFilter
        peachwIEObjCustomerListFilter_CustomerId = 0
        peachwIEObjCustomerListFilter_CustomerName = 1
        peachwIEObjCustomerListFilter_CustomerType = 2
        peachwIEObjCustomerListFilter_ActiveFlag = 3
        peachwIEObjCustomerListFilter_CustomerProspect = 4
        peachwIEObjCustomerListFilter_NumFilters = 5
    End Enum

    ''' <summary>
    ''' The eight job columns: JobPost imports all of them, JobList exports all but UsePhases, and
    ''' ValidateJob exports only JobId.
    ''' </summary>
    Enum PeachwIEObjJobListField
        peachwIEObjJobListField_JobId = 0
        peachwIEObjJobListField_JobDescription = 1
        peachwIEObjJobListField_UsePhases = 2
        peachwIEObjJobListField_Inactive = 3
        peachwIEObjJobListField_Supervisor = 4
        peachwIEObjJobListField_CustomerId = 5
        peachwIEObjJobListField_StartDate = 6
        peachwIEObjJobListField_EndDate = 7
    End Enum

    Enum PeachwIEObjJobListFilter
        peachwIEObjJobListFilter_JobId = 0
        peachwIEObjJobListFilter_JobDescription = 1
        peachwIEObjJobListFilter_JobMask = 2
        peachwIEObjJobListFilter_JobType = 3
        peachwIEObjJobListFilter_ActiveFlag = 4
        peachwIEObjJobListFilter_CustomerId = 5
        peachwIEObjJobListFilter_NumFilters = 6
    End Enum

    ''' <summary>
    ''' Employee column ids. EmployeePost imports 18 of them, and EmployeeList also exports
    ''' PayStatus.
    ''' </summary>
    Enum PeachwIEObjEmployeeListField
        peachwIEObjEmployeeListField_EmployeeID = 0
        peachwIEObjEmployeeListField_EmployeeName = 1
        peachwIEObjEmployeeListField_Employee = 3
        peachwIEObjEmployeeListField_Inactive = 4
        peachwIEObjEmployeeListField_EmployeeAddressLine1 = 5
        peachwIEObjEmployeeListField_EmployeeAddressLine2 = 6
        peachwIEObjEmployeeListField_EmployeeAddressCity = 7
        peachwIEObjEmployeeListField_EmployeeAddressState = 8
        peachwIEObjEmployeeListField_EmployeeAddressZip = 9
        peachwIEObjEmployeeListField_EmployeeCountry = 10
        peachwIEObjEmployeeListField_EmployeeSSN = 11
        peachwIEObjEmployeeListField_Phone = 13
        peachwIEObjEmployeeListField_Email = 14
        peachwIEObjEmployeeListField_HireDate = 31
        peachwIEObjEmployeeListField_TermDate = 32
        peachwIEObjEmployeeListField_EmployeeFirstName = 33
        peachwIEObjEmployeeListField_EmployeeLastName = 34
        peachwIEObjEmployeeListField_EmployeeMiddleInitial = 35
        peachwIEObjEmployeeListField_PayStatus = 43
    End Enum

    ''' <summary>
    ''' Employee filters; EmployeeList uses only EmployeeId, as a one-value range.
    ''' </summary>
    Enum PeachwIEObjEmployeeListFilter
        peachwIEObjEmployeeListFilter_EmployeeId = 0
        peachwIEObjEmployeeListFilter_EmployeeName = 1
        peachwIEObjEmployeeListFilter_ActiveFlag = 2
        peachwIEObjEmployeeListFilter_EmployeeOrSalesRep = 3
        peachwIEObjEmployeeListFilter_EmployeeType = 4
        peachwIEObjEmployeeListFilter_EmployeePaycheckType = 5
        peachwIEObjEmployeeListFilter_NumFilters = 6
    End Enum

    Enum PeachwIEObjPhaseListField
        peachwIEObjPhaseListField_PhaseId = 0
        peachwIEObjPhaseListField_PhaseDescription = 1
        peachwIEObjPhaseListField_CostType = 2
        peachwIEObjPhaseListField_PhaseHasCost = 3
        peachwIEObjPhaseListField_Inactive = 4
        peachwIEObjPhaseListField_NumFields = 5
    End Enum

    Enum PeachwIEObjPhaseListSortBy
        peachwIEObjPhaseListSortBy_PhaseId = 0
        peachwIEObjPhaseListSortBy_PhaseDescription = 1
        peachwIEObjPhaseListSortBy_NumSortBy = 2
    End Enum

    ''' <summary>
    ''' Phase filters; PhaseList sets ActiveFlag to "Active" and sorts by PhaseId.
    ''' </summary>
    Enum PeachwIEObjPhaseListFilter
        peachwIEObjPhaseListFilter_PhaseId = 0
        peachwIEObjPhaseListFilter_PhaseDescription = 1
        peachwIEObjPhaseListFilter_ActiveFlag = 2
        peachwIEObjPhaseListFilter_CostType = 3
        peachwIEObjPhaseListFilter_NumFilters = 4
    End Enum

    Enum PeachwIEObjCostCodeListField
        peachwIEObjCostCodeListField_CostCodeId = 0
        peachwIEObjCostCodeListField_CostCodeDescription = 1
        peachwIEObjCostCodeListField_CostCodeType = 2
        peachwIEObjCostCodeListField_Inactive = 3
        peachwIEObjCostCodeListField_NumFields = 4
    End Enum

    ''' <summary>
    ''' Cost code filters; CostCodeList sets ActiveFlag to "Active" and sorts by CostCodeId.
    ''' </summary>
    Enum PeachwIEObjCostCodeListFilter
        peachwIEObjCostCodeListFilter_CostCodeId = 0
        peachwIEObjCostCodeListFilter_CostCodeDescription = 1
        peachwIEObjCostCodeListFilter_ActiveFlag = 2
        peachwIEObjCostCodeListFilter_CostCodeType = 3
        peachwIEObjCostCodeListFilter_NumFilters = 4
    End Enum

    Enum PeachwIEObjCostCodeListSortBy
        peachwIEObjCostCodeListSortBy_CostCodeId = 0
        peachwIEObjCostCodeListSortBy_CostCodeDescription = 1
        peachwIEObjCostCodeListSortBy_NumSortBy = 2
    End Enum

#End Region


End Class
