' Drives the qualification form's lookup of one customer and one of its locations, and routes menu
' activities for that pair to the rest of the program. A customer load (search box, ExtLoad or
' Refresh) runs FillCustomerFields first, which loads m_objCustomer and refills the location
' combo, then FillLocationFields, which reads the selected location from that same m_objCustomer
' and refreshes the location panels, grids and child controls. Clear resets everything and turns
' m_bIntialized off while it runs, so LoadCustomer events are ignored until the reset finishes.
' Attached documents are saved through SaveAttachedDocuments before the customer or location
' changes, and a False result stops a customer switch or a clear.
Option Strict Off
Option Explicit On

Imports ObnoFen.SharedCode.Customer
Imports ObnoFen.SharedCode.Enums
Imports C1.Win.C1FlexGrid
Imports ObnoFen.SharedCode
Imports SolveTia
Imports SolveTia.CustServ
Imports SolveTia.EventRouting.Events
Imports SolveTia.DTO.ReportInspector
Imports SolveTia.Factories.ReportViewer
Imports SolveTia.Models
Imports SolveTia.Models.Enums
Imports SolveTia.Models.OldUdt
Imports SolveTia.Security
Imports SolveTia.Utils.PdfCreation

Partial Public Class frmQualification
    Inherits clsFormBase

    ''' <summary>
    ''' Maps a menu or toolbar activity name to an action. Most branches build a
    ''' ReportViewActivityModel with one field set holding the customer and often the location, then
    ''' raise it through the event handler for other parts of the program to open. A name that
    ''' matches no Case does nothing.
    ''' </summary>
    Public Sub LaunchActivity(ByVal szActivity As String)

        Dim objReportView As ReportViewActivityModel
        Dim objFields As ReportViewActivityFieldsModel

        Select Case szActivity

            Case "Refresh"
                ' Both customer and location are needed; passing True keeps the currently selected
                ' location after the combo is refilled, so the refresh stays on the same site.
                If Not String.IsNullOrEmpty(txtCustomer.Value) And Not String.IsNullOrEmpty(cbLocation.Value) Then
                    FillCustomerFields(True)
                    FillLocationFields()
                End If


            Case "Edit Customer Information", "Customer"
                ' Here the privilege is checked before the customer, and only a customer is
                ' required; the location is sent even when the combo is empty. If CheckPrivilege
                ' returns False this branch does nothing further.
                If CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Enter Customers", False) Then
                    If String.IsNullOrEmpty(txtCustomer.Value) Then
                        ShowMessageBox("You must first select a customer", MsgBoxStyle.Information, "OK")
                    Else
                        '10/24/18 - TFS 71102: instead of hard coding the activity ID, using the appropriate enum, activityIDEnum
                        objReportView = New ReportViewActivityModel() With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.Customer}
                        ' One field set carries both parameters, tagged by ParamType, so the
                        ' receiver can pick customer and location regardless of order.
                        objFields = New ReportViewActivityFieldsModel()
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.szCustomer})
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = cbLocation.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.Location})
                        objReportView.LaunchValues.Add(objFields)
                        EventRouting.Events.Handler.RaiseActivity(objReportView)
                    End If
                End If
            Case "Create a Dispatch", "Dispatch"
                ' Same pattern as the customer branch, with the "Dispatch Entry" privilege.
                If CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Dispatch Entry", False) Then
                    If String.IsNullOrEmpty(txtCustomer.Value) Then
                        ShowMessageBox("You must first select a customer", MsgBoxStyle.Information, "OK")
                    Else
                        '10/24/18 - TFS 71102: instead of hard coding the activity ID, using the appropriate enum, activityIDEnum
                        objReportView = New ReportViewActivityModel() With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.Dispatch}
                        objFields = New ReportViewActivityFieldsModel()
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.szCustomer})
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = cbLocation.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.Location})
                        objReportView.LaunchValues.Add(objFields)
                        EventRouting.Events.Handler.RaiseActivity(objReportView)
                    End If
                End If
            Case "Create an Invoice"
                ' Unlike the customer and dispatch branches, customer and location are both
                ' checked before the privilege, and a missing value gives a critical error rather
                ' than an information message.
                If Len(txtCustomer.Value) > 0 And Len(cbLocation.Value) > 0 Then
                    If CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Sales Invoicing", False) Then
                        objReportView = New ReportViewActivityModel() With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.qrySalesInvoicing}
                        objFields = New ReportViewActivityFieldsModel()
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.szCustomer})
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = cbLocation.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.Location})
                        objReportView.LaunchValues.Add(objFields)
                        EventRouting.Events.Handler.RaiseActivity(objReportView)
                    End If
                Else
                    ShowMessageBox("You must provide a customer and location before using this option", MsgBoxStyle.Critical, "Error")
                End If

            Case "Create a Credit Memo"
                If Len(txtCustomer.Value) > 0 And Len(cbLocation.Value) > 0 Then
                    ' Credit memos are gated by the same "Sales Invoicing" privilege as invoices;
                    ' only the activity ID differs.
                    If CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Sales Invoicing", False) Then
                        objReportView = New ReportViewActivityModel() With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.qrySalesCreditMemo}
                        objFields = New ReportViewActivityFieldsModel()
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.szCustomer})
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = cbLocation.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.Location})
                        objReportView.LaunchValues.Add(objFields)
                        EventRouting.Events.Handler.RaiseActivity(objReportView)
                    End If
                Else
                    ShowMessageBox("You must provide a customer and location before using this option", MsgBoxStyle.Critical, "Error")
                End If

            Case "Display Statement", "Statement"
                ' Statements need only the customer and have no privilege check, so the field set
                ' holds a single customer parameter.
                If Len(txtCustomer.Value) > 0 Then
                    objReportView = New ReportViewActivityModel() With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.rptCustomerStatement}
                    objFields = New ReportViewActivityFieldsModel()
                    objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.szCustomer})
                    objReportView.LaunchValues.Add(objFields)
                    EventRouting.Events.Handler.RaiseActivity(objReportView)
                Else
                    ShowMessageBox("You must provide a customer before using this option", MsgBoxStyle.Critical, "Error")
                End If

            Case "Collection Manager", "Collect"
                ' Same shape as the statement branch: customer only, no privilege check.
                If Len(txtCustomer.Value) > 0 Then
                    objReportView = New ReportViewActivityModel() With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.frmCollectionManager}
                    objFields = New ReportViewActivityFieldsModel()
                    objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.szCustomer})
                    objReportView.LaunchValues.Add(objFields)
                    EventRouting.Events.Handler.RaiseActivity(objReportView)
                Else
                    ShowMessageBox("You must provide a customer before using this option", MsgBoxStyle.Critical, "Error")
                End If

            Case "Cancel Payments/Credits"
                If Len(txtCustomer.Value) > 0 Then
                    ' Opens the cancel dialog directly instead of raising an activity; it is
                    ' loaded with the customer first and then shown with the connection,
                    ' properties, logon name and the logon date as a short date string.
                    Dim oCancel As New ReceivableCancel
                    With oCancel
                        .ExtLoad(txtCustomer.Value)
                        .ShowDialog(m_objProperties.ConnectionObject, m_objProperties, m_szLogonName, m_dtLogon.ToShortDateString)
                    End With
                    oCancel = Nothing
                Else
                    ShowMessageBox("You must provide a customer before using this option", MsgBoxStyle.Critical, "Error")
                End If

            Case "Create an Agreement"
                ' Needs both customer and location, then the "Enter Service Agreements" privilege,
                ' before raising the agreement activity.
                If Len(txtCustomer.Value) > 0 And Len(cbLocation.Value) > 0 Then
                    If CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Enter Service Agreements", False) Then
                        objReportView = New ReportViewActivityModel() With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.ServiceAgreement}
                        objFields = New ReportViewActivityFieldsModel()
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.szCustomer})
                        objFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = cbLocation.Value, .ParamType = ReportViewActivityFieldModel.ParamEnum.Location})
                        objReportView.LaunchValues.Add(objFields)
                        EventRouting.Events.Handler.RaiseActivity(objReportView)
                    End If
                Else
                    ShowMessageBox("You must provide a customer and location before using this option", MsgBoxStyle.Critical, "Error")
                End If
        End Select

    End Sub

    Private Sub txtCustomer_BeforeSeachBox() Handles txtCustomer.BeforeSeachBox
        With txtCustomer
            ' Sets the search box's default mode from the propQualSearch property each time before
            ' the search box opens, converting the stored value to an integer.
            .DefaultSearch = CInt(m_objProperties.Value(ESCPropertiesBase.eProperties.propQualSearch))
        End With

    End Sub

    Private Sub txtCustomer_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles txtCustomer.LoadCustomer
        ' m_bIntialized is False while Clear is resetting the controls, so any LoadCustomer raised
        ' during that reset exits here.
        If Not m_bIntialized Then Exit Sub
        ' If pending attached documents cannot be saved, the switch is abandoned and the current
        ' customer stays on screen.
        If Not SaveAttachedDocuments() Then Exit Sub
        txtCustomer.Value = szCustomer
        ' False makes FillCustomerFields select the first location; a non-empty szLocation then
        ' overrides that choice before the location fields are filled.
        FillCustomerFields(False)
        If szLocation.Length > 0 Then
            cbLocation.Value = szLocation
        End If
        FillLocationFields()

    End Sub

    Private Sub cbLocation_CommittedValue(ByVal e As System.EventArgs) Handles cbLocation.CommittedValue
        ' Tag holds the value captured on Enter, so documents are saved only when the location
        ' actually changed; validation runs either way.
        If cbLocation.Value <> cbLocation.Tag Then
            SaveAttachedDocuments()
        End If
        ValidateLocation()
    End Sub

    Private Sub cbLocation_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cbLocation.Enter
        ' Snapshot of the location on focus, compared in cbLocation_CommittedValue to detect a
        ' real change.
        cbLocation.Tag = cbLocation.Value
    End Sub

    ''' <summary>
    ''' Returns False and puts focus back on the combo when no location is chosen; otherwise reloads
    ''' the location panels and returns True, or False after showing any exception raised while
    ''' loading.
    ''' </summary>
    Private Function ValidateLocation() As Boolean
        Try
            If String.IsNullOrEmpty(cbLocation.Value) Then
                cbLocation.Focus()
                Return False
            End If
            FillLocationFields()
            Return True
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error During Location Validation")
            Return False
        End Try
    End Function

    Private Sub ExtLoad(ByVal szCustomer As String, ByVal szLocation As String)
        Try
            ' Starts from a cleared form; an empty szCustomer leaves it cleared.
            Call Clear()
            If Not String.IsNullOrEmpty(szCustomer) Then
                txtCustomer.Value = szCustomer
                ' The first location is selected by FillCustomerFields and then replaced by
                ' szLocation before the location fields are filled.
                FillCustomerFields(False)
                cbLocation.Value = szLocation
                FillLocationFields()
            End If
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error During External Load")
        End Try
    End Sub

    Public Sub Clear()
        ' Nothing is cleared when attached documents cannot be saved.
        If Not SaveAttachedDocuments() Then Exit Sub
        lblCredit.BackColor = SystemColors.ControlLightLight
        lblCredit.ForeColor = SystemColors.ControlText
        ' Turned off for the reset and back on after the Try block, so it is restored even when
        ' clearing throws.
        m_bIntialized = False
        Try
            cbLocation.Value = ""
            txtCustomer.Value = Nothing
            txtLocNotes.Text = ""
            lblCredit.Text = ""
            lblDiscountPercentage.Text = ""
            lblLaborRate.Text = ""
            lblLocAddr.Text = ""
            lblBillingAddr.Text = ""
            lblTerms.Text = ""
            lblZone.Text = ""
            lblType.Text = ""
            lblTech.Text = ""
            lblExpires.Text = ""
            lblLastServiced.Text = ""
            lblNextService.Text = ""
            lblLastRenew.Text = ""
            lblLastPaid.Text = ""
            chkInactive.Checked = False
            lblAgreement.Text = ""
            m_szEquipID = ""
            chkCustomerActive.Checked = False
            chkLocationActive.Checked = False
            m_szEmailAddress = ""
            lblSalesperson.Text = ""

            ' One row remains in these grids, the first row, so only data rows are removed; the
            ' billing contact grid is emptied completely because FillCustomerFields adds its rows
            ' from zero.
            fgContacts.Rows.Count = 1
            fgContactsBilling.Rows.Count = 0
            fgInvoice.Rows.Count = 1
            fgSort.Rows.Count = 1
            fgHistory.Clear()

            ctlBalances.ClearBalances()
            ctlDispatchList.Clear()
            ctlEquipmentGrid.ClearGrid()
            ctlAttachedDocuments.ClearDocuments()
            Call ctlAgreements.Clear()
            Call ctlCustom.Clear()

            ' Focus goes to the customer control and then to its inner name box so typing can
            ' start at once.
            txtCustomer.Focus()
            txtCustomer.tbName.Focus()
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error Initializing Fields")
        End Try
        m_bIntialized = True
    End Sub

    Public Sub FillCustomerFields(ByVal RetainLocation As Boolean)

        ' The wait cursor is ended on every path: before the not-found message, and after the Try
        ' block for both success and exceptions.
        BeginWaitCursor()

        Try

            With m_objCustomer
                ' When the customer cannot be loaded, the form is cleared and the method exits
                ' before any field is filled.
                If Not .Load(txtCustomer.Value) Then
                    EndWaitCursor()
                    ShowMessageBox("Customer Does not exist", MsgBoxStyle.Critical, "Customer Entry Error")
                    Clear()
                    txtCustomer.Focus()
                    Exit Sub
                End If

                lblBillingAddr.Text = ""
                If Not String.IsNullOrEmpty(m_objCustomer.FirstName) Then
                    lblBillingAddr.Text = m_objCustomer.FirstName & " "
                End If

                ' The billing label is built line by line: optional first name plus last name,
                ' Add1, optional Add2, then "City State Zip". With no first name and no Add2 it
                ' has three lines, the first holding only the last name.
                lblBillingAddr.Text = lblBillingAddr.Text & m_objCustomer.LastName & vbCrLf & m_objCustomer.Add1

                If Not String.IsNullOrEmpty(m_objCustomer.Add2) Then
                    lblBillingAddr.Text = lblBillingAddr.Text & vbCrLf & m_objCustomer.Add2
                End If

                lblBillingAddr.Text = lblBillingAddr.Text & vbCrLf & m_objCustomer.City & " " & m_objCustomer.State & " " & m_objCustomer.Zip

                lblTerms.Text = .Terms

                ' The discount always shows two decimals, for example 7.5 becomes "7.50" and 0
                ' becomes "0.00".
                lblDiscountPercentage.Text = Format(.Discount, "###0.00")

                lblCredit.Text = .CreditRate
                ' Colors are reset first so a customer without a rating, or whose rating fails to
                ' load, does not keep the previous customer's colors.
                lblCredit.BackColor = SystemColors.ControlLightLight
                lblCredit.ForeColor = SystemColors.ControlText
                If .CreditRate.Length > 0 Then
                    Dim oCredit As New CreditRating
                    oCredit.SetProperties(m_objProperties)
                    If oCredit.Load(.CreditRate) Then
                        Dim Clr As System.Drawing.Color
                        ' The rating's color is stored as a Win32 color integer and converted to a
                        ' .NET Color; a Brightness result below 130 gets white text, anything else
                        ' black, to keep the text readable.
                        Clr = ColorTranslator.FromWin32(oCredit.Color)
                        lblCredit.BackColor = Clr
                        If Brightness(Clr) < 130 Then
                            lblCredit.ForeColor = Color.White
                        Else
                            lblCredit.ForeColor = Color.Black
                        End If
                    End If
                End If
                ' The label shows m_objTech's Text after its Value is set to the customer's
                ' salesperson code.
                m_objTech.Value = m_objCustomer.Salesperson
                lblSalesperson.Text = m_objTech.Text

                ' The check box means active, so it is the inverse of Inactive.
                chkCustomerActive.Checked = IIf(.Inactive, False, True)

                fgContactsBilling.Rows.Count = 0

                Dim objRow As Row
                ' One billing contact row is added for each non-empty phone, up to four, with the
                ' phone's caption in the Contact column.
                If Not String.IsNullOrEmpty(m_objCustomer.Phone1) Then
                    objRow = fgContactsBilling.Rows.Add()
                    objRow("Contact") = m_objCustomer.lblPhone1
                    objRow("Phone") = m_objCustomer.Phone1
                End If

                If Not String.IsNullOrEmpty(m_objCustomer.Phone2) Then
                    objRow = fgContactsBilling.Rows.Add()
                    objRow("Contact") = m_objCustomer.lblPhone2
                    objRow("Phone") = m_objCustomer.Phone2
                End If

                If Not String.IsNullOrEmpty(m_objCustomer.Phone3) Then
                    objRow = fgContactsBilling.Rows.Add()
                    objRow("Contact") = m_objCustomer.lblPhone3
                    objRow("Phone") = m_objCustomer.Phone3
                End If

                If Not String.IsNullOrEmpty(m_objCustomer.Phone4) Then
                    objRow = fgContactsBilling.Rows.Add()
                    objRow("Contact") = m_objCustomer.lblPhone4
                    objRow("Phone") = m_objCustomer.Phone4
                End If

            End With

            Dim szLocation As String = ""
            ' The current location is saved before the combo is refilled, because FillNameValue
            ' replaces the combo's items.
            If RetainLocation Then szLocation = cbLocation.Value

            With cbLocation
                .FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, txtCustomer.Value, "", False)
                If RetainLocation Then
                    .Value = szLocation
                Else
                    ' Without RetainLocation the first location is selected; a customer with no
                    ' locations leaves the combo without a selection.
                    If .Items.Count > 0 Then
                        .SelectedIndex = 0
                    End If
                End If
            End With

            ' The customer must be set on the balances control before FillBalances reads it.
            ctlBalances.SetCustomer(txtCustomer.Value)
            ctlBalances.FillBalances()

        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error loading Customer Fields")
        End Try
        EndWaitCursor()
    End Sub

    Private Sub RefreshDispatchList()
        Try
            Dim ctlHistory As ctlDispatchList = ctlDispatchList
            ' Every filter except customer and location is reset to empty or Date.MinValue, so
            ' earlier filters do not narrow this list; results use the DispatchDesc ordering.
            ctlHistory.SetPropertiesObject(m_objProperties)
            ctlHistory.Clear()
            ctlHistory.CustNo = txtCustomer.Value
            ctlHistory.LocNo = cbLocation.Value
            ctlHistory.Priority = ""
            ctlHistory.Zone = ""
            ctlHistory.TechID = ""
            ctlHistory.PromiseDateStart = Date.MinValue
            ctlHistory.PromiseDateEnd = Date.MinValue
            ctlHistory.DispatchDateStart = Date.MinValue
            ctlHistory.DispatchDateEnd = Date.MinValue
            ctlHistory.CompleteDateStart = Date.MinValue
            ctlHistory.CompleteDateEnd = Date.MinValue
            ctlHistory.Status = ""
            ctlHistory.Type = ""
            ctlHistory.OrderBy = ctlDispatchList.DispatchListOrderBy.DispatchDesc
            ctlHistory.LoadDispatches()
            ctlHistory = Nothing
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error loading Dispatch List")
        End Try
    End Sub

    Private Sub FillLocationFields()

        Try
            ' If the combo's value is not one of the customer's locations, nothing is updated and
            ' the previous location's panels stay as they were.
            If m_objCustomer.Locations.FindLocation(cbLocation.Value) Then
                ' The location is read from m_objCustomer.Location, so FindLocation must run first
                ' to position it.
                Dim l_objloc As Location = m_objCustomer.Location
                With l_objloc
                    lblLocAddr.Text = .ToString()
                    lblZone.Text = .Zone
                    chkLocationActive.Checked = IIf(.Inactive, False, True)
                    ' The e-mail address used elsewhere on the form comes from the first contact
                    ' only.
                    m_szEmailAddress = .Contacts(0).Email

                    fgContacts.Rows.Count = 1

                    Dim i As Integer
                    Dim oRow As C1.Win.C1FlexGrid.Row
                    ' Six contact rows are always added, indexes 0 to 5, including empty contacts,
                    ' after the grid is cut back to its first row.
                    For i = 0 To 5
                        oRow = fgContacts.Rows.Add()
                        oRow("Contact") = .Contacts(i).Name
                        oRow("Phone") = .Contacts(i).Phone
                        oRow("Extension") = .Contacts(i).Extension
                        oRow("EMail") = .Contacts(i).Email

                    Next i

                    txtLocNotes.Text = .Notes

                    ' Labor Rate
                    Dim objLaborRate As New LaborRate
                    With objLaborRate
                        .SetProperties(m_objProperties)
                        ' The rate label is set only when the location's labor ID loads, so
                        ' otherwise it keeps its earlier text.
                        If .Load(l_objloc.LaborID) Then
                            ' LaborRate keeps the labor rate in its property qf.
                            lblLaborRate.Text = Format(.qf, "###0.00")
                        End If
                    End With
                    objLaborRate = Nothing

                    ctlCustom.SetPropertiesObject(m_objProperties)

                    ctlCustom.LoadFromLocation(l_objloc)

                    With fgSort
                        .Rows.Count = 1
                        ' Sort codes are read from index 1 up to SortCodeCount. Each tab-separated
                        ' item fills two cells: code "A1" with description "North" gives "A1" and
                        ' "A1 North".
                        For i = 1 To l_objloc.SortCodeCount
                            .AddItem(l_objloc.SortCode(i).Sort & vbTab & l_objloc.SortCode(i).Sort & " " & l_objloc.SortCode(i).Desc)
                        Next
                        ' Selects the first data row when any sort code was added.
                        If .Rows.Count > 1 Then .Row = 1
                    End With

                    ' These loaders run after the customer and location controls are set, since
                    ' they read the current customer, location or location object.
                    Call LoadAgreement()
                    Call LoadHistory()
                    Call LoadInvoices()
                    Call RefreshDispatchList()
                    Call FillAttachedDocuments()
                    Call FillEquipment()

                End With
            End If

        Catch ex As Exception
            ' An exception stops the remaining steps; panels already filled before it keep their
            ' new values.
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error loading Location Fields")
        End Try

    End Sub

End Class
