' Lists payroll transactions for a chosen bank account, check date and optional direct-deposit
' filter in a grid, and prints stubs for the ticked rows on a chosen printer. The caller must set
' the connection and properties before the form loads, because Load uses both. Load prepares the
' stub design, fills the account and printer lists and selects the default account. Each filter
' change refills the grid through LoadChecks. Print turns each ticked row into a JournalEntry,
' adds it to a print batch with the stub design, prints the batch and then disposes everything it
' made.
Imports SolveTia
Imports C1.Win.C1FlexGrid

Friend Class frmPayrollPrintStubs
    Private m_Conn As DatabaseConnection
    Private m_Properties As ESCProperties
    Private m_szUser As String = ""

    Private m_objPayrollCheck As New DesignForm

    Private WithEvents m_objPrint As IDesignPrintForms

    Private m_szDefAccount As String = ""

    ''' <summary>
    ''' Sets the account that Load preselects; a later call to SetProperties replaces it with the
    ''' payroll checking account property.
    ''' </summary>
    Public Sub SetDefaultAccount(ByVal AccountID As String)
        m_szDefAccount = AccountID
    End Sub

    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop
        ' This overwrites any account set earlier through SetDefaultAccount.
        m_szDefAccount = m_Properties.Value(ESCPropertiesBase.eProperties.propPayrollCheckingAcct)
    End Sub

    Public Property CurrentUser() As String
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal szUser As String)
            m_szUser = szUser
        End Set
    End Property

    Private Sub frmPayrollPrintStubs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With m_objPayrollCheck
            .SetConnection(m_Properties.ConnectionObject)
            .WorkingFolder = ApplicationDataPath()
            .FormName = "Payroll Check Stub"
            ' A failed design load only shows the error: the form still opens, and the same design
            ' object is later passed to the print batch.
            If (.Load = False) Then
                ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
            End If
        End With

        fgJournal.Cols("TransID").Visible = False
        fgJournal.Rows.DefaultSize = 20

        ' Places the grid's current column on the Print checkbox column.
        fgJournal.Col = fgJournal.Cols("Print").Index

        cbBankAccount.SetConnection(m_Conn)
        ' The default-account loop below compares each item's Tag with m_szDefAccount.
        cbBankAccount.FillNameValue("SELECT Account + ' ' + [Desc] AS [Name], AccountID AS [Value], Inactive FROM COA WHERE [Type] = 'S' and [ID] = '01' ORDER BY Account", True, False)

        m_objPrint = New DesignPrintForms
        m_objPrint.SetPropertiesObject(m_Properties)

        Dim x As Integer

        If m_szDefAccount.Length > 0 Then

            ' The loop does not stop at a match, so LoadChecks runs once for every item whose Tag
            ' matches.
            For x = 0 To cbBankAccount.Items.Count - 1
                If cbBankAccount.Items(x).Tag = m_szDefAccount Then
                    cbBankAccount.SelectedIndex = x
                    LoadChecks()
                End If
            Next

        End If

        ' Load the printer lists
        Dim szPrinter As String

        cbPrinters.Items.Clear()

        For Each szPrinter In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cbPrinters.Items.Add(szPrinter)
        Next

        Dim printerSettings As New System.Drawing.Printing.PrinterSettings

        ' Shows the system default printer; whatever text is in this box is passed to the batch
        ' print, so a typed name is used as given.
        cbPrinters.Text = printerSettings.PrinterName

    End Sub

    Private Sub LoadChecks()
        Dim rsList As Recordset
        Dim szFilter As String

        ' Keeps only the header row, so the grid is emptied even when no account is selected and
        ' the method exits.
        fgJournal.Rows.Count = 1

        If cbBankAccount.SelectedItem Is Nothing Then
            Exit Sub
        End If

        szFilter = ""

        If (dtpCheckDate.Value) IsNot Nothing Then
            Dim dtOrigDate As Date   ' The date we got.
            Dim dtTempDate As String ' The temporary date that we will convert using ODBC standards.

            dtOrigDate = dtpCheckDate.Value

            ' Covers one whole day: for 3/5 the range runs from 3/5 at midnight to 3/5 at 11:59
            ' PM, converted by ConvertADODate for this connection.
            dtTempDate = "(TransDate >= " & ConvertADODate(m_Conn, dtOrigDate.ToShortDateString) & " AND TransDate <= " & ConvertADODate(m_Conn, dtOrigDate.ToShortDateString & " 11:59 PM") & ")"

            szFilter = " and " & dtTempDate

        End If

        If chkDDOnly.Checked Then
            ' Keeps only transactions whose document number starts with DD.
            szFilter &= " and DocNum LIKE 'DD%'"
        End If

        rsList = New Recordset

        With rsList
            ' Takes active, unvoided rows with zero or negative amounts, account category "01" and
            ' source 700 for the selected account, sorted by date and then transaction number.
            ' szFilter already starts with " and ", so it appends directly.
            .Open("SELECT TransID, Amount, TransDesc, TransMemo, TransDate FROM ViewGeneralJournal WHERE " & _
                                "AccountID = '" & SQLStr(cbBankAccount.SelectedItem.Tag) & "' " & _
                                "and AcctCatID = '" & Format(1, "00") & "' and Active = -1 and Voided = 0 and Amount <= 0" & _
                                " and Source = " & 700 & _
                                " " & szFilter & _
                                " ORDER BY TransDate, TranNumber", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            fgJournal.BeginUpdate()

            While .EOF = False

                Dim rNew As Row

                rNew = fgJournal.AddItem("")

                rNew("TransID") = .Fields("TransID").Value
                rNew("Date") = .Fields("TransDate").Value
                rNew("TransDesc") = .Fields("TransDesc").Value
                rNew("Memo") = .Fields("TransMemo").Value
                ' Stored amounts are zero or negative, so they are negated for display: -250.00
                ' shows as 250.00.
                rNew("Amount") = -.Fields("Amount").Value
                ' Every loaded row starts ticked for printing.
                rNew("Print") = True

                .MoveNext()
            End While

            fgJournal.EndUpdate()

            .Close()

            rsList = Nothing
        End With
    End Sub

    Private Sub chkDDOnly_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDDOnly.CheckedChanged
        ' Reloads only when the checkbox itself has focus, so setting Checked from code does not
        ' refill the grid.
        If ActiveControl Is chkDDOnly Then

            LoadChecks()

        End If
    End Sub

    Private Sub dtpCheckDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpCheckDate.ValueChanged
        LoadChecks()
    End Sub

    Private Sub cbBankAccount_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBankAccount.SelectionChangeCommitted
        LoadChecks()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Print Payroll Stubs")
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim rowIdx As Integer
        Dim bDevMode As Boolean = False

        Dim tJournalEntryList As New List(Of JournalEntry)

        m_objPrint.CheckPrintBatchInit()

        ' Starts at 1 because row 0 is the header.
        For rowIdx = 1 To fgJournal.Rows.Count - 1

            If (fgJournal.Rows(rowIdx)("Print") = True) Then

                Dim tmpJournal As New JournalEntry

                With tmpJournal
                    .SetConnection(m_Conn)
                    .SetProperties(m_Properties)

                    .CurrentUser = m_szUser
                    ' Loads the full transaction for this row's TransID so the batch can print it.
                    .EditTransaction(CStr(fgJournal.Rows(rowIdx)("TransID")), False)

                    m_objPrint.CheckPrintBatchAdd(tmpJournal, m_objPayrollCheck)

                    ' Records that at least one stub was added to the batch.
                    bDevMode = True

                End With

                tJournalEntryList.Add(tmpJournal)

            End If
        Next rowIdx

        If bDevMode Then

            ' Print the checks.
            If m_objPrint.CheckPrintBatchPrint(cbPrinters.Text) = False Then

                ShowMessageBox(m_objPrint.ErrorDescription, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")

            Else


                ' Returning OK lets the caller know the stubs were printed.
                DialogResult = Windows.Forms.DialogResult.OK

                ' Close our form.
                Close()

            End If
        Else
            ' Reached when no row was ticked, so nothing was sent to the printer.
            ShowMessageBox("No stubs were printed.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "OK")
        End If

        ' Entries are disposed on both the success and failure paths, once the batch has finished
        ' with them.
        For Each tEntry As JournalEntry In tJournalEntryList
            tEntry.Dispose()
        Next

        tJournalEntryList.Clear()

        ' The print object is disposed at the end of every click, whatever the outcome.
        m_objPrint.Dispose()

    End Sub

    ''' <summary>
    ''' Only ticks the rows; the grid is not reloaded.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectAll.Click
        For rowIdx As Integer = 1 To fgJournal.Rows.Count - 1
            Dim row As Row
            row = fgJournal.Rows(rowIdx)
            row("Print") = True
        Next
    End Sub

    Private Sub btnDeselectAll_Click(sender As System.Object, e As System.EventArgs) Handles btnDeselectAll.Click
        For rowIdx As Integer = 1 To fgJournal.Rows.Count - 1
            Dim row As Row
            row = fgJournal.Rows(rowIdx)
            row("Print") = False
        Next
    End Sub

End Class
