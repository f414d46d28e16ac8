' Supports the customer entry form: grid keyboard navigation, cleanup of edited contact cells,
' document creation and opening with merge fields, and setup lists that are opened after a
' privilege check. ProcessKeyPreview reads m_EditMode and m_EditCtl. gridContacts_Enter sets
' m_EditCtl, and AfterEdit and RowColChange clear m_EditMode. Most edits, document events and
' equipment grid events set m_bLocationChanged so the location is marked as needing a save, while
' a credit rating change sets m_bCustomerChanged. The label click handlers share one pattern:
' check a named privilege, show FormSetupLists for one list type, refill the matching combo, then
' focus it.
Imports SolveTia.Interfaces
Imports SolveTia.Models

Partial Public Class frmCustomerEntry
    Inherits clsFormBase

    ''' <summary>
    ''' Timer used to delay focusing tbLastName until the form's controls can take focus; its tick
    ''' handler stops it after one tick.
    ''' </summary>
    Public WithEvents m_AddSetFocus As System.Windows.Forms.Timer

    ' handles all the tabbing for the grid controls
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        ' &H101 is the Windows key-up message and 9 is the Tab key code, so this branch runs only
        ' when Tab is released while a grid is in edit mode. Returning True swallows the key, so
        ' the form does not move focus to the next control.
        If m.Msg = &H101 And m.WParam.ToInt32 = 9 And m_EditMode And Not m_EditCtl Is Nothing Then
            ' if the cursor is in the last viseble column we move down one and over to the left
            If m_EditCtl.Col = FlexGridLastVisibleColumn(m_EditCtl) Then
                FlexGridMoveCursorDown(m_EditCtl)
                m_EditCtl.Col = FlexGridFirstVisibleColumn(m_EditCtl)
            Else
                m_EditCtl.Col += 1
            End If
            Return True

        ElseIf m.Msg = &H102 And m.WParam.ToInt32 = 13 And MyBase.ActiveControl Is fgSort Then
            FlexGridMoveCursorDown(fgSort)
            fgSort.Col = FlexGridFirstVisibleColumn(fgSort)

            Return True
        ElseIf m.Msg = &H102 And m.WParam.ToInt32 = 13 And MyBase.ActiveControl Is gridContacts Then
            FlexGridMoveCursorDown(gridContacts)
            gridContacts.Col = FlexGridFirstVisibleColumn(gridContacts)

            Return True
        End If

        ' Every other message, including Tab outside edit mode, gets the base form's normal
        ' handling.
        Return MyBase.ProcessKeyPreview(m)
    End Function

    ''' <summary>
    ''' Runs after a contact cell is edited. It ends edit mode, marks the location as changed, then
    ''' reformats or trims the new value according to the column name.
    ''' </summary>
    Private Sub gridContacts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles gridContacts.AfterEdit
        m_EditMode = False
        m_bLocationChanged = True

        ' format the value 
        Select Case gridContacts.Cols(e.Col).Name
            Case "Phone"
                Dim Value As String
                Value = StringFormatVB.FormatPhone(m_Prop, CStr(gridContacts(e.Row, e.Col)), True)
                ' The formatted phone is cut to 12 characters, whatever FormatPhone returns.
                If Value.Length > 12 Then Value = Value.Substring(0, 12)
                gridContacts(e.Row, e.Col) = Value

            Case "Contact"
                Dim Value As String
                Value = CStr(gridContacts(e.Row, e.Col))
                ' A single character or an empty value is left exactly as typed. For longer values
                ' the first letter is capitalised, so "smith" becomes "Smith", and the result is
                ' cut to 20 characters.
                If Len(Value) > 1 Then
                    Value = Value.Substring(0, 1).ToUpper & Value.Substring(1)
                    If Value.Length > 20 Then Value = Value.Substring(0, 20)
                    gridContacts(e.Row, e.Col) = Value
                End If

            Case "Email"
                Dim Value As String
                Value = CStr(gridContacts(e.Row, e.Col))
                ' Row 1 is the first data row and may hold up to 1000 characters; every other row
                ' is limited to 80.
                If e.Row = 1 Then
                    If Value.Length > 1000 Then Value = Value.Substring(0, 1000)
                Else
                    If Value.Length > 80 Then Value = Value.Substring(0, 80)
                End If
                gridContacts(e.Row, e.Col) = Value

            Case "Extension"
                Dim Value As String
                Value = CStr(gridContacts(e.Row, e.Col))
                If Value.Length > 4 Then Value = Value.Substring(0, 4)
                gridContacts(e.Row, e.Col) = Value

            Case "Salutation"
                Dim Value As String
                Value = CStr(gridContacts(e.Row, e.Col))
                If Value.Length > 40 Then Value = Value.Substring(0, 40)
                gridContacts(e.Row, e.Col) = Value

            Case "JobTitle"
                Dim Value As String
                Value = CStr(gridContacts(e.Row, e.Col))
                If Value.Length > 30 Then Value = Value.Substring(0, 30)
                gridContacts(e.Row, e.Col) = Value

            Case "Primary"
                Dim bPrimary As Boolean
                Dim index As Integer
                ' Keeps exactly one primary contact. Ticking a row clears the flag on every other
                ' data row, starting at 1 to skip the header. Unticking puts the flag back on row
                ' 1, which also re-ticks row 1 if the user just unticked it.
                bPrimary = CBool(gridContacts(e.Row, e.Col))
                If bPrimary Then
                    ' loop through all other rows and make sure they aren't set to primary
                    For index = 1 To gridContacts.Rows.Count - 1
                        If index <> e.Row Then gridContacts(index, e.Col) = False
                    Next index
                    ' Shows the warning only when the customer has a non-empty front office
                    ' password, because the primary contact's email is the login.
                    If m_Password.Length > 0 Then _
                        ShowMessageBox("There is a front office password setup on the primary contact." & _
                        "  Changing the primary contact will change the email address which is used to login to front office.", MsgBoxStyle.Exclamation, "Warning")
                Else
                    ' switch back to the first row
                    gridContacts(1, e.Col) = True
                End If

        End Select
    End Sub

    ' make sure the phone is formated 
    Private Sub Phone_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbPhone1.Validating, tbPhone4.Validating, tbPhone3.Validating, tbPhone2.Validating
        ' sender is an Object, so .Text is resolved late at run time. One handler serves all four
        ' phone boxes and replaces the typed text with the formatted number.
        sender.Text = StringFormatVB.FormatPhone(m_Prop, sender.Text, True)
    End Sub

    ''' <summary>
    ''' Opens m_objQB only when the package setting equals 4 and it is not already open. For any
    ''' other setting it returns True without doing anything.
    ''' </summary>
    Private Function QBOpen() As Boolean
        If m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAcctPackageInt) = 4 Then
            With m_objQB
                If Not .Opened Then
                    If Not .OpenConnection("RENBEDOR") Then Return False
                    ' If the session cannot begin, the connection opened just above is closed, so
                    ' a failed call leaves no connection open.
                    If Not .BeginSession(SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.QuickBooksPath, 2) Then
                        .CloseConnection()
                        Return False
                    End If
                End If
            End With
        End If
        Return True
    End Function

    ''' <summary>
    ''' bOpen starts False and becomes True only when the package setting equals 5, so any other
    ''' setting returns False. If m_objPT is not yet open, a failed Init turns the result False.
    ''' </summary>
    Private Function PTOpen() As Boolean
        Dim bOpen As Boolean
        If m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
            bOpen = True
            With m_objPT
                If Not .Opened Then
                    If Not .Init Then bOpen = False
                End If
            End With
        End If
        Return bOpen
    End Function

    ''' <summary>
    ''' Adding, deleting or opening an attached document all set m_bLocationChanged, so document
    ''' activity counts as a change to the location.
    ''' </summary>
    Private Sub ctlDocs_AfterFileAdded(ByVal filename As String, ByVal szID As String) Handles ctlDocs.AfterFileAdded
        m_bLocationChanged = True
    End Sub

    Private Sub ctlDocs_AfterFileDeleted(ByVal filename As String, ByVal szID As String) Handles ctlDocs.AfterFileDeleted
        m_bLocationChanged = True
    End Sub

    Private Sub ctlDocs_AfterFileOpened(ByVal filename As String, ByVal szID As String) Handles ctlDocs.AfterFileOpened
        m_bLocationChanged = True
    End Sub

    ' This function is only called when we add a custom document.
    Private Sub CreateCustomDocument(ByVal szExtension As String, ByRef szFilename As String, ByRef szDocumentName As String, Optional ByVal ContactIndex As Integer = -1)
        Dim WP As WordProcessor
        Dim Search As FillMergeCodes
        Dim bGotTemplate As Boolean
        Dim bCanceled As Boolean

        If Mid(szExtension, 1, 1) = "." Then szExtension = Mid(szExtension, 2)

        Select Case UCase(szExtension)
            Case "ESCWORD"
                ' The new GUID gives each document its own file name in the control's temporary
                ' directory.
                szFilename = ctlDocs.TempDirectory & "Temp " & System.Guid.NewGuid.ToString & ".RENBEDORWord"
                szDocumentName = ""

                bCanceled = False
                Dim Template As IWPTemplates = New WPTemplates
                With Template
                    .ConnectionObject = m_Prop.ConnectionObject
                    .Source = WPTemplates.WPTemplatesSource.Customer
                    If .ShowAddWPDocumentDialog Then
                        Dim GUID As String
                        ' show the user a list of templates to choose from
                        GUID = .SelectedTemplateID
                        ' If the dialog is confirmed without a template ID, nothing is extracted
                        ' and the document name stays empty, but the editor still opens on the new
                        ' temporary file name.
                        If GUID <> "" Then
                            bGotTemplate = True
                            ' copy the file from the server
                            .ExtractTemplateToDisk(GUID, szFilename)
                            ' Example of the display name: a template called "Letter" becomes
                            ' "Letter" followed by a space and today's short date.
                            szDocumentName = .SelectedTemplateName & " " & Now.Date.ToShortDateString
                        Else
                            bGotTemplate = False
                            szDocumentName = ""
                        End If
                    Else
                        ' Cancelling clears szFilename, so callers that test its length skip
                        ' adding an attachment.
                        szFilename = ""
                        bCanceled = True
                    End If
                End With
                Template = Nothing

                'don't create a doc
                If bCanceled Then Exit Sub

                WP = New WordProcessor
                Search = New FillMergeCodes

                With WP
                    .SetConnection(m_Prop.ConnectionObject)
                    .SetProperties(m_Prop)
                    .CurrentUser = m_CurrentUser
                    .MergeCodes = Search

                    ' Merge fields are added before FillImportCodes and ShowDialog so the editor
                    ' has the customer values for merge codes.
                    AddMergeFields(Search, ContactIndex)

                    ' Ok, this is needed to add, follow-ups, send mail, and fax
                    If ContactIndex <> -1 Then
                        .EmailAddress = m_Customer.Location.Contacts(ContactIndex).Email
                    Else
                        .EmailAddress = m_Customer.Location.Contacts(0).Email
                    End If
                    .FillImportCodes()
                    .ShowDialog(szFilename)
                End With
                ' Search is disposed only after ShowDialog returns, because the editor holds it as
                ' its MergeCodes until then.
                Search.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' Document control requests carry no contact, so the first contact's email is used.
    ''' </summary>
    Private Sub ctlDocs_CreateCustomDocument(ByVal szExtension As String, ByRef szFilename As String, ByRef szDocumentName As String) Handles ctlDocs.CreateCustomDocument
        CreateCustomDocument(szExtension, szFilename, szDocumentName)
    End Sub

    ''' <summary>
    ''' Wires a Receivables object to the connection, both accounting objects and the properties,
    ''' with today as the logon date, then forwards every ByRef output. A non-empty ErrorDescription
    ''' shows an error box, but the computed balance is still returned.
    ''' </summary>
    Private Function RecCustomerBalance(ByVal Cust As String, ByVal Flag As Integer, ByRef AgeBal As Double, ByRef ov30 As Double, ByRef ov60 As Double, ByRef ov90 As Double, Optional ByRef DelBeforeChg As Short = 0, Optional ByRef DelAmt As Double = 0) As Double
        Dim obj As New Receivables
        With obj
            .LogonDate = Now.Date
            .SetConnection(m_Prop.ConnectionObject)
            .SetPeachtreeObject(m_objPT)
            .SetQuickBooksObject(m_objQB)
            .SetProperties(m_Prop)
            RecCustomerBalance = .RecCustomerBalance(Cust, Flag, AgeBal, ov30, ov60, ov90, DelBeforeChg, DelAmt)
            If .ErrorDescription <> "" Then
                ShowMessageBox("Error getting customer balance: " & .ErrorDescription, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
            End If
        End With
    End Function
    ''' <summary>
    ''' Same editor setup as CreateCustomDocument, but with no template step and always the first
    ''' contact's email. The editor works on the existing szFilename.
    ''' </summary>
    Private Sub ctlDocs_OpenCustomDocument(ByVal szExtension As String, ByRef szFilename As String) Handles ctlDocs.OpenCustomDocument
        Dim WP As WordProcessor
        Dim Search As FillMergeCodes

        If Mid(szExtension, 1, 1) = "." Then szExtension = Mid(szExtension, 2)

        Select Case UCase(szExtension)
            Case "ESCWORD"

                WP = New WordProcessor
                Search = New FillMergeCodes

                With WP
                    .SetConnection(m_Prop.ConnectionObject)
                    .SetProperties(m_Prop)
                    .CurrentUser = m_CurrentUser
                    .MergeCodes = Search

                    AddMergeFields(Search, -1)

                    ' Ok, this is needed to add, follow-ups, send mail, and fax
                    .EmailAddress = m_Customer.Location.Contacts(0).Email
                    .FillImportCodes()
                    .ShowDialog(szFilename)
                End With
                Search.Dispose()
        End Select

    End Sub

    Public ReadOnly Property IsClosed() As Boolean
        Get
            Return m_bClosed
        End Get
    End Property

    ''' <summary>
    ''' Points m_EditCtl at the contact grid so the Tab handling in ProcessKeyPreview moves through
    ''' its cells.
    ''' </summary>
    Private Sub gridContacts_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridContacts.Enter
        m_EditCtl = gridContacts
    End Sub

    Private Sub gridContacts_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridContacts.Leave
        m_Ctl = Nothing
    End Sub

    Private Sub btnDefineFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefineFields.Click
        ' Opens the custom field definitions for the Location table with 16 fields after a
        ' privilege check. LoadCustomFields runs afterwards so the form shows any changed
        ' definitions.
        If CheckPrivilege(m_Prop.ConnectionObject, m_CurrentUser, "Define Custom Customer Fields", False) = True Then
            Dim Fields As ICustomDefine = New CustomDefine
            With Fields
                .ConnectionObject = m_Prop.ConnectionObject
                .TableName = "Location"
                .FieldCount = 16
                .Warning = "Warning: Changes to this screen will affect all customers"
                .ShowForm()
                .Dispose()
            End With
            Fields = Nothing
            ' reload custom fields
            LoadCustomFields()
        End If
    End Sub

    Private Sub btnDeleteLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteLocation.Click
        ' The location is deleted only when the user answers OK.
        If ShowMessageBox("Are you sure?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Delete location") = vbOK Then _
            DeleteLocation()
    End Sub

    Private Sub lblTerms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTerms.Click
        ' The terms combo is refilled and focused only when the privilege check passes.
        If CheckPrivilege(m_Prop.ConnectionObject, m_CurrentUser, "Setup Terms", False) = True Then
            With New FormSetupLists
                .LogonName = m_CurrentUser
                .Show(m_Prop.ConnectionObject, m_Prop, FormSetupLists.ListTypeEnum.Terms)
            End With
            ' reload the terms
            FillTerms()
            cbTerms.Focus()
        End If
    End Sub

    Private Sub lblSalesSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSalesSort.Click
        ' The list is refilled only when the privilege check passes, but cbSalesSort receives
        ' focus either way.
        If CheckPrivilege(m_Prop.ConnectionObject, m_CurrentUser, "Enter Sales Sort Codes", False) = True Then
            With New FormSetupLists
                .LogonName = m_CurrentUser
                .Show(m_Prop.ConnectionObject, m_Prop, FormSetupLists.ListTypeEnum.SalesSortCodes)
            End With
            FillSalesSort()
        End If
        cbSalesSort.Focus()
    End Sub

    Private Sub lblSalesperson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSalesperson.Click
        Dim frmEmp As New frmEmployee
        ' The salesperson combo is filled from the employee list, so the setup list opens with the
        ' Employee type and the current license.
        If CheckPrivilege(m_Prop.ConnectionObject, m_CurrentUser, "Enter Technicians", False) = True Then
            With New FormSetupLists
                .LogonName = m_CurrentUser
                .SetLicense(m_Lic)
                .Show(m_Prop.ConnectionObject, m_Prop, FormSetupLists.ListTypeEnum.Employee)
            End With
            FillSalesperson()
        End If
        cbSalesperson.Focus()
    End Sub

    Private Sub lblTaxCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTaxCode.Click
        If CheckPrivilege(m_Prop.ConnectionObject, m_CurrentUser, "Enter Tax Codes", False) = True Then
            With New FormSetupLists
                .LogonName = m_CurrentUser
                .SetLicense(m_Lic)
                .Show(m_Prop.ConnectionObject, m_Prop, FormSetupLists.ListTypeEnum.TaxCodes)
            End With
            FillTaxCodes()
            cbTaxCode.Focus()
        End If
    End Sub

    Private Sub lblLaborRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLaborRate.Click
        If CheckPrivilege(m_Prop.ConnectionObject, m_CurrentUser, "Enter Customer Labor Rates", False) = True Then
            With New FormSetupLists
                .LogonName = m_CurrentUser
                .SetLicense(m_Lic)
                .Show(m_Prop.ConnectionObject, m_Prop, FormSetupLists.ListTypeEnum.LaborRates)
            End With
            FillLaborRates()
            cbLaborRate.Focus()
        End If
    End Sub

    Private Sub tbLocNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbLocNo.KeyPress
        ' Allows only digit keys and backspace (code 8). Setting Handled drops any other key.
        If Not IsNumeric(e.KeyChar) And AscW(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbLocNo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLocNo.Validated
        ' Pads to five digits: "42" becomes "00042". An empty box becomes "00000" because Val
        ' returns 0.
        tbLocNo.Text = Format(Val(tbLocNo.Text), "00000")
    End Sub

    Private Sub gridContacts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridContacts.Click
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        ' Opens the SortCodes list and then reloads fgSort, which is the grid that
        ' ProcessKeyPreview's Enter handling targets.
        If CheckPrivilege(m_Prop.ConnectionObject, m_CurrentUser, "Enter Sort Codes", False) = True Then
            With New FormSetupLists
                .LogonName = m_CurrentUser
                .SetLicense(m_Lic)
                .Show(m_Prop.ConnectionObject, m_Prop, FormSetupLists.ListTypeEnum.SortCodes)
            End With
            FillSortCodeList()
            fgSort.Focus()
        End If
    End Sub

    Private Sub gridContacts_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles gridContacts.MouseEnterCell
        ' The hand cursor marks the Document column as clickable.
        If e.Col = gridContacts.Cols("Document").Index Then
            gridContacts.Cursor = Cursors.Hand
        Else
            gridContacts.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub gridContacts_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridContacts.MouseClick
        ' MouseRow > 0 skips the header row. Subtracting 1 turns the grid row into a contact
        ' index, so grid row 1 maps to contact 0.
        If gridContacts.Col = gridContacts.Cols("Document").Index And gridContacts.MouseRow > 0 Then
            Dim szFilename As String = ""
            Dim szDocumentName As String = ""
            CreateCustomDocument("RENBEDORWord", szFilename, szDocumentName, gridContacts.Row - 1)
            ' add it to the list if there is any thing there
            If szFilename.Length > 0 Then ctlDocs.AddAttachedDoc(szFilename, True, szDocumentName)
        End If
    End Sub

    Private Sub gridContacts_ChangeUICues(ByVal sender As Object, ByVal e As System.Windows.Forms.UICuesEventArgs) Handles gridContacts.ChangeUICues
    End Sub

    Private Sub ctlEquipmentGrid_BeforeAdd(ByRef Cancel As Boolean) Handles ctlEquipmentGrid.BeforeAdd
        ' Equipment can only be added once both a customer number and a location exist, and they
        ' are handed to the grid as its keys. Or evaluates both tests every time.
        If String.IsNullOrEmpty(lblCustNo.Text) Or String.IsNullOrEmpty(cbLocation.Value) Then
            Cancel = True
        Else
            ctlEquipmentGrid.CustNo = lblCustNo.Text
            ctlEquipmentGrid.LocNo = cbLocation.Value
            ' force the location to be saved as well
            m_bLocationChanged = True
        End If
    End Sub

    Private Sub ctlEquipmentGrid_BeforeEdit(ByRef Cancel As Boolean) Handles ctlEquipmentGrid.BeforeEdit
        ' Uses the same guard as BeforeAdd, but passes no keys because the row already exists.
        If String.IsNullOrEmpty(lblCustNo.Text) Or String.IsNullOrEmpty(cbLocation.Value) Then
            Cancel = True
        Else
            ' force the location to be saved as well
            m_bLocationChanged = True
        End If
    End Sub

    Private Sub ctlEquipmentGrid_Changed() Handles ctlEquipmentGrid.Changed
        m_bLocationChanged = True
    End Sub

    Private Sub gridContacts_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridContacts.RowColChange
        ' Any move to another cell ends edit mode, so Tab handling stops until editing starts
        ' again.
        m_EditMode = False
    End Sub

    Private Sub lblDefaultPriority_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDefaultPriority.Click
        ' Raises a setup activity through the event router instead of opening FormSetupLists, and
        ' checks no privilege first. The priority combo is refilled afterwards.
        SolveTia.EventRouting.Events.Handler.RaiseActivity(New ReportViewActivityModel() With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.SortCodeSetup})
        FillPriorities()
        cbPriority.Focus()
    End Sub

    Private Sub lblCreditRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCreditRating.Click
        If CheckPrivilege(m_Prop.ConnectionObject, m_CurrentUser, "Enter Credit Ratings", False) = True Then
            With New FormSetupLists
                .LogonName = m_CurrentUser
                .Show(m_Prop.ConnectionObject, m_Prop, FormSetupLists.ListTypeEnum.CreditRating)
            End With
            ' Refills the combo through FillNameValue with the CreditRating fill type, since no
            ' Fill helper is used here.
            cbCreditRating.FillNameValue(ctlADOFillCombo.FillTypeEnum.CreditRating, "", "", False)
            cbCreditRating.Focus()
        End If
    End Sub

    Private Sub cbCreditRating_CommittedValue(ByVal e As System.EventArgs) Handles cbCreditRating.CommittedValue
        ' A credit rating belongs to the customer, so this sets the customer flag rather than the
        ' location flag.
        m_bCustomerChanged = True
    End Sub

    Private Sub Activities_CreateDefaults() Handles Activities.CreateDefaults
        Dim Toolbar As ActivitiesToolbar.ActivityItem
        ' Only the tools keyed ID_DISPATCHENTRY and ID_QUOTE are placed on the main toolbar and
        ' shown with text as well as an icon.
        For Each Toolbar In Activities.Items
            If Toolbar.Tool.Key = "ID_DISPATCHENTRY" Or Toolbar.Tool.Key = "ID_QUOTE" Then
                Toolbar.DisplayOnMain = True
                Toolbar.DisplayIconOnly = False
            End If
        Next
    End Sub

#Region " Partial Wizard "

    ''' <summary>
    ''' No Handles clause here, so it runs only after being attached to m_AddSetFocus's Tick.
    ''' Because it stops the timer itself, each start produces at most one focus change.
    ''' </summary>
    Private Sub m_AddSetFocus_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' turn the timer off
        m_AddSetFocus.Stop()
        ' set the focus as this is the first form and we can't do it at load because you can't focus hidden controls.
        ' This is only here because of a bug with C1.
        tbLastName.Focus()
    End Sub

#End Region

    Private Sub ctlHistory_AddedNewRecord() Handles ctlHistory.AddedNewRecord
        m_bLocationChanged = True
    End Sub

    Private Sub ctlEquipmentGrid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlEquipmentGrid.Enter
        ' The location is saved whenever focus enters the equipment grid, before any equipment row
        ' is added or edited there.
        SaveLocation()
    End Sub

    Private Sub ctlEquipmentGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlEquipmentGrid.Load

    End Sub

    ''' <summary>
    ''' Carries two flags, Succeeded and GeoCoded, as the result of a location save.
    ''' </summary>
    Private Class SaveLocationReturnModel
        Public Property Succeeded As Boolean
        Public Property GeoCoded As Boolean
    End Class
End Class
