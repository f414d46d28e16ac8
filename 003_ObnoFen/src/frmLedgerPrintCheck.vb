' Prints a single check for a journal entry supplied by the caller and then saves that entry. The
' caller hands in the connection, properties, journal and check layout through the Set methods
' before the user presses Print; SetJournal also fills the printer list. Print writes the entered
' check number into the document number of every journal line, validates, prints through
' DesignPrintForms, and then saves inside a database transaction. If validation or printing fails,
' the original document number and header state are put back. A successful save closes the dialog
' with OK.
Imports SolveTia
Imports SolveTia.ModUtils

Friend Class frmLedgerPrintCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used only to begin, commit or roll back the transaction around the save, so it must be set
    ''' before a print reaches that step.
    ''' </summary>
    Dim m_Conn As DatabaseConnection
    '-Engineering Change ESCS00000003 --------------------------------------------------------------------
    Dim m_Properties As ESCProperties       'For use with print check
    Dim m_szLastSavedTransaction As String = ""
    Dim m_szUser As String = ""
    Dim m_objJournal As IJournalEntry                'Journal object
    ''' <summary>
    ''' Check layout passed to CheckPrintSingle; Print refuses to run while it is Nothing.
    ''' </summary>
    Dim m_objForm As clsDesignInvoice               'Form type object, used during printing
    '-End Engineering Change------------------------------------------------------------------------------

    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub
    '-Engineering Change ESCS00000003 --------------------------------------------------------------------
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop
    End Sub

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Sub SetJournal(ByRef Journal As IJournalEntry)
        Dim PrinterSettings As System.Drawing.Printing.PrinterSettings

        m_objJournal = Journal

        cbPrinters.Items.Clear()
        ' The printer list is rebuilt on each call, so calling SetJournal again does not duplicate
        ' entries.
        For Each sPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cbPrinters.Items.Add(sPrinter)
        Next

        PrinterSettings = New System.Drawing.Printing.PrinterSettings()
        ' A new PrinterSettings names the system default printer, so that printer starts selected
        ' while the user can still pick another.
        cbPrinters.Text = PrinterSettings.PrinterName

    End Sub

    Public Sub SetForm(ByRef CheckForm As clsDesignInvoice)
        m_objForm = CheckForm
    End Sub
    '-End Engineering Change------------------------------------------------------------------------------

    Private Sub txtCkNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCkNo.Validating
        ' Val reads only a leading number, so "ABC" gives 0 and is rejected, while "12A" gives 12
        ' and passes. "0" is also rejected. Empty text passes here because Print checks for it
        ' separately.
        If txtCkNo.TextLength > 0 And Val(txtCkNo.Text) = 0 Then
            ShowMessageBox("You must enter a numeric check value.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")

            e.Cancel = True
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        '-Engineering Change ESCS00000003 ------------------------------------------------------------------------------------
        '*** EC ESCS00000003 - Changed to comply with over all form design ***
        Dim iIndex As Integer       'Looping counter
        Dim bHeaderActive As Boolean
        Dim szOriginalCkNo As String
        Dim objPrintForms As DesignPrintForms

        'Is a check number valid?
        '------------------------------------------------------------------------------------
        If txtCkNo.TextLength = 0 Then
            ShowMessageBox("You must enter a check number.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        'Validate form and journal object have been set
        '------------------------------------------------------------------------------------
        If m_objJournal Is Nothing Then
            ShowMessageBox("Journal object has not been set", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        If m_objForm Is Nothing Then
            ShowMessageBox("Form object has not been set", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        'Are we attempting to use a check number that has already been used.  This is a warning
        'only, not an error.
        '------------------------------------------------------------------------------------
        If (m_objJournal.IsUsedCheckNumber(m_objJournal(IJournalEntry.JournalFieldsEnum.eAccountID), Trim(txtCkNo.Text))) Then
            If ShowMessageBox("The check number specified has been used before.  Do you wish to continue?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Check number used") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        'Attempt to validate transaction
        '------------------------------------------------------------------------------------
        bHeaderActive = m_objJournal.HeaderActive
        szOriginalCkNo = m_objJournal(IJournalEntry.JournalFieldsEnum.eDocNum, 0)

        ' The check number has to be on every line before ValidateTransaction and CheckPrintSingle
        ' run, because both read it from the journal.
        For iIndex = 0 To m_objJournal.LineCount() - 1
            m_objJournal(IJournalEntry.JournalFieldsEnum.eDocNum, iIndex) = txtCkNo.Text
        Next
        ' The header is forced active for validation, printing and the save. Only the two failure
        ' paths restore the earlier value.
        m_objJournal.HeaderActive = True


        'Attempt to validate
        '------------------------------------------------------------------------------------
        If (m_objJournal.ValidateTransaction(False) = False) Then
            ShowMessageBox("Could not print check: " & vbCrLf & vbCrLf & m_objJournal.ErrorDescription, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
            'Restore the check number to it's original value
            For iIndex = 0 To m_objJournal.LineCount() - 1
                m_objJournal(IJournalEntry.JournalFieldsEnum.eDocNum, iIndex) = szOriginalCkNo
            Next
            m_objJournal.HeaderActive = bHeaderActive

            Exit Sub
        End If

        'Print check
        '------------------------------------------------------------------------------------
        objPrintForms = New DesignPrintForms()
        objPrintForms.SetPropertiesObject(m_Properties)
        ' Prints to the printer named by the combo box text. That text can be any typed value, not
        ' just a listed printer.
        If objPrintForms.CheckPrintSingle(m_objJournal, m_objForm, cbPrinters.Text) = False Then
            ShowMessageBox(objPrintForms.ErrorDescription, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
            'Restore the check number to it's original value
            For iIndex = 0 To m_objJournal.LineCount() - 1
                m_objJournal(IJournalEntry.JournalFieldsEnum.eDocNum, iIndex) = szOriginalCkNo
            Next
            m_objJournal.HeaderActive = bHeaderActive
            Exit Sub
        End If


        ' The save runs only after a successful print. If UpdateTransaction reports failure,
        ' everything it wrote is rolled back, but the journal keeps the new check number and the
        ' dialog stays open so the user can retry.
        m_Conn.BeginTrans()
        If m_objJournal.UpdateTransaction(False, False) = True Then
            m_Conn.CommitTrans()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            m_Conn.RollbackTrans()
            ShowMessageBox("Transaction could not be updated: " & vbCrLf & vbCrLf & m_objJournal.ErrorDescription, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
        End If
        ' Reached after both a commit and a rollback. The print-failure path exits earlier without
        ' reaching it.
        objPrintForms.Dispose()
        Exit Sub
        '-End Engineering Change------------------------------------------------------------------------------------------

    End Sub

    Private Sub txtCkNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCkNo.TextChanged

    End Sub
End Class
