' Handles keyboard navigation in the dispatch form's flex grids, formats header fields when they
' lose focus, tracks unsaved edits, queues per-tech mobile messages, guards the equipment grid and
' opens setup lists from field labels. ProcessKeyPreview sees Tab and Enter before any control
' does, and relies on m_bEditMode and m_EditCtl, which the Enter handlers of grids and editors
' set. Many handlers share the m_bChanged flag to mark the dispatch as edited. Mobile messages are
' queued through AddMobMsgs or AddMobMsg, deduplicated by tech and message type, and later sent in
' queue order by WriteMobileMessages.
Option Explicit On

Imports System.ComponentModel
Partial Public Class frmDispatchEntry
    Inherits clsFormBase

#Region "Public Events"
    Public Delegate Sub PrintCrystalDispatchEventHandler(ByVal Dispatch As String)
    ''' <summary>
    ''' Cancel is passed ByRef so a handler of the event before printing can set it True to stop the
    ''' print run.
    ''' </summary>
    Public Delegate Sub BeforePrintCrystalDispatchesEventHandler(ByRef Cancel As Boolean)
    Public Delegate Sub AfterPrintCrystalDispatchesEventHandler()
#End Region

#Region "Controls"
#End Region

#Region "Private Declarations"

    ''' <summary>
    ''' One queued mobile message. AddMobMsg treats TechId plus MsgType as the key, and Msg is not
    ''' part of that key.
    ''' </summary>
    Private Structure MobMsgStruct
        Dim TechId As String
        Dim MsgType As MobileMessage.eMsgType
        Dim Msg As String
    End Structure

    ''' <summary>
    ''' m_EditCtl is late-bound. ProcessKeyPreview reads and sets its Col and passes it to the
    ''' flex-grid helpers, so it must hold a flex grid whenever m_bEditMode is True.
    ''' fgContacts_Enter is one place that assigns it.
    ''' </summary>
    Friend m_Ctl As Object = Nothing, m_EditCtl As Object
    ''' <summary>
    ''' Keeps messages in insertion order, which is the order WriteMobileMessages sends them in.
    ''' </summary>
    Private m_objMobileMessageCollection As New List(Of MobMsgStruct)
    Private m_bClearBusy As Boolean = False     'Set when we tab out from customer nbr so we can ignore clear busy and reload charges until we're actually ready on reopen
    Private m_bSeparateTabNotes As Boolean = True
    Private m_bIntialized As Boolean = False
    Private m_objDispatch As New DispatchRecord
    Private WithEvents m_objUpdate As New DispTechUpdate
    Private m_objLicense As New LansaZo
    Private m_bClosed As Boolean = False
    Private m_dtLogon As DateTime = Now()
    Private m_szLogonName As String = ""
    Private m_szDefaultDispatcher As String = ""
    Private m_szDefaultTerms As String = ""
    Private m_szDefaultPriority As String = ""
    Private m_szDefaultWarehouse As String = ""
    Private m_dblLeadTime As Integer = 0
    Private m_szDispatch As String = ""
    Private m_szCurrentDispatch As String = ""
    Private m_szCurrentComplaint As String = ""
    Private m_szOldValue As String = "", m_szOldTechID As String = ""
    Private m_szCustomerLoad As String = "", m_szLocationLoad As String = ""
    Private m_bRequirePO As Boolean = False
    Private m_szLocName As String = ""
    Private m_szLocAdd1 As String = ""
    Private m_szLocAdd2 As String = ""
    Private m_szLocCity As String = ""
    Private m_szLocState As String = ""
    Private m_szLocZip As String = ""
    Private m_eModeType As eDispatchModeType = eDispatchModeType.None
    ''' <summary>
    ''' Set True by FieldChanged, by the equipment grid events and by the type and priority combo
    ''' commits. No code here resets it.
    ''' </summary>
    Private m_bChanged As Boolean = False
    Private m_CloseOnSave As Boolean = False
    Private m_szOptimizedTech As String = ""
    Private m_iSpellCheckDialogX As Integer = -1
    Private m_iSpellCheckDialogY As Integer = -1
    Private m_dtDispComplete As DateTime = System.DateTime.MinValue
    Friend WithEvents m_cbStatusEditor As New ctlADOFillCombo
    Friend WithEvents m_cbTechEditor As New ctlADOFillCombo
    Friend WithEvents m_txtItemEditor As New ctlAutoFillText
    Friend WithEvents m_cbWarehouseEditor As New ctlADOFillCombo
    Friend WithEvents m_FlatRate As New ctlADOFillCombo
    Private WithEvents m_frmAddTech As frmDispatchAddTech = Nothing

#End Region

#Region "Public Enums"
    Public Enum eDispatchModeType
        None
        Edit
        Add
    End Enum

#End Region

#Region "Private Declarations Control Variables"

    ''' <summary>
    ''' Set True by the date editor and flat-rate Enter handlers. Tab is redirected through the grid
    ''' only while this is True.
    ''' </summary>
    Private m_bEditMode As Boolean = False

#End Region


#Region "Events Routing"
    'Here we look at keys and watch for those that also function
    'as events, like tab. We also set up our arrow key navigation here
    'for the flex grids.  All of this needs to happen before we even see
    'the keys so as to allow the events that use them (such as tab leaving
    'a field to completing, or arrow keys moving up and downo through
    'a grid) to function.
    '
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        ' Win32 message ids. For a key message WParam carries the virtual-key code, so 9 in the
        ' test below is Tab.
        Const WM_KEYDOWN = &H100
        Const WM_KEYUP = &H101

        ' Tab moves cell by cell. With visible columns 1 to 5, Tab on column 5 drops to the next
        ' row at column 1, and Tab on column 3 goes to column 4. This branch returns nothing
        ' itself, so the message still reaches the base call at the end.
        If m.Msg = WM_KEYDOWN And CType(m.WParam, Integer) = 9 And _
            m_bEditMode = True And Not m_EditCtl Is Nothing _
            Then
            'We want to allow the tab key to move us through the cells in a grid.
            '  First we need to see if we have a grid and if we are on the last
            '  column in the grid at which point we need to move to the next row.
            '  In this case we also need to move to the first cell in the row so we
            '  need to do two things here.
            If m_EditCtl.Col = modFlexGridUtils.FlexGridLastVisibleColumn(m_EditCtl) Then
                'We are on the last column of the row so go down to the next
                'row and move to the first cell
                '
                'First move down to the next row
                modFlexGridUtils.FlexGridMoveCursorDown(m_EditCtl)
                'Now move to the first cell
                m_EditCtl.Col = modFlexGridUtils.FlexGridFirstVisibleColumn(m_EditCtl)
            Else
                'We are not on the last cell so just move to the next column like
                'the default tab key behavior
                m_EditCtl.Col = m_EditCtl.Col + 1
            End If
        ElseIf m.Msg = WM_KEYDOWN And CType(m.WParam, Integer) = Keys.Enter Then
            ' In the parts and schedule grids, Enter acts like a row-wise Tab. Returning True
            ' consumes the key, so it never reaches the form's default button.
            If Me.ActiveControl Is fgParts Then
                MoveCursorDown(fgParts)
                fgParts.Col = modFlexGridUtils.FlexGridFirstVisibleColumn(fgParts)
                Return True
            ElseIf Me.ActiveControl Is fgSchedule Then
                MoveCursorDown(fgSchedule)
                fgSchedule.Col = modFlexGridUtils.FlexGridFirstVisibleColumn(fgSchedule)
                Return True
            ElseIf Me.ActiveControl Is splitGeneral Then
                ' Returning False here skips the base preview, and the split container handles
                ' Enter itself.
                Return False
            End If
        End If
        ' Return the MyBase behavior
        Return MyBase.ProcessKeyPreview(m)
    End Function

#End Region

#Region "Private Methods"

    'Added to allow enter key to function the same as a tab key
    'when navigating in a grid.
    'You can still use arrow key to move up or down in a grid,
    'but allowing the enter key to function as default button
    'in form set to save is confusing in the grids.
    '
    Protected Sub MoveCursorDown(ByRef fg As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Row indexes run from 0 to Rows.Count - 1. With 5 rows, the cursor moves from row 3 to 4
        ' and stays on row 4. Any exception from moving is ignored.
        Try
            If fg.Row < fg.Rows.Count - 1 Then
                fg.Row += 1
            End If
        Catch ex As Exception
            'My code when we can't go down does not care about the exception
        End Try
    End Sub

    Private Sub txtReceivedBy_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReceivedBy.KeyPress

        modUtils.Properstring(sender, e, False)

    End Sub

    Private Sub txtInvoice_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInvoice.Leave

        'Format leading zeros in
        If IsNumeric(txtInvoice.Text) Then
            ' Val parses the number and Format pads it to ten digits, so "123" becomes
            ' "0000000123". Text that is not numeric is left as typed.
            txtInvoice.Text = Format(Val(txtInvoice.Text), "0000000000")
        End If

    End Sub

    Private Sub txtTimeReceived_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTimeReceived.Leave

        txtTimeReceived.Text = StringFormatVB.FormatTime12(txtTimeReceived.Text)

    End Sub

    Private Sub txtEstHours_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEstHours.Leave

        UpdateEstHours()

    End Sub

    Private Sub UpdateEstHours()
        ' Caps the estimate at 504 hours, then normalises it. "600" becomes "504.00", "7.5"
        ' becomes "7.50", and text that is not numeric becomes "0.00" because Val returns 0.
        If Val(txtEstHours.Text) > 504 Then
            txtEstHours.Text = "504.00"
        End If

        txtEstHours.Text = Format(Val(txtEstHours.Text), "##0.00")

        'Only update the EstHours in the fg for the real schedule here.
        If fgSchedule.Rows.Count = 2 Then
            fgSchedule.Rows(1).Item("EstimatedHours") = txtEstHours.Text
        End If
    End Sub

    Private Sub txtJob_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJob.Leave
        ' When the control holds no Value, any leftover typed text is cleared so that the text and
        ' the value agree.
        If String.IsNullOrEmpty(txtJob.Value) Then
            txtJob.Text = ""
        End If
    End Sub

    Private Sub cbSalesSort_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSalesSort.Leave




    End Sub

    Private Sub m_deDateEditor_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_bEditMode = True
    End Sub

    ''' <summary>
    ''' One handler serves many TextChanged events. TextChanged also fires when code sets Text, so
    ''' loading a record into these fields marks the form as changed as well.
    ''' </summary>
    Private Sub FieldChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deDateReceived.TextChanged, txtCalledInBy.TextChanged, txtReceivedBy.TextChanged, txtPO.TextChanged, txtZone.TextChanged, txtJob.TextChanged, txtInvoice.TextChanged, txtSkill.TextChanged, txtEstHours.TextChanged, txtTimeReceived.TextChanged, txtNotes.TextChanged, cbBillLocation.TextChanged, cbSalesSort.TextChanged, cbAgreement.TextChanged
        m_bChanged = True
    End Sub

    ''' <summary>
    ''' Reads each indexed message of objUpdate into the three locals and passes it to AddMobMsg, so
    ''' pairs that are already queued are skipped.
    ''' </summary>
    Public Sub AddMobMsgs(ByVal objUpdate As DispTechUpdate)
        Dim iPos As Integer
        Dim szTechId As String = ""
        Dim iMsgType As MobileMessage.eMsgType
        Dim szMsg As String = ""

        For iPos = 0 To objUpdate.MobMsgCount - 1
            objUpdate.MobMsg(iPos, szTechId, iMsgType, szMsg)
            AddMobMsg(szTechId, iMsgType, szMsg)
        Next iPos
    End Sub
    ''' <summary>
    ''' Scans the whole queue and does not stop early. With (T1, A) queued, adding (T1, A, "new
    ''' text") is dropped and the first text stays, while (T1, B) is added.
    ''' </summary>
    Public Sub AddMobMsg(ByVal TechId As String, ByVal MsgType As MobileMessage.eMsgType, ByVal Msg As String)
        Dim bAdd As Boolean = True

        'We need to walk through the collection and if the techid and msgtype exists
        ' then don't add it
        For Each objMsg As MobMsgStruct In m_objMobileMessageCollection
            If objMsg.TechId = TechId And objMsg.MsgType = MsgType Then
                bAdd = False
            End If
        Next objMsg
        '
        'If we get here and the flag is still true then add
        If bAdd = True Then
            Dim Obj As MobMsgStruct

            ' MobMsgStruct is a value type, so the list stores its own copy of these fields.
            Obj = New MobMsgStruct

            Obj.TechId = TechId
            Obj.MsgType = MsgType
            Obj.Msg = Msg
            m_objMobileMessageCollection.Add(Obj)
        End If
    End Sub
    ''' <summary>
    ''' Sends each queued message through MobileMessage.SendMobileMsg, passing DateTime.MinValue as
    ''' the date argument. Messages stay in the list after they are sent.
    ''' </summary>
    Private Sub WriteMobileMessages()
        Dim szLogEntry As String = ""

        For Each Msg As MobMsgStruct In m_objMobileMessageCollection
            MobileMessage.SendMobileMsg(m_objProperties.ConnectionObject, Msg.TechId, Msg.MsgType, Msg.Msg, System.DateTime.MinValue)
            szLogEntry = szLogEntry & "Tech " & Msg.TechId & "  Msg Type " & CStr(Msg.MsgType) & "  Msg " & tbDispatch.Text & vbNewLine
        Next Msg
    End Sub
    Public Sub AddDispatchChangeMsgs()
        Dim DispTechList(,) As String = Nothing
    End Sub

    Private Sub tabDispatchEntry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabDispatchEntry.SelectedIndexChanged

        ' Matches on the tab page Name strings, so renaming a page stops its focus change. Pages
        ' that are not listed keep whatever focus they get.
        Select Case tabDispatchEntry.SelectedTab.Name
            Case Is = "tabGeneral"
                txtCalledInBy.Focus()
            Case Is = "tabSchedule"
                fgSchedule.Focus()
            Case Is = "tabEquipment"
                ctlEquipmentGrid.Focus()
            Case Is = "tabDocuments"
                ctlAttachedDocuments.Focus()
            Case Is = "tabParts"
                fgParts.Focus()
        End Select

    End Sub

    Private Sub ctlEquipmentGrid_BeforeAdd(ByRef Cancel As Boolean) Handles ctlEquipmentGrid.BeforeAdd

        ' An equipment row can be added only once customer, location and dispatch number are all
        ' filled in. Otherwise Cancel stops the grid from adding.
        If Not (String.IsNullOrEmpty(txtCustomer.Value) Or String.IsNullOrEmpty(cbLocation.Value) Or String.IsNullOrEmpty(tbDispatch.Text)) Then
            UpdateEquipmentControl()
            m_bChanged = True
        Else
            Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' The same rule as for adding applies to edits: customer, location and dispatch number must
    ''' all be present, or the edit is cancelled.
    ''' </summary>
    Private Sub ctlEquipmentGrid_BeforeEdit(ByRef Cancel As Boolean) Handles ctlEquipmentGrid.BeforeEdit

        If Not (String.IsNullOrEmpty(txtCustomer.Value) Or String.IsNullOrEmpty(cbLocation.Value) Or String.IsNullOrEmpty(tbDispatch.Text)) Then
            UpdateEquipmentControl()
            m_bChanged = True
        Else
            Cancel = True
        End If

    End Sub

    Private Sub ctlEquipmentGrid_Changed() Handles ctlEquipmentGrid.Changed

        m_bChanged = True

    End Sub

    Private Sub m_objUpdate_ChangeAllWithStatus(ByVal DispatchNo As String, ByVal OldStatus As String, ByVal NewStatus As String, ByRef Change As Boolean) Handles m_objUpdate.ChangeAllWithStatus

        ' RTrim(" " + UCase(OldStatus)) adds a separating space only when there is an old status.
        ' "open" produces "Set all OPEN Techs", while an empty status produces "Set all Techs".
        ' DefaultButton2 makes No the default button. The ByRef Change returns the answer to
        ' m_objUpdate.
        If ShowMessageBox("Do You Wish to Set all" + RTrim(" " + UCase(OldStatus)) + " Techs on Dispatch to " + UCase(NewStatus) + "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Status Change") = MsgBoxResult.Yes Then
            Change = True
        Else
            Change = False
        End If

    End Sub

    Private Sub m_objUpdate_CompleteAllTechsOnDispatch(ByVal DispatchNo As String, ByRef Complete As Boolean) Handles m_objUpdate.CompleteAllTechsOnDispatch

        ' The answer goes back to m_objUpdate through the ByRef Complete, and No is the default
        ' button.
        If ShowMessageBox("Do you wish to complete all techs on the dispatch?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Complete all techs") = MsgBoxResult.Yes Then
            Complete = True
        Else
            Complete = False
        End If

    End Sub

#End Region

    Private Sub fgContacts_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgContacts.Enter

        ' Makes the contacts grid the target of the Tab redirection in ProcessKeyPreview.
        m_EditCtl = fgContacts

    End Sub

    Public Sub HideToolbar()
        tb.Visible = False
    End Sub

    Public Sub SetFocus()
        ' If focusing the form leaves no control active, focus falls back to the customer field.
        Me.Focus()

        If Me.ActiveControl Is Nothing Then
            txtCustomer.Focus()
        End If


    End Sub

    Private Sub cbAgreement_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbAgreement.Validating

        ' Errors from filling the agreement fields are swallowed and e.Cancel is never set, so
        ' this validation never keeps focus in the combo.
        Try
            m_objDispatch.FillAgreementFields(txtCustomer.Value, cbLocation.Value, cbAgreement.Value)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cbComplaint1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbComplaint1.SelectedIndexChanged


    End Sub

    Private Sub txtDispatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' InitializeComponent must run first because the toolbar tools are looked up by key.
    ''' Activities.InitializeToolbar is called after the conditional removals, so it works on the
    ''' reduced tool set.
    ''' </summary>
    Public Sub New()
        InitializeComponent()


        'at some point we can remove this
        If Not SolveTia.ESCBase.ESCBase.Properties.LegacyMode Then
            tb.Tools.Remove(tb.Tools("Qualify a Customer"))
            tb.Tools.Remove(tb.Tools("Qualify"))
        End If
        ' When the local mapping solution is Google, the route optimisation tool is removed.
        If SolveTia.ESCBase.ESCBase.LocalProperties.MappingSolution = SolveTia.Models.PropertiesLocalUserModel.MappingEnum.Google Then
            tb.Tools.Remove(tb.Tools("Optimized Dispatch Into Route"))
        End If
        Activities.InitializeToolbar()
    End Sub

    Private Sub cbType_CommittedValue(ByVal e As System.EventArgs) Handles cbType.CommittedValue
        m_bChanged = True
        SetTypeLabel()
    End Sub
    Private Sub lblType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblType.Click

        Dim objSetupList As FormSetupLists

        ' Users without the privilege get a silent exit. After the list dialog, the update flag is
        ' set and cbType is refilled so that edited types show up.
        If modSecurity.CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Enter Dispatch Types", False) = False Then
            Exit Sub
        End If

        objSetupList = New FormSetupLists
        objSetupList.Show(m_objProperties.ConnectionObject, m_objProperties, FormSetupLists.ListTypeEnum.DispatchType)

        objSetupList = Nothing
        modUtils.SetUpdateFlag(m_objProperties.ConnectionObject, IntegrationUpdateFlags.eTables.DispatchType)
        cbType.FillNameValue(ctlADOFillCombo.FillTypeEnum.DispatchType, "", "", False)

        SetTypeLabel()
    End Sub

    Private Sub lblSalesSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSalesSort.Click

        ' Same sequence as for dispatch types: check the privilege, show the list, set the SlSort
        ' update flag, then reload the combo.
        If modSecurity.CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Enter Sales Sort Codes", False) = False Then
            Exit Sub
        End If

        With New FormSetupLists
            .Show(m_objProperties.ConnectionObject, m_objProperties, FormSetupLists.ListTypeEnum.SalesSortCodes)
        End With
        modUtils.SetUpdateFlag(m_objProperties.ConnectionObject, IntegrationUpdateFlags.eTables.SlSort)
        LoadSalesSort()

    End Sub

    Private Sub timerMapUnload_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerMapUnload.Tick

        ' Counts timer ticks. On the tenth tick CloseMapPoint runs, and it also disables the timer
        ' and resets the count.
        m_iMapTimerCount += 1

        If m_iMapTimerCount = 10 Then
            CloseMapPoint()
        End If

    End Sub


    Public Sub CloseMapPoint()
        ' The timer is disabled and the count reset before closing, so the closing path cannot be
        ' entered again from further ticks.
        timerMapUnload.Enabled = False
        m_iMapTimerCount = 0
        If Not frmAssist Is Nothing Then
            ' Error trapping is active only around the close call. A failure is reported in a
            ' message box rather than raised.
            On Error GoTo ErrorHandler
            frmAssist.CloseForm()
        End If
        Exit Sub
ErrorHandler:
        ShowMessageBox("Error closing MapPoint form: " & Err.Description, MsgBoxStyle.Critical, "Error")

    End Sub

#Region "Priorities"
    Private Sub cbPriority_CommittedValue(ByVal e As System.EventArgs) Handles cbPriority.CommittedValue
        m_bChanged = True
    End Sub

    Private Sub lblPriority_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPriority.Click
        Dim objActivity As SolveTia.Models.ReportViewActivityModel
        Dim objFields As SolveTia.Models.ReportViewActivityFieldsModel

        ' Opens the priority setup list through the event router, then refills cbPriority and
        ' returns focus to it so that new entries can be chosen.
        objActivity = New SolveTia.Models.ReportViewActivityModel With {.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.SetupListsPriorityLists}
        objFields = New SolveTia.Models.ReportViewActivityFieldsModel
        SolveTia.EventRouting.Events.Handler.RaiseActivity(objActivity)
        cbPriority.FillNameValue(ctlADOFillCombo.FillTypeEnum.Priorities, "", "", False)
        cbPriority.Focus()
    End Sub
#End Region

#Region "Activities"
    Private Sub Activities_CreateDefaults() Handles Activities.CreateDefaults
        ' Only three tool keys get defaults. The dispatch board tool shows as an icon only,
        ' invoice and parts ordering show with text, and every other activity is left unchanged.
        For Each objActivity As ActivitiesToolbar.ActivityItem In Activities.Items
            If objActivity.Tool.Key = "Display Call on Dispatch Board" Then
                objActivity.DisplayOnMain = True
                objActivity.DisplayIconOnly = True
            ElseIf objActivity.Tool.Key = "Create an Invoice" Or _
                objActivity.Tool.Key = "Order Parts" Then
                objActivity.DisplayOnMain = True
                objActivity.DisplayIconOnly = False
            End If
        Next

    End Sub
#End Region

    Private Sub deDateEditor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles deDateEditor.Enter
        m_bEditMode = True
    End Sub

    Private Sub m_FlatRate_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Fill FlatRate ComboBox
        m_bEditMode = True
        ' Cleared first so that the repair types of a previously edited row do not remain. The
        ' list is rebuilt from the Item in the current parts row.
        m_FlatRate.ClearNameValue()
        Dim szItem As String = CStr(fgParts(fgParts.Row, "Item"))
        If Not String.IsNullOrEmpty(szItem) Then
            Dim objRepairs As New InventoryFlatRateBreakdowns
            objRepairs.SetProperties(m_objProperties)
            objRepairs.Load(szItem)
            If (objRepairs.Count > 0) Then
                For I As Integer = 0 To objRepairs.Count - 1
                    ' Each flat-rate breakdown's RepairType serves as both the name and the value.
                    ' An item with no breakdowns leaves the combo empty.
                    m_FlatRate.AddNameValue(objRepairs.Item(I).RepairType, objRepairs.Item(I).RepairType, False)
                Next
            End If
        End If
    End Sub

    Private Sub fgParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgParts.Click

    End Sub

    Private Sub fgParts_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgParts.Resize
        SizeDescription()
    End Sub

    ''' <summary>
    ''' Gives the Description column the grid width left over after every other visible column, with
    ''' a floor of 150. A hidden Description column still gets sized, and its own current width is
    ''' left out of the sum.
    ''' </summary>
    Private Sub SizeDescription()
        Dim m_col As C1.Win.C1FlexGrid.Column
        Dim iTotalWidth As Integer

        Try

            If fgParts Is Nothing Then
                Return
            End If
            If fgParts.Cols.Count = 0 Then
                Return
            End If


            'get total width

            iTotalWidth = 0
            Dim colDescription As C1.Win.C1FlexGrid.Column = Nothing
            For Each m_col In fgParts.Cols
                If m_col.Name = "Description" Then
                    colDescription = m_col
                ElseIf m_col.Visible Then
                    iTotalWidth += m_col.WidthDisplay
                End If
            Next
            ' Before the columns are defined (the designer sizes the grid first) there is
            ' nothing to size.
            If colDescription Is Nothing Then Return


            ' With a client width of 800 and the other columns summing to 500, Description gets
            ' 300. If they sum to 700, the 100 that remains is raised to 150.
            iTotalWidth = fgParts.ClientSize.Width - iTotalWidth
            If iTotalWidth < 150 Then iTotalWidth = 150

            colDescription.WidthDisplay = iTotalWidth

        Catch ex As Exception
            ' Any error while sizing is shown to the user rather than raised from the Resize
            ' event.
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error sizing description column")
        End Try
    End Sub

End Class
