' Loads the customer and location tabs of the qualification form: attached documents, equipment,
' agreements, history and invoices. Each tab is keyed on txtCustomer.Value and cbLocation.Value.
' The agreement summary comes from a ServAgr query, and NextServiceDate weighs the recurring
' schedule against open dispatches. The invoice grid is filled row by row from Sales joined to
' Employee, and its column widths are kept per company. Drill-down handlers build a
' ReportViewActivityModel and pass it to Handler.RaiseActivity. Right mouse-down handlers move the
' grid selection first, so the context menus act on the clicked cell.
Imports SolveTia
Imports SolveTia.Models
Imports SolveTia.EventRouting.Events
Imports C1.Win.C1FlexGrid

Partial Public Class frmQualification
    Inherits clsFormBase

#Region " Private Member Variables "
    'Used to handle unload code
    Private m_bIntialized As Boolean = False
    Private m_bClosed As Boolean = False

    ''' <summary>
    ''' Set to the time the form object is created.
    ''' </summary>
    Private m_dtLogon As DateTime = Now
    ''' <summary>
    ''' Used as the document user, for the privilege check on editing attached documents, and as the
    ''' word processor's current user.
    ''' </summary>
    Private m_szLogonName As String = ""
    Private m_objCustomer As New CustomerRecord

    Private m_szEquipID As String = ""
    ''' <summary>
    ''' Passed to the WordProcessor opened for custom attached documents.
    ''' </summary>
    Private m_szEmailAddress As String = "" 'Holds the email address from the internet link form
    ''' <summary>
    ''' Used in LoadAgreement to turn the agreement's stored Tech value into display text: Value is
    ''' assigned and Text is read back.
    ''' </summary>
    Private m_objTech As New ctlADOFillCombo

    Private m_DockingUnlocked As Boolean = False    'Tells flag the docking windows are unlocked
    Private m_DockingChanges As Boolean = False     'Tells if changes were made to docking windows positions

    ''' <summary>
    ''' Keeps the CompanyName and GridName set by LoadInvoiceColumnWidths, so
    ''' SaveInvoiceColumnWidths writes to the same entry only after a load has run.
    ''' </summary>
    Private m_objInvoiceGridPersist As New clsFlexGridPersist

#End Region

    ''' <summary>
    ''' The designer controls are created before the toolbar is initialized.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Activities.InitializeToolbar()
    End Sub

#Region " Attached Documents "
    ''' <summary>
    ''' Sets up and fills the attached documents control for the current customer and location.
    ''' Users can never add, delete or modify documents here. Editing is allowed only when the logon
    ''' name holds the "Edit Attached Documents" privilege. Documents load only when a customer
    ''' number is present. Any exception is shown as a critical message box.
    ''' </summary>
    Private Sub FillAttachedDocuments()
        'this tab requires a customer
        '  therefore use the customer number from the customer text box
        Try
            With Me.ctlAttachedDocuments
                .User = m_szLogonName
                .PropertiesObject = m_objProperties
                '
                .CanAddDocuments = False
                .CanDeleteDocuments = False
                .CanEditDocuments = CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Edit Attached Documents", True)
                .CanModifyDocuments = False

                'Try to get current location
                If (Not (String.IsNullOrEmpty(Me.txtCustomer.Value))) Then
                    ' The Location source, with both CustNo and LocNo, scopes the documents to
                    ' this customer location and not to the whole customer.
                    .Source = ObnoFen.ctlAttachedDocuments.AttachedSource.Location
                    .CustNo = Me.txtCustomer.Value
                    .LocNo = Me.cbLocation.Value
                    .SourceText = "Customer: " & Me.txtCustomer.Text.Trim

                    'Add Word Processor as custom document option
                    .AddCustomDocumentType("Create Word Processor Document", "RENBEDORWord")

                    ' Called last, after the scope and custom type are set, so the load uses them.
                    .LoadDocuments()
                End If
            End With
        Catch excep As Exception
            ShowMessageBox(excep.Message, MsgBoxStyle.Critical, "Error loading Attached Documents")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the control's SaveDocuments result when documents were scoped to a customer. Returns
    ''' True when CustNo is empty, so there was nothing to save. Returns False after showing a
    ''' message if an exception occurs, for example when CustNo is Nothing and .Length throws.
    ''' </summary>
    Public Function SaveAttachedDocuments() As Boolean
        'This tab requires a customer
        '  therefore use the customer number from the customer text box
        Try
            With Me.ctlAttachedDocuments
                If (.CustNo.Length > 0) Then
                    Return .SaveDocuments()
                End If
            End With

            Return True
        Catch excep As Exception
            ShowMessageBox(excep.Message, MsgBoxStyle.Critical, "Error saving Attached Documents")
        End Try
        Return False
    End Function
#End Region

#Region " Equipment tab "
    ''' <summary>
    ''' Hands the customer and location straight to the equipment grid. Unlike history and invoices,
    ''' there is no empty-value guard, so the grid receives whatever the controls hold.
    ''' </summary>
    Private Sub FillEquipment()
        'this tab requires a customer
        '  therefore use the customer number from the customer text box
        Try
            With Me.ctlEquipmentGrid
                .LoadCustomer(Me.txtCustomer.Value, Me.cbLocation.Value)
            End With
        Catch excep As Exception
            ShowMessageBox(excep.Message, MsgBoxStyle.Critical, "Error loading Equipment")
        End Try
    End Sub
#End Region

#Region " Agreements tab "
    ''' <summary>
    ''' Gets the next service date for one agreement at the current customer and location. It reads
    ''' the earliest NextDate from the agreement's recurring schedule, then the promised date of an
    ''' open dispatch (Complete IS NULL) for the same agreement. It returns whichever is earlier.
    ''' Both locals start as Nothing, which is DateTime.MinValue. When neither query finds a row,
    ''' the result is Nothing, which LoadAgreement checks for.
    ''' </summary>
    Private Function NextServiceDate(ByVal szAgreement As String) As Date
        Dim lgType As Integer = 0
        Dim dtSchd As DateTime = Nothing
        Dim dtDisp As DateTime = Nothing

        Dim objRec As New Recordset

        With objRec
            ' TOP 1 with ORDER BY NextDate picks the earliest scheduled date when the join returns
            ' several rows.
            .Open("SELECT TOP 1 NextDate FROM ServAgr " & _
                "INNER JOIN AgrRecur ON ServAgr.RecurSchedID = AgrRecur.TransID " & _
                "WHERE ServAgr.CustNo = '" & SQLStr(Me.txtCustomer.Value) & "' " & _
                "and ServAgr.LocNo = '" & SQLStr(Me.cbLocation.Value) & "' " & _
                "and ServAgr.AgrmtNo = '" & SQLStr(szAgreement) & "' " & _
                "ORDER BY NextDate", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            If (Not .EOF) Then
                dtSchd = .Fields("NextDate").Value
            End If

            ' The same Recordset is reused for the second query, so it must be closed before it is
            ' reopened.
            .Close()

            'Look for later entry in status table
            .Open("SELECT TOP 1 TPromDate FROM Dispatch " & _
                "INNER JOIN DispTech ON Dispatch.Dispatch = DispTech.Dispatch " & _
                "WHERE Dispatch.CustNo = '" & SQLStr(Me.txtCustomer.Value) & "' " & _
                "and Dispatch.LocNo = '" & SQLStr(Me.cbLocation.Value) & "' " & _
                "and Dispatch.ServAgrNum = '" & SQLStr(szAgreement) & "' " & _
                "and Dispatch.Complete IS NULL", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            If (Not .EOF) Then
                dtDisp = .Fields("TPromDate").Value
            End If

            .Close()
        End With

        ' The check against Nothing is needed because an unset dtDisp (MinValue) is smaller than
        ' any real date and would otherwise always win. Example: schedule on day 10 and dispatch
        ' promised on day 5 returns day 5. With no dispatch, day 10 is returned. With no schedule
        ' row, dtSchd is MinValue, no dispatch date is smaller, and the result is Nothing.
        If (dtDisp < dtSchd AndAlso CDate(dtDisp) <> Nothing) Then
            NextServiceDate = dtDisp
        Else
            NextServiceDate = dtSchd
        End If

        objRec = Nothing
    End Function
    ''' <summary>
    ''' Loads the agreements control and then fills the summary labels only when the location has
    ''' exactly one agreement. With several agreements, the labels are blanked and lblAgreement
    ''' shows "Multiple". With none, everything is blanked. The hand cursor is set only in the
    ''' single-agreement case, to match lblAgreement_Click, which ignores empty and "Multiple" text.
    ''' </summary>
    Private Sub LoadAgreement()
        Dim objRS As Recordset
        'need to handle the different agreement types
        Try

            ' Reset first so a previous single-agreement load does not leave the label looking
            ' clickable.
            Me.lblAgreement.Cursor = Cursors.Default
            With Me.ctlAgreements
                'load based on which customer is selected
                .CustNo = Me.txtCustomer.Value
                .LocNo = Me.cbLocation.Value
                .LoadControl()
            End With

            objRS = New Recordset
            'only load if one agreement per location
            objRS.Open("SELECT * FROM ServAgr WHERE CustNo = '" & SQLStr(Me.txtCustomer.Value) & "' and LocNo = '" & SQLStr(Me.cbLocation.Value) & "';", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            ' Detects a single row by stepping once past the first record. Reaching EOF means
            ' exactly one row, so the method moves back to it before reading.
            If (Not objRS.EOF) Then
                objRS.MoveNext()
                If (objRS.EOF) Then
                    objRS.MoveFirst()
                    Me.lblAgreement.Text = objRS.Fields("AgrmtNo").Value
                    Me.chkInactive.Checked = objRS.Fields("SAInactive").Value

                    Me.lblType.Text = objRS.Fields("AgrmtType").Value
                    Me.m_objTech.Value = objRS.Fields("Tech").Value
                    Me.lblTech.Text = Me.m_objTech.Text
                    ' Each date column may be NULL, so each is checked against DBNull before being
                    ' shown, and the label is blanked otherwise.
                    If Not (objRS.Fields("ExpireDate").Value Is DBNull.Value) Then
                        Me.lblExpires.Text = objRS.Fields("ExpireDate").Value
                    Else
                        Me.lblExpires.Text = ""
                    End If
                    If Not (objRS.Fields("LastSrvc").Value Is DBNull.Value) Then
                        Me.lblLastServiced.Text = objRS.Fields("LastSrvc").Value
                    Else
                        Me.lblLastServiced.Text = ""
                    End If
                    If Not (objRS.Fields("RenewDate").Value Is DBNull.Value) Then
                        Me.lblLastRenew.Text = objRS.Fields("RenewDate").Value
                    Else
                        Me.lblLastRenew.Text = ""
                    End If
                    If Not (objRS.Fields("LastPaid").Value Is DBNull.Value) Then
                        Me.lblLastPaid.Text = objRS.Fields("LastPaid").Value
                    Else
                        Me.lblLastPaid.Text = ""
                    End If
                    'store the next date
                    Dim dtSchd As Date
                    dtSchd = NextServiceDate(objRS.Fields("AgrmtNo").Value)
                    ' The label is written only when NextServiceDate found a date.
                    If dtSchd <> Nothing Then Me.lblNextService.Text = dtSchd.ToShortDateString
                    Me.lblAgreement.Cursor = Cursors.Hand
                Else
                    Me.lblType.Text = ""
                    Me.lblTech.Text = ""
                    Me.lblExpires.Text = ""
                    Me.lblLastServiced.Text = ""
                    Me.lblNextService.Text = ""
                    Me.lblLastRenew.Text = ""
                    Me.lblLastPaid.Text = ""
                    Me.chkInactive.Checked = False
                    ' "Multiple" is the marker that lblAgreement_Click checks to skip the
                    ' drill-down.
                    Me.lblAgreement.Text = "Multiple"
                End If
            Else
                Me.lblType.Text = ""
                Me.lblTech.Text = ""
                Me.lblExpires.Text = ""
                Me.lblLastServiced.Text = ""
                Me.lblNextService.Text = ""
                Me.lblLastRenew.Text = ""
                Me.lblLastPaid.Text = ""
                Me.chkInactive.Checked = False
                Me.lblAgreement.Text = ""
            End If
            objRS.Close()
            objRS = Nothing
        Catch excep As Exception
            'DATA ERROR - CANCEL LOAD
            Dim ResultDisp As New ResultDisplay
            ' Shows the message and stack trace in a result dialog and leaves the labels as they
            ' were.
            ResultDisp.ShowDialog("Error loading agreements", excep.Message & " " & excep.StackTrace)
            Return
        End Try

    End Sub
#End Region

#Region " History Tab "
    ''' <summary>
    ''' Fills the history grid only when both customer and location are non-empty. A Nothing value
    ''' is caught by the first test before Length is read on the next line.
    ''' </summary>
    Private Sub LoadHistory()
        Dim szCustNo As String = Me.txtCustomer.Value
        Dim szLocNo As String = Me.cbLocation.Value

        Try
            If szCustNo Is Nothing Or szLocNo Is Nothing Then Exit Sub
            If szCustNo.Length = 0 Or szLocNo.Length = 0 Then Exit Sub

            Me.fgHistory.Fill(szCustNo, szLocNo)
        Catch excep As Exception
            ShowMessageBox(excep.Message, MsgBoxStyle.Critical, "Error loading History")
        End Try
    End Sub
#End Region

#Region " Invoice tab "
    ''' <summary>
    ''' The company name goes through FixFilename before being used as the key, so each company
    ''' keeps its own saved widths for the grid named "Invoice".
    ''' </summary>
    Private Sub LoadInvoiceColumnWidths()
        With m_objInvoiceGridPersist
            .CompanyName = m_objProperties.FixFilename(m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propCompanyName))
            .GridName = "Invoice"
            .Load(Me.fgInvoice, True)
        End With
    End Sub
    Private Sub SaveInvoiceColumnWidths()
        m_objInvoiceGridPersist.Save(Me.fgInvoice)
    End Sub

    ''' <summary>
    ''' Rebuilds the invoice grid for the current customer and location, newest invoice date first,
    ''' with ties ordered by invoice number descending. The guard requires both values, so the WHERE
    ''' clause always ends up with both conditions. A failure on a single record shows a message and
    ''' moves on to the next record. A failure in the query itself shows a critical message and
    ''' stops.
    ''' </summary>
    Private Sub LoadInvoices()
        Dim szCustNo As String = Me.txtCustomer.Value
        Dim szLocNo As String = Me.cbLocation.Value
        Dim szSQL As String

        Dim szWHERE As String = ""

        Try
            If szCustNo Is Nothing Or szLocNo Is Nothing Then Exit Sub
            If szCustNo.Length = 0 Or szLocNo.Length = 0 Then Exit Sub

            'clean out the existing lines
            szSQL = "SELECT Sales.Hold, Sales.Invoice, Sales.Billamount, Sales.QuoteOrg, Sales.QuoteStatus, Sales.InvType, Sales.InvDate, Sales.InvAmount, Sales.AmtCash, Sales.AmtCharge, Sales.AmtCheck, Sales.AmtCreditC, Sales.AmtAppliedCredits, Sales.AmtChng, Sales.Salesman, Sales.FormName, Employee.EmpName FROM Sales LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo"

            ''// Build any WHERE statement that is required
            If (szCustNo <> "") Then
                szWHERE = szWHERE & "Sales.[CustNo] = '" & SQLStr(szCustNo) & "'"
            End If
            If (szLocNo <> "") Then
                If (szWHERE <> "") Then
                    szWHERE = szWHERE & " AND "
                End If
                szWHERE = szWHERE & "Sales.[LocNo] = '" & SQLStr(szLocNo) & "'"
            End If
            If (szWHERE <> "") Then
                szSQL = szSQL & " WHERE " & szWHERE
            End If

            ''// Add the ORDER BY clause
            szSQL = szSQL & " ORDER BY Sales.InvDate DESC, Sales.Invoice DESC"

            With Me.fgInvoice
                ' Setting the count to 1 keeps only the first row, the header, and drops the
                ' previous data rows before refilling.
                .Rows.Count = 1

                Dim objRec As New Recordset
                With objRec
                    .Open(szSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                    While (Not .EOF)

                        ' Cells are addressed by column name, so the grid must define columns
                        ' named OnHold, Invoice, Type, FormName, BilledPercent, QuoteRef,
                        ' QuoteStatus, Date, Amount and Salesperson.
                        Dim row As C1.Win.C1FlexGrid.Row = Me.fgInvoice.Rows.Add()
                        ' The per-row Try lets one bad record leave a partly filled row and
                        ' continue with the rest. MoveNext stays outside it, so the loop always
                        ' advances.
                        Try
                            row.Item("OnHold") = .Fields("Hold").Value
                            row.Item("Invoice") = .Fields("Invoice").Value
                            row.Item("Type") = .Fields("InvType").Value
                            row.Item("FormName") = .Fields("FormName").Value
                            ' Percentage of the invoice already billed. Example: Billamount 250 of
                            ' InvAmount 1000 gives 25. The cell is left empty when InvAmount is 0.
                            row.Item("BilledPercent") = IIf(.Fields("InvAmount").Value = 0, Nothing, (.Fields("Billamount").Value / .Fields("InvAmount").Value) * 100)
                            row.Item("QuoteRef") = .Fields("QuoteOrg").Value
                            ' The status code is translated to text only for quotes. Other invoice
                            ' types, and unknown codes, get an empty string.
                            If (.Fields("InvType").Value = "Quote") Then
                                Select Case .Fields("QuoteStatus").Value
                                    Case SalesRecordBase.QuoteStatusEnum.Accepted
                                        row.Item("QuoteStatus") = "Accepted"
                                    Case SalesRecordBase.QuoteStatusEnum.Pending
                                        row.Item("QuoteStatus") = "Pending"
                                    Case SalesRecordBase.QuoteStatusEnum.Rejected
                                        row.Item("QuoteStatus") = "Rejected"
                                    Case Else
                                        row.Item("QuoteStatus") = ""
                                End Select
                            Else
                                row.Item("QuoteStatus") = ""
                            End If
                            If Not (.Fields("InvDate").Value Is DBNull.Value) Then
                                row.Item("Date") = .Fields("InvDate").Value
                            End If
                            ' Net amount tendered: the sum of all payment methods minus change
                            ' given. Example: cash 50 plus check 60 with change 10 gives 100.
                            row.Item("Amount") = _
                                (.Fields("AmtCash").Value + _
                                .Fields("AmtCharge").Value + _
                                .Fields("AmtCheck").Value + _
                                .Fields("AmtCreditC").Value + _
                                .Fields("AmtAppliedCredits").Value) - _
                                .Fields("AmtChng").Value
                            ' The LEFT JOIN gives a NULL EmpName when the salesman number matches
                            ' no employee. The cell is then left empty instead of showing the
                            ' number alone.
                            If Not (.Fields("EmpName").Value Is DBNull.Value) Then
                                row.Item("Salesperson") = .Fields("EmpName").Value & " " & .Fields("Salesman").Value
                            End If
                        Catch ex As Exception
                            ShowMessageBox("Error while loading history: " & ex.Message, MsgBoxStyle.Exclamation, "OK")
                        End Try

                        .MoveNext()
                    End While

                    .Close()
                End With
                objRec = Nothing
            End With

        Catch excep As Exception
            ShowMessageBox(excep.Message, MsgBoxStyle.Critical, "Error loading Invoices")
            Exit Sub
        End Try

    End Sub
    Private Sub menuInvoiceRecallInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuInvoiceRecallInvoice.Click
        InvoiceDrillDown()
    End Sub
    Private Sub fgInvoice_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgInvoice.DoubleClick
        InvoiceDrillDown()
    End Sub
    ''' <summary>
    ''' Opens the selected invoice through the sales search activity, the same way the equipment
    ''' grid's invoice drill-down does. Row values below 1 mean the header or no row is selected. A
    ''' blank invoice number gets an error message and no activity.
    ''' </summary>
    Private Sub InvoiceDrillDown()
        If Me.fgInvoice.Row < 1 Then Exit Sub

        Dim szInvoice As String = fgInvoice.Rows(Me.fgInvoice.Row).Item("Invoice")
        If String.IsNullOrEmpty(szInvoice.Trim()) Then
            ShowMessageBox("The record you selected has no invoice number", MsgBoxStyle.Critical, "Recall Invoice Error")
            Return
        End If

        'Recall the selected Invoice
        Dim model As ReportViewActivityModel = New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.SalesSearch}
        Dim values As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel
        values.Fields.Add(New ReportViewActivityFieldModel With {.Value = szInvoice, .ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice})
        model.LaunchValues.Add(values)
        ' The model carries one field set holding the invoice number; Handler routes it to the
        ' activity named by ActivityID.
        Handler.RaiseActivity(model)
    End Sub
    Private Sub fgInvoice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgInvoice.Click

    End Sub
    ''' <summary>
    ''' Moving the selection on right-click lets the context menu's Recall Invoice act on the row
    ''' under the pointer. When the pointer is outside the data rows, the Row check in
    ''' InvoiceDrillDown stops the recall.
    ''' </summary>
    Private Sub fgInvoice_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgInvoice.MouseDown
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            'Make sure control gets focus -- mouse down events will not automatically do this
            Me.fgInvoice.Focus()
            Me.fgInvoice.Row = Me.fgInvoice.MouseRow
        End If
    End Sub
#End Region

#Region "Attached Document Custom Docs"
    ''' <summary>
    ''' Normalizes the extension by dropping one leading dot and upper-casing it, so ".escword"
    ''' becomes "ESCWORD". Only that value opens anything: a modal WordProcessor with the shared
    ''' connection, properties, email address and user, and with saving disabled. Any other
    ''' extension does nothing here.
    ''' </summary>
    Private Sub ctlAttachedDocuments_OpenCustomDocument(ByVal szExtension As String, ByRef szFilename As String) Handles ctlAttachedDocuments.OpenCustomDocument
        Dim objWP As WordProcessor

        If (Strings.Left(szExtension, 1) = ".") Then szExtension = Mid(szExtension, 2)
        szExtension = UCase(szExtension)
        Select Case szExtension
            Case "ESCWORD"
                objWP = New WordProcessor()
                With objWP
                    .SetConnection(m_objProperties.ConnectionObject)
                    .SetProperties(m_objProperties)
                    .EmailAddress = m_szEmailAddress
                    .DisableSave()
                    .CurrentUser = m_szLogonName
                    .ShowDialog(szFilename)
                End With
        End Select
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' Opens the chosen dispatch through the service search activity. Only the dispatch number is
    ''' placed in the launch values.
    ''' </summary>
    Private Sub ctlDispatchList_DispatchSelected(ByVal szDispatch As String, ByVal szCounter As String) Handles ctlDispatchList.DispatchSelected
        'Recall the selected Dispatch
        Dim model As ReportViewActivityModel = New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.ServiceSearch}
        Dim values As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel
        values.Fields.Add(New ReportViewActivityFieldModel With {.Value = szDispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
        model.LaunchValues.Add(values)
        Handler.RaiseActivity(model)
    End Sub
    ''' <summary>
    ''' Same launch as a dispatch chosen from the dispatch list, started from the equipment grid.
    ''' </summary>
    Private Sub ctlEquipmentGrid_DispatchDrillDown(ByVal szDispatch As String) Handles ctlEquipmentGrid.DispatchDrillDown
        'Recall the selected Dispatch
        Dim model As ReportViewActivityModel = New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.ServiceSearch}
        Dim values As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel
        values.Fields.Add(New ReportViewActivityFieldModel With {.Value = szDispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
        model.LaunchValues.Add(values)
        Handler.RaiseActivity(model)
    End Sub
    Private Sub ctlEquipmentGrid_InvoiceDrillDown(ByVal szInvoice As String) Handles ctlEquipmentGrid.InvoiceDrillDown
        'Recall the selected Invoice
        Dim model As ReportViewActivityModel = New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.SalesSearch}
        Dim values As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel
        values.Fields.Add(New ReportViewActivityFieldModel With {.Value = szInvoice, .ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice})
        model.LaunchValues.Add(values)
        Handler.RaiseActivity(model)
    End Sub
#End Region

#Region "Context menus"
    ''' <summary>
    ''' Opens the agreement search for the agreement LoadAgreement put in the label. The customer,
    ''' location and agreement number go as three fields in one set. Empty text and "Multiple"
    ''' return early, because neither names a single agreement.
    ''' </summary>
    Private Sub lblAgreement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAgreement.Click
        If String.IsNullOrEmpty(Me.lblAgreement.Text) OrElse Me.lblAgreement.Text = "Multiple" Then
            Return
        End If
        'Recall the selected agreement
        Dim model As ReportViewActivityModel = New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.AgreementSearch}
        Dim values As ReportViewActivityFieldsModel = New ReportViewActivityFieldsModel
        values.Fields.Add(New ReportViewActivityFieldModel With {.Value = Me.txtCustomer.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer})
        values.Fields.Add(New ReportViewActivityFieldModel With {.Value = Me.cbLocation.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.Location})
        values.Fields.Add(New ReportViewActivityFieldModel With {.Value = Me.lblAgreement.Text, .ParamType = ReportViewActivityFieldModel.ParamEnum.Agreement})
        model.LaunchValues.Add(values)
        Handler.RaiseActivity(model)
    End Sub
    ''' <summary>
    ''' Clipboard.SetText throws on an empty string or when the clipboard cannot be opened. The
    ''' empty Catch makes those cases do nothing instead of raising an error. The copy handlers that
    ''' follow work the same way.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Try
            Clipboard.SetText(Me.lblBillingAddr.Text)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub mnuCopyLocAddrItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyLocAddrItem.Click
        Try
            Clipboard.SetText(Me.lblLocAddr.Text)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub mnuCopyBillContactItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyBillContactItem.Click
        Try
            ' Copies the current cell, which fgContacts_MouseDown has already moved to the
            ' right-clicked cell.
            Clipboard.SetText(Me.fgContactsBilling.Item(Me.fgContactsBilling.Row, Me.fgContactsBilling.Col))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuCopyLocContactItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyLocContactItem.Click
        Try
            Clipboard.SetText(Me.fgContacts.Item(Me.fgContacts.Row, Me.fgContacts.Col))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub fgHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgHistory.Click

    End Sub

    ''' <summary>
    ''' Shared by both contact grids so the copy menus act on the cell under the pointer. Because
    ''' sender is typed as Object, Row, Col, MouseRow and MouseCol are resolved by late binding at
    ''' run time.
    ''' </summary>
    Private Sub fgContacts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgContacts.MouseDown, fgContactsBilling.MouseDown
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            sender.Row = sender.MouseRow
            sender.Col = sender.MouseCol
        End If
    End Sub
#End Region

End Class
