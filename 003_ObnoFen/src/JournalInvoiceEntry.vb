'****************************************************************
' JournalInvoiceEntry encapsulates JournalEntry to take care of all
'   necessary details for a specific segment of journal Entry
'****************************************************************
Public Class JournalInvoiceEntry

    '****************************************************************
    'Member Variables
    '****************************************************************
    'The journal entry we are using
    Private m_objJournal As New JournalEntry

    'Current tax code
    Private m_szTaxCode As String

    'Current Job ID
    Private m_szJobID As String

    'Current DocNum
    Private m_szDocNum As String

    'Ref to Properties
    Private m_Properties As DorteRio = Nothing

    'Ref to database connection
    Private m_Conn As SolveTia.DatabaseConnection

    'Running total of taxes by vendor
    Private m_dTax1 As Double = 0
    Private m_dTax2 As Double = 0
    Private m_dTax3 As Double = 0
    Private m_dTax4 As Double = 0
    Private m_dTax5 As Double = 0
    Private m_dTax6 As Double = 0

    'Costs array
    Private Structure CostStructure
        Dim DebitAccount As String
        Dim CreditAccount As String
        ''' <summary>
        ''' Save posts this amount as given on DebitAccount and negated on CreditAccount. Units
        ''' follow the same signs.
        ''' </summary>
        Dim Amount As Double
        Dim DeptID As String
        Dim JobClassID As String
        Dim CostType As IJournalEntry.CostTypeEnum
        Dim Units As Double
        Dim Memo As String
    End Structure

    ''' <summary>
    ''' Always holds one empty slot past the last cost, so UBound equals the number of costs.
    ''' Example: after two distinct AddCost calls UBound is 2, the costs sit in slots 0 and 1, and
    ''' slot 2 is empty. ClearCost resets the array to just that empty slot.
    ''' </summary>
    Private m_Cost() As CostStructure

    'Debit array - no longer used but probably still built out in case need
    Private Structure DebitStructure
        Dim DebitAccount As String
        Dim Amount As Double
        Dim JobClassID As String
        Dim CostType As IJournalEntry.CostTypeEnum
        Dim Units As Double
        Dim Memo As String
    End Structure

    'Current receivable account
    Private m_szRecAccount As String = ""

    'Current department
    Private m_szDeptID As String = ""

    'Current agreement reserve ID
    Private m_AgreementReserveID As String = ""

    '****************************************************************
    'Public methods
    '****************************************************************

    '****************************************************************
    'Gets or sets the current agreement reserve ID.
    '****************************************************************
    Public Property AgreementReserveID()
        Get
            ' This property is untyped, so any value is stored. It stays in effect across
            ' documents until it is set again. Save and AddInvoiceLine copy it onto every line
            ' whose account equals the agreement reserve account setting.
            AgreementReserveID = m_AgreementReserveID
        End Get
        Set(ByVal value)
            m_AgreementReserveID = value
        End Set
    End Property

    '****************************************************************
    'ReadOnly - retrieves a reference to the journal entry not to
    '   be used at this level of abstraction
    '****************************************************************
    Public ReadOnly Property Journal() As IJournalEntry
        Get
            ' Lines added or changed through this reference are written by Save along with the
            ' lines built here.
            Journal = m_objJournal
        End Get
    End Property

    '****************************************************************
    'Adds a new invoice to the Journal Table
    '       TransID         =Trans ID to be used for maintaining
    '                         database relations (string)
    '       DocNum          =Invoice number
    '       JobID           =Job ID for this transaction
    '       InvoiceAmount   =Invoice amount
    '       TaxCode         =Tax code for generating GL entries
    '       DeptID          =Department for all detail GL entries
    '****************************************************************
    Public Sub AddInvoice(ByVal TransID As String, ByVal DocNum As String, ByVal JobID As String, ByVal InvoiceAmount As Double, ByVal TaxCode As String, ByVal DeptID As String)
        'Clear costs and rebuild the structure
        ClearCost()

        ' AddTransaction starts a new header. The fields below and the receivable line from
        ' WriteDebitValues belong to it.
        m_objJournal.AddTransaction()
        m_objJournal.HeaderTransID = TransID
        m_objJournal.Source = ILedger.GLSourceEnum.eSourceSales

        'Invoices can be credit memos so we flag them as such here
        'based on whether the transaction is an actual negative
        If InvoiceAmount < 0 Then
            ' A negative amount marks a credit memo. The amount keeps its sign, so -80 posts -80
            ' to receivables.
            m_objJournal.HeaderTransType = IJournalEntry.TransTypeEnum.eSalesCreditMemo
        Else
            m_objJournal.HeaderTransType = IJournalEntry.TransTypeEnum.eSalesInvoice
        End If

        m_objJournal.HeaderActive = True
        m_objJournal.HeaderTransDesc = "Invoice " & DocNum

        'Save the current DocNum, Job, and TaxCode information for use
        'in all entries
        m_szDocNum = DocNum
        m_szJobID = JobID
        m_szTaxCode = TaxCode

        ' The receivable line reads the saved DocNum and JobID, so those assignments must stay
        ' above this call.
        WriteDebitValues(TransID, DeptID, InvoiceAmount)

        'Reset taxes
        m_dTax1 = 0
        ' All six totals must be zero before the first AddInvoiceLine, because AddTaxLines posts
        ' whatever they hold.
        m_dTax2 = 0
        m_dTax3 = 0
        m_dTax4 = 0
        m_dTax5 = 0
        m_dTax6 = 0

    End Sub

    '****************************************************************
    'Edits an existing invoice in the Journal Table
    '       TransID         =Trans ID to be used for maintaining
    '                         database relations (string)
    '       DocNum          =Invoice number
    '       JobID           =Job ID for this transaction
    '       InvoiceAmount   =Invoice amount
    '       TaxCode         =Tax code for generating GL entries
    '       DeptID          =Department for all detail GL entries
    '****************************************************************
    Public Function EditInvoice(ByVal TransID As String, ByVal DocNum As String, ByVal JobID As String, ByVal InvoiceAmount As Double, ByVal TaxCode As String, ByVal DeptID As String) As Boolean
        'Clear costs and rebuild the structure
        ClearCost()

        'Reset taxes
        m_dTax1 = 0
        m_dTax2 = 0
        m_dTax3 = 0
        m_dTax4 = 0
        m_dTax5 = 0
        m_dTax6 = 0

        ' When EditTransaction fails, the journal is left as it was and the function returns
        ' False. The costs and tax totals were still cleared above.
        If m_objJournal.EditTransaction(TransID) Then

            'Clear detail we will rebuild
            m_objJournal.ClearLines()

            ' ClearLines above removes all old detail, including the previous receivable line, so
            ' the rebuild cannot post it twice.
            m_objJournal.Source = ILedger.GLSourceEnum.eSourceSales

            m_objJournal.HeaderTransType = IJournalEntry.TransTypeEnum.eSalesInvoice

            m_objJournal.HeaderActive = True
            m_objJournal.HeaderTransDesc = "Invoice " & DocNum

            'Save the current DocNum, Job, and TaxCode information for use
            'in all entries
            m_szDocNum = DocNum
            m_szJobID = JobID
            m_szTaxCode = TaxCode

            ' As in AddInvoice, DocNum and JobID must be saved before this call.
            WriteDebitValues(TransID, DeptID, InvoiceAmount)

            EditInvoice = True

        Else

            EditInvoice = False

        End If

    End Function

    '****************************************************************
    'Adds a new estimate to the Journal Table
    '       TransID         =Trans ID to be used for maintaining
    '                         database relations (string)
    '       DocNum          =Estimate number
    '       JobID           =Job ID for this transaction
    '       InvoiceAmount   =Estimate amount
    '       TaxCode         =Tax code for generating GL entries
    '       DeptID          =Department for all detail GL entries
    '****************************************************************
    Public Sub AddEstimate(ByVal TransID As String, ByVal DocNum As String, ByVal JobID As String, ByVal InvoiceAmount As Double, ByVal TaxCode As String, ByVal DeptID As String)
        'Clear costs and rebuild the structure
        ClearCost()

        m_objJournal.AddTransaction()
        m_objJournal.HeaderTransID = TransID
        m_objJournal.Source = ILedger.GLSourceEnum.eSourceEstimates
        m_objJournal.HeaderTransType = IJournalEntry.TransTypeEnum.eSalesEstimate
        ' Estimates are saved inactive under the estimates source. Save checks that source to skip
        ' the credit side of costs.
        m_objJournal.HeaderActive = False
        m_objJournal.HeaderTransDesc = "Quote " & DocNum

        'Save the current DocNum, Job, and TaxCode information for use
        'in all entries
        m_szDocNum = DocNum
        m_szJobID = JobID
        m_szTaxCode = TaxCode

        WriteDebitValues(TransID, DeptID, InvoiceAmount)

        'Reset taxes
        m_dTax1 = 0
        m_dTax2 = 0
        m_dTax3 = 0
        m_dTax4 = 0
        m_dTax5 = 0
        m_dTax6 = 0

    End Sub

    '****************************************************************
    'Edits an existing estimate in the Journal Table
    '       TransID         =Trans ID to be used for maintaining
    '                         database relations (string)
    '       DocNum          =Invoice number
    '       JobID           =Job ID for this transaction
    '       InvoiceAmount   =Invoice amount
    '       TaxCode         =Tax code for generating GL entries
    '       DeptID          =Department for all detail GL entries
    '****************************************************************
    Public Function EditEstimate(ByVal TransID As String, ByVal DocNum As String, ByVal JobID As String, ByVal InvoiceAmount As Double, ByVal TaxCode As String, ByVal DeptID As String) As Boolean
        'Clear costs and rebuild the structure
        ClearCost()

        'Reset taxes
        m_dTax1 = 0
        m_dTax2 = 0
        m_dTax3 = 0
        m_dTax4 = 0
        m_dTax5 = 0
        m_dTax6 = 0

        If m_objJournal.EditTransaction(TransID) Then

            'Clear detail we will rebuild
            m_objJournal.ClearLines()

            ' The source must be set to estimates here too, or Save would post the credit side of
            ' each cost.
            m_objJournal.Source = ILedger.GLSourceEnum.eSourceEstimates
            m_objJournal.HeaderTransType = IJournalEntry.TransTypeEnum.eSalesEstimate
            m_objJournal.HeaderActive = False
            m_objJournal.HeaderTransDesc = "Quote " & DocNum

            'Save the current DocNum, Job, and TaxCode information for use
            'in all entries
            m_szDocNum = DocNum
            m_szJobID = JobID
            m_szTaxCode = TaxCode

            'No Debit values are written for Estimates

            EditEstimate = True

        Else

            EditEstimate = False

        End If

    End Function

    '****************************************************************
    'Writes the debit value to the Journal Entry
    '       TransID         =Trans ID to be used for maintaining
    '                         database relations (string)
    '       DeptID          =Department for all detail GL entries
    '       InvoiceAmount   =Invoice amount
    '****************************************************************
    Private Sub WriteDebitValues(ByVal TransID As String, ByVal DeptID As String, ByVal InvoiceAmount As Double)
        With m_objJournal
            Dim lLineNum As Integer

            lLineNum = .AddLine
            .Value(IJournalEntry.JournalFieldsEnum.eEntryID, lLineNum) = TransID

            'Use the default receivable account or the receivable account that has been
            'set if the customer has a different receivable account
            If m_szRecAccount.Length = 0 Then
                ' An empty ReceivableAccount falls back to the default receivable account setting.
                ' A value set for one customer stays in effect until it is cleared. SetProperties
                ' must have been called, since m_Properties starts as Nothing.
                .Value(IJournalEntry.JournalFieldsEnum.eAccountID, lLineNum) = .IDFromAccount(m_Properties.Value(DorteRio.eProperties.propDefRecAccount))
            Else
                .Value(IJournalEntry.JournalFieldsEnum.eAccountID, lLineNum) = .IDFromAccount(m_szRecAccount)
            End If

            ' The amount keeps the invoice sign: a positive amount debits receivables and a
            ' negative one credits them.
            .Value(IJournalEntry.JournalFieldsEnum.eAmount, lLineNum) = InvoiceAmount
            .Value(IJournalEntry.JournalFieldsEnum.eMemo, lLineNum) = ""
            .Value(IJournalEntry.JournalFieldsEnum.eDeptID, lLineNum) = DeptID
            .Value(IJournalEntry.JournalFieldsEnum.eJobClassID, lLineNum) = ""
            .Value(IJournalEntry.JournalFieldsEnum.eCostType, lLineNum) = IJournalEntry.CostTypeEnum.eTypeNone
            .Value(IJournalEntry.JournalFieldsEnum.eDocNum, lLineNum) = m_szDocNum
            .Value(IJournalEntry.JournalFieldsEnum.eJobID, lLineNum) = m_szJobID

        End With
    End Sub

    '****************************************************************
    'Add a new detail line to the journal entry
    '       EntryID         =Trans ID to be used for maintaining
    '                         database relations
    '       PartID          =Item ID of the line
    '       IncomeAccountID =Account ID of the income account
    '       Units           =Line Units
    '       Amount          =Invoice line amount
    '       Memo            =Memo text
    '       DeptID          =Department for all detail GL entries
    '       JobClassID      =Job class ID for all detail GL entries
    '       CostType        =Cost type
    '       Tax#            =Tax amounts for each tax vendor to be
    '                        recorded upon save of the journal entry
    '****************************************************************
    Public Sub AddInvoiceLine(ByVal EntryID As String, ByVal PartID As String, ByVal IncomeAccountID As String, ByVal Units As Double, ByVal Amount As Double, ByVal Memo As String, ByVal DeptID As String, ByVal JobClassID As String, ByVal CostType As IJournalEntry.CostTypeEnum, ByVal Tax1 As Double, ByVal Tax2 As Double, ByVal Tax3 As Double, ByVal Tax4 As Double, ByVal Tax5 As Double, ByVal Tax6 As Double)
        Dim lLineNum As Integer

        ' A zero-amount line adds no journal line, but its taxes are still added to the totals and
        ' its DeptID still becomes the current department.
        If Amount <> 0 Then

            With m_objJournal

                lLineNum = .AddLine()

                .Value(IJournalEntry.JournalFieldsEnum.eEntryID, lLineNum) = EntryID

                .Value(IJournalEntry.JournalFieldsEnum.eItemID, lLineNum) = PartID

                .Value(IJournalEntry.JournalFieldsEnum.eAccountID, lLineNum) = IncomeAccountID

                .Value(IJournalEntry.JournalFieldsEnum.eUnits, lLineNum) = Units

                ' Income is a credit, so the sign is flipped: a line of 50 posts -50.
                .Value(IJournalEntry.JournalFieldsEnum.eAmount, lLineNum) = -Amount
                .Value(IJournalEntry.JournalFieldsEnum.eMemo, lLineNum) = Memo
                .Value(IJournalEntry.JournalFieldsEnum.eDeptID, lLineNum) = DeptID
                .Value(IJournalEntry.JournalFieldsEnum.eJobClassID, lLineNum) = JobClassID
                .Value(IJournalEntry.JournalFieldsEnum.eCostType, lLineNum) = CostType
                .Value(IJournalEntry.JournalFieldsEnum.eDocNum, lLineNum) = m_szDocNum
                .Value(IJournalEntry.JournalFieldsEnum.eJobID, lLineNum) = m_szJobID

                'If the income account is the same as the preferences agreement reserve
                'account we need to add the current agreement reserve ID to the entry ID
                If IncomeAccountID = m_Properties.Value(DorteRio.eProperties.propAgreementReserveAcct) Then
                    .Value(IJournalEntry.JournalFieldsEnum.eRelatedTransID, lLineNum) = m_AgreementReserveID
                Else
                    .Value(IJournalEntry.JournalFieldsEnum.eRelatedTransID, lLineNum) = ""
                End If

            End With

        End If

        ' The totals are kept per tax slot, matching Acct1 to Acct6 and Vendor1 to Vendor6 of the
        ' tax code. They reach the journal only when AddTaxLines runs.
        m_dTax1 = m_dTax1 + Tax1
        m_dTax2 = m_dTax2 + Tax2
        m_dTax3 = m_dTax3 + Tax3
        m_dTax4 = m_dTax4 + Tax4
        m_dTax5 = m_dTax5 + Tax5
        m_dTax6 = m_dTax6 + Tax6

        'Save away the current DeptID so we don't need to rely on the
        'detail when trying on add the tax lines.  We may have multiple
        'departments on the items that
        m_szDeptID = DeptID

    End Sub

    '****************************************************************
    'Sets the properties reference for the object
    '  Prop     A reference to the Properties object
    '****************************************************************
    Public Sub SetProperties(ByRef Prop As DorteRio)
        ' The inner journal gets the same settings. This must be called before any document or
        ' line is added.
        m_Properties = Prop
        m_objJournal.SetProperties(Prop)
    End Sub

    '****************************************************************
    'Sets the DatabaseConnection reference for the object
    '****************************************************************
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        ' The inner journal shares this connection, and AddTaxLines queries through it.
        m_Conn = Conn
        m_objJournal.SetConnection(Conn)
    End Sub

    '****************************************************************
    'Saves the current journal entry information
    '****************************************************************
    Public Function Save() As Boolean
        Dim ctr As Integer
        Dim LineNum As Integer

        'Add any costs incurred
        If UBound(m_Cost) > 0 Then
            ' Stopping at UBound minus one skips the trailing empty slot. With no costs UBound is
            ' 0 and the block is skipped.
            For ctr = 0 To UBound(m_Cost) - 1

                LineNum = 0

                'Estimates get no credit side for their costs
                If m_objJournal.Source <> ILedger.GLSourceEnum.eSourceEstimates Then
                    ' For non-estimates, each cost first posts a credit line with amount and units
                    ' negated. Example: a cost of 30 posts -30 on CreditAccount, then 30 on
                    ' DebitAccount below.
                    With m_objJournal
                        'Flip the cost amounts so when we credit it will result
                        'in a negative amount
                        LineNum = .AddJournalLine("", m_Cost(ctr).CreditAccount, -m_Cost(ctr).Amount, m_Cost(ctr).DeptID, m_szJobID, m_Cost(ctr).JobClassID, m_Cost(ctr).CostType, m_Cost(ctr).Memo, -m_Cost(ctr).Units, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum)

                        'If the credit account of the cost changes is the properties
                        'agreement reserve account then add the line # to the related
                        'trans ID to facilitate determining which agreement revenue
                        'should be backed out when the agreement cost is matched
                        'to the agreement revenue
                        If m_Cost(ctr).CreditAccount = m_Properties.Value(DorteRio.eProperties.propAgreementReserveAcct) Then
                            .Value(IJournalEntry.JournalFieldsEnum.eRelatedTransID, LineNum) = m_AgreementReserveID
                        Else
                            .Value(IJournalEntry.JournalFieldsEnum.eRelatedTransID, LineNum) = ""
                        End If
                    End With
                End If

                With m_objJournal
                    ' The debit line is added for every document, estimates included, so an
                    ' estimate carries only the debit side of its costs.
                    LineNum = .AddJournalLine("", m_Cost(ctr).DebitAccount, m_Cost(ctr).Amount, m_Cost(ctr).DeptID, m_szJobID, m_Cost(ctr).JobClassID, m_Cost(ctr).CostType, m_Cost(ctr).Memo, m_Cost(ctr).Units, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum)
                    'If the debit account of the cost changes is the properties
                    'agreement reserve account then add the line # to the related
                    'trans ID to facilitate determining which agreement revenue
                    'should be backed out when the agreement cost is matched
                    'to the agreement revenue
                    If m_Cost(ctr).DebitAccount = m_Properties.Value(DorteRio.eProperties.propAgreementReserveAcct) Then
                        .Value(IJournalEntry.JournalFieldsEnum.eRelatedTransID, LineNum) = m_AgreementReserveID
                    Else
                        .Value(IJournalEntry.JournalFieldsEnum.eRelatedTransID, LineNum) = ""
                    End If
                End With


            Next
        End If

        ' Only costs are added here, so tax lines must already be on the journal through
        ' AddTaxLines. The result of UpdateTransaction is returned.
        Save = m_objJournal.UpdateTransaction()
    End Function

    '****************************************************************
    'Disposes of the journal entry object
    '****************************************************************
    Public Sub Dispose()
        Try
            ' Any exception from the journal's Dispose is swallowed, so this call never throws.
            m_objJournal.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************
    'Add tax transactions to company ledger
    '****************************************************************
    Public Function AddTaxLines() As Boolean
        Dim rsTemp As New SolveTia.Recordset
        Dim szCostAcct As String = ""
        Dim szAcct1 As String = ""
        Dim szAcct2 As String = ""
        Dim szAcct3 As String = ""
        Dim szAcct4 As String = ""
        Dim szAcct5 As String = ""
        Dim szAcct6 As String = ""
        Dim szVendor1 As String = ""
        Dim szVendor2 As String = ""
        Dim szVendor3 As String = ""
        Dim szVendor4 As String = ""
        Dim szVendor5 As String = ""
        Dim szVendor6 As String = ""

        ' Uses the tax code saved by the last AddInvoice, EditInvoice, AddEstimate or EditEstimate
        ' call.
        rsTemp.Open("SELECT Sales, Acct1, Acct2, Acct3, Acct4, Acct5, Acct6, CostAcct, Vendor1, Vendor2, Vendor3, Vendor4, Vendor5, Vendor6 FROM TaxCodes WHERE [Code] = '" & modADOLib.SQLStr(m_szTaxCode) & "'", m_Conn)

        ' A blank account column leaves its slot empty. An empty slot posts no tax line, even when
        ' its total is nonzero.
        If Len(rsTemp.Fields("Acct1").Value) > 0 Then szAcct1 = m_objJournal.IDFromAccount(rsTemp.Fields("Acct1").Value)
        If Len(rsTemp.Fields("Acct2").Value) > 0 Then szAcct2 = m_objJournal.IDFromAccount(rsTemp.Fields("Acct2").Value)
        If Len(rsTemp.Fields("Acct3").Value) > 0 Then szAcct3 = m_objJournal.IDFromAccount(rsTemp.Fields("Acct3").Value)
        If Len(rsTemp.Fields("Acct4").Value) > 0 Then szAcct4 = m_objJournal.IDFromAccount(rsTemp.Fields("Acct4").Value)
        If Len(rsTemp.Fields("Acct5").Value) > 0 Then szAcct5 = m_objJournal.IDFromAccount(rsTemp.Fields("Acct5").Value)
        If Len(rsTemp.Fields("Acct6").Value) > 0 Then szAcct6 = m_objJournal.IDFromAccount(rsTemp.Fields("Acct6").Value)

        If Len(rsTemp.Fields("Vendor1").Value) > 0 Then szVendor1 = rsTemp.Fields("Vendor1").Value
        If Len(rsTemp.Fields("Vendor2").Value) > 0 Then szVendor2 = rsTemp.Fields("Vendor2").Value
        If Len(rsTemp.Fields("Vendor3").Value) > 0 Then szVendor3 = rsTemp.Fields("Vendor3").Value
        If Len(rsTemp.Fields("Vendor4").Value) > 0 Then szVendor4 = rsTemp.Fields("Vendor4").Value
        If Len(rsTemp.Fields("Vendor5").Value) > 0 Then szVendor5 = rsTemp.Fields("Vendor5").Value
        If Len(rsTemp.Fields("Vendor6").Value) > 0 Then szVendor6 = rsTemp.Fields("Vendor6").Value

        ' When Sales is 0 and a cost account is set, the sum of all six totals is debited here
        ' under the department of the last invoice line. Example: totals of 3.00 and 1.50 debit
        ' 4.50 here, while Acct1 and Acct2 are credited -3.00 and -1.50 below.
        If rsTemp.Fields("Sales").Value = 0 And Len(rsTemp.Fields("CostAcct").Value) > 0 Then
            'Add Cost Account
            szCostAcct = m_objJournal.IDFromAccount(rsTemp.Fields("CostAcct").Value)

            'Do only on wholesale sale
            m_objJournal.AddJournalLine("", szCostAcct, m_dTax1 + m_dTax2 + m_dTax3 + m_dTax4 + m_dTax5 + m_dTax6, m_szDeptID, "", "", IJournalEntry.CostTypeEnum.eTypeNone, "Tax Invoice " & m_szDocNum, 0, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum, IJournalEntry.AccrualTypeEnum.eNone, "", "")
        End If

        ' The line is skipped when the total rounds to zero cents. Example: 0.004 gives
        ' Math.Round(0.4) = 0, so no line is posted; 0.02 gives 2 and posts -0.02.
        If szAcct1.Length > 0 And (Math.Round(m_dTax1 * 100) <> 0) Then
            ' Payable lines carry no department or job class. They are tagged as sales tax payable
            ' with the slot's vendor.
            m_objJournal.AddJournalLine("", szAcct1, -m_dTax1, "", "", "", IJournalEntry.CostTypeEnum.eTypeNone, "Tax Invoice " & m_szDocNum, 0, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum, IJournalEntry.AccrualTypeEnum.eSalesTaxPayable, szVendor1, "")
        End If
        If szAcct2.Length > 0 And (Math.Round(m_dTax2 * 100) <> 0) Then
            m_objJournal.AddJournalLine("", szAcct2, -m_dTax2, "", "", "", IJournalEntry.CostTypeEnum.eTypeNone, "Tax Invoice " & m_szDocNum, 0, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum, IJournalEntry.AccrualTypeEnum.eSalesTaxPayable, szVendor2, "")
        End If
        If szAcct3.Length > 0 And (Math.Round(m_dTax3 * 100) <> 0) Then
            m_objJournal.AddJournalLine("", szAcct3, -m_dTax3, "", "", "", IJournalEntry.CostTypeEnum.eTypeNone, "Tax Invoice " & m_szDocNum, 0, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum, IJournalEntry.AccrualTypeEnum.eSalesTaxPayable, szVendor3, "")
        End If
        If szAcct4.Length > 0 And (Math.Round(m_dTax4 * 100) <> 0) Then
            m_objJournal.AddJournalLine("", szAcct4, -m_dTax4, "", "", "", IJournalEntry.CostTypeEnum.eTypeNone, "Tax Invoice " & m_szDocNum, 0, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum, IJournalEntry.AccrualTypeEnum.eSalesTaxPayable, szVendor4, "")
        End If
        If szAcct5.Length > 0 And (Math.Round(m_dTax5 * 100) <> 0) Then
            m_objJournal.AddJournalLine("", szAcct5, -m_dTax5, "", "", "", IJournalEntry.CostTypeEnum.eTypeNone, "Tax Invoice " & m_szDocNum, 0, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum, IJournalEntry.AccrualTypeEnum.eSalesTaxPayable, szVendor5, "")
        End If
        If szAcct6.Length > 0 And (Math.Round(m_dTax6 * 100) <> 0) Then
            m_objJournal.AddJournalLine("", szAcct6, -m_dTax6, "", "", "", IJournalEntry.CostTypeEnum.eTypeNone, "Tax Invoice " & m_szDocNum, 0, IJournalEntry.ClearedEnum.eClearedOpen, m_szDocNum, IJournalEntry.AccrualTypeEnum.eSalesTaxPayable, szVendor6, "")
        End If

        rsTemp.Close()

        ' Always returns True. The totals are not reset, so calling this twice for one document
        ' posts the taxes twice.
        Return True
    End Function

    '****************************************************************
    'Clears all costs from the Cost structure
    '****************************************************************
    Private Sub ClearCost()
        ' redim the Cost array
        ReDim m_Cost(0)   'ubound is 0
        ' Afterwards UBound is 0, which Save and AddCost read as an empty list.
        ReDim m_Cost(0)

    End Sub

    '****************************************************************
    'Adds a new cost to the Cost structure
    '****************************************************************
    Public Sub AddCost(ByVal DebitID As String, _
                       ByVal CreditID As String, _
                       ByVal Amount As Double, _
                       ByVal DeptID As String, _
                       ByVal JobClassID As String, _
                       ByVal CostType As IJournalEntry.CostTypeEnum, _
                       ByVal Units As Double, _
                       ByVal Memo As String)

        Dim i As Integer
        Dim j As Integer

        'Look for a cost that is already in the list and add to it if found
        For i = 0 To UBound(m_Cost) - 1
            ' Units are not part of the match. A match adds Amount and Units to the existing
            ' entry. Example: calls for 10 and 15 with the same accounts, department, job class,
            ' cost type and memo give one entry of 25.
            If m_Cost(i).CreditAccount = CreditID And _
               m_Cost(i).DebitAccount = DebitID And _
               m_Cost(i).DeptID = DeptID And _
               m_Cost(i).JobClassID = JobClassID And _
               m_Cost(i).CostType = CostType And _
               m_Cost(i).Memo = Memo Then

                'Found it!  - add the current amounts to the cost structure
                m_Cost(i).Amount = m_Cost(i).Amount + Amount
                m_Cost(i).Units = m_Cost(i).Units + Units
                Exit Sub
            End If

        Next i

        'Not found, add a new cost
        i = UBound(m_Cost)
        j = 0
        ' A new cost goes into the trailing empty slot.
        m_Cost(i).CreditAccount = CreditID
        m_Cost(i).Amount = -Amount
        m_Cost(i).DeptID = DeptID

        m_Cost(i).DebitAccount = DebitID
        m_Cost(i).Amount = Amount
        m_Cost(i).JobClassID = JobClassID
        m_Cost(i).CostType = CostType
        m_Cost(i).Units = Units
        m_Cost(i).Memo = Memo

        ' Growing by one restores the empty slot past the last cost.
        ReDim Preserve m_Cost(i + 1)   'increase by 1

    End Sub

    '****************************************************************
    'Gets or sets the receivable account
    '****************************************************************
    Property ReceivableAccount() As String
        Get
            ReceivableAccount = m_szRecAccount
        End Get
        Set(ByVal Value As String)
            m_szRecAccount = Value
        End Set
    End Property

End Class
