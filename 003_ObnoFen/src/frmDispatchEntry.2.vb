' Routes the dispatch entry form's toolbar commands to saving, deleting, parts ordering and
' activities on other screens. It also holds helpers for route optimization, notes, the schedule
' grid, the equipment and attached-document controls, default loading and inventory part lookups.
' Toolbar clicks reach ToolbarCommand through tb_ToolClick by tool key, so key strings must match
' the Select Case labels exactly. Many commands put the current dispatch, customer or location
' into a ReportViewActivityModel and raise it through EventRouting.Events.Handler.RaiseActivity.
' The route optimizer is shared through frmAssist: Optimize creates or reuses it and stops
' timerMapUnload, and CancelRouteAssist, ReturnRouteAssist and ExitRouteAssist restart the timer
' or drop the instance.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports SolveTia.Models
Imports SolveTia.ESCStaticResources
Imports SolveTia
Imports ObnoFen.ctlAttachedDocuments

Partial Public Class frmDispatchEntry
    Inherits ObnoFen.clsFormBase

    'Persistent variables

#Region "Toolbar Handler"

    ''' <summary>
    ''' Runs one toolbar command chosen by its key; an unknown key matches no case and does nothing.
    ''' The Save-style commands pass different arguments to Save (0 for Save, 2 for Print, 1 for
    ''' Email). They close the form with DialogResult.OK only when Save returns True, so a False
    ''' result leaves the form open.
    ''' </summary>
    Public Sub ToolbarCommand(ByVal Command As String)

        Select Case Command
            Case "Help" 'Show help for the dispatching screen
                ShowHelp("Enter Dispatches")
            Case "Delete" 'Delete this dispatch
                ' DialogResult is set only after Delete returns without throwing; on an error the
                ' message is shown and the form stays open.
                Try
                    Delete()
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error deleting")
                End Try
            Case "Save" 'Save this record
                Try
                    If Save(0) Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error saving")
                End Try
            Case "Print"
                Try
                    If Save(2) Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error printing")
                End Try
            Case "Email"
                Try
                    If Save(1) Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error paging")
                End Try
            Case "Exit"
                Me.Close()
            Case "View Ordered Parts"
                Try
                    Me.ViewOrderedParts(tbDispatch.Text)
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error viewing ordered parts")
                End Try
            Case "Order Parts"
                Try
                    ' The last argument tells OrderParts whether the form is editing an existing
                    ' dispatch rather than adding a new one.
                    Me.OrderParts(Me.fgParts, tbDispatch.Text, txtJob.Value, Me.m_eModeType = eDispatchModeType.Edit)
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error ordering")
                End Try
            Case "Create Purchase Order"
                Try
                    CreatePurchaseOrder(tbDispatch.Text, txtJob.Value)
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error creating PO")
                End Try
            Case "View Sub Tasks"
                Try
                    Me.ViewSubTasks(txtCustomer.Value, cbLocation.Value, cbAgreement.Value, cbComplaint1.Value)
                    ' Focus goes back to the dispatch number box once the sub-task view call
                    ' returns.
                    tbDispatch.Focus()
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error viewing subtasks")
                End Try
            Case "Display Call on Dispatch Board", "EDB"
                ' Outside Add mode, ChecktoSaveDispatch(True) is called first and a False result
                ' cancels the command. If there is still no current dispatch afterwards, nothing
                ' is raised and no message is shown.
                If Mode <> eDispatchModeType.Add Then
                    If Me.ChecktoSaveDispatch(True) = False Then Exit Sub
                End If
                If Me.CurrentDispatch.Length > 0 Then
                    ' Every activity request has the same shape: an ActivityID plus one fields set
                    ' whose entries pair a value with its parameter type. The request is then
                    ' raised through the event router.
                    Dim reqPar As New ReportViewActivityModel()
                    reqPar.ActivityID = ReportViewActivityModel.ActivityIDEnum.EDB
                    Dim reqParFields As New ReportViewActivityFieldsModel()
                    reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Me.CurrentDispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
                    reqPar.LaunchValues.Add(reqParFields)
                    EventRouting.Events.Handler.RaiseActivity(reqPar)
                End If
            Case "Qualify", "Qualify a Customer"
                ' CloseAddTechs runs before the qualification activity is raised. This case needs
                ' no dispatch and sends the customer and location numbers.
                Me.CloseAddTechs()
                Dim reqPar As New ReportViewActivityModel()
                reqPar.ActivityID = ReportViewActivityModel.ActivityIDEnum.CustomerQualification
                Dim reqParFields As New ReportViewActivityFieldsModel()
                reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Me.CurrentCustomer, .ParamType = ReportViewActivityFieldModel.ParamEnum.CustomerNo})
                reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Me.CurrentLocation, .ParamType = ReportViewActivityFieldModel.ParamEnum.LocNo})
                reqPar.LaunchValues.Add(reqParFields)
                EventRouting.Events.Handler.RaiseActivity(reqPar)
            Case "Customer", "Edit Customer Information"
                Me.CloseAddTechs()
                Dim reqPar As New ReportViewActivityModel()
                reqPar.ActivityID = ReportViewActivityModel.ActivityIDEnum.Customer
                Dim reqParFields As New ReportViewActivityFieldsModel()
                reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Me.CurrentCustomer, .ParamType = ReportViewActivityFieldModel.ParamEnum.CustomerNo})
                reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Me.CurrentLocation, .ParamType = ReportViewActivityFieldModel.ParamEnum.LocNo})
                reqPar.LaunchValues.Add(reqParFields)
                EventRouting.Events.Handler.RaiseActivity(reqPar)
            Case "Invoice", "Create an Invoice"
                If Me.Mode <> eDispatchModeType.Add Then
                    If Me.ChecktoSaveDispatch(True) = False Then Exit Sub
                End If
                ' Once a dispatch exists, the form closes with DialogResult.OK whether or not the
                ' Sales Invoicing privilege check lets the invoice activity be raised.
                If Len(Me.CurrentDispatch) > 0 Then
                    If CheckPrivilege(Me.m_objProperties.ConnectionObject, Me.m_szLogonName, "Sales Invoicing", False) = True Then
                        Dim reqPar As New ReportViewActivityModel()
                        reqPar.ActivityID = ReportViewActivityModel.ActivityIDEnum.Invoice
                        Dim reqParFields As New ReportViewActivityFieldsModel()
                        reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Me.CurrentDispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
                        reqPar.LaunchValues.Add(reqParFields)
                        EventRouting.Events.Handler.RaiseActivity(reqPar)
                    End If
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    ShowMessageBox("You must provide a dispatch before using this option", MsgBoxStyle.Critical, "Error")
                End If
            Case "Create a Quote"
                If Me.Mode <> eDispatchModeType.Add Then
                    If Me.ChecktoSaveDispatch(True) = False Then Exit Sub
                End If
                ' A customer number is required. The quote activity is raised with the current
                ' dispatch as its value only when Enter Quotes is granted, and the form closes
                ' with OK either way.
                If Len(Me.CurrentCustomer) > 0 Then
                    If CheckPrivilege(Me.m_objProperties.ConnectionObject, Me.m_szLogonName, "Enter Quotes", False) = True Then
                        Dim reqPar As New ReportViewActivityModel()
                        reqPar.ActivityID = ReportViewActivityModel.ActivityIDEnum.Quote
                        Dim reqParFields As New ReportViewActivityFieldsModel()
                        reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Me.CurrentDispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
                        reqPar.LaunchValues.Add(reqParFields)
                        EventRouting.Events.Handler.RaiseActivity(reqPar)
                    End If
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    ShowMessageBox("You must provide a customer before using this option", MsgBoxStyle.Critical, "Error")
                End If
            Case "Display Statement"
                ' Display Statement makes no save check and leaves the form open after raising the
                ' activity.
                If Len(Me.CurrentCustomer) > 0 Then
                    Dim reqPar As New ReportViewActivityModel()
                    reqPar.ActivityID = ReportViewActivityModel.ActivityIDEnum.Statement
                    Dim reqParFields As New ReportViewActivityFieldsModel()
                    reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = Me.CurrentCustomer, .ParamType = ReportViewActivityFieldModel.ParamEnum.CustomerNo})
                    reqPar.LaunchValues.Add(reqParFields)
                    EventRouting.Events.Handler.RaiseActivity(reqPar)
                Else
                    ShowMessageBox("You must provide a customer before using this option", MsgBoxStyle.Critical, "Error")
                End If
            Case "Optimized Dispatch Into Route"
                Me.Optimize()
            Case "Configure Activities Toolbar"
                Activities.Configure()
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Opens the route optimizer for the current dispatch. Customer and dispatch must both be
    ''' present and the map object must load; otherwise a message is shown and nothing else changes.
    ''' Any runtime error jumps to ERROR_Renamed and is reported with Err.Description.
    ''' </summary>
    Private Sub Optimize()
        On Error GoTo ERROR_Renamed

        If Len(CurrentCustomer) = 0 Then
            ShowMessageBox("You must provide a customer before using this option", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        If Len(Me.CurrentDispatch) = 0 Then
            ShowMessageBox("You must provide a dispatch before using this option", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        Dim mapobject As MapPointForm = MDIComm.LoadMapObject
        If mapobject Is Nothing Then
            ShowMessageBox("Map could not be loaded.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        Else
            SetMapPointObject(mapobject)
        End If
        ' timerMapUnload is stopped and its counter reset while the optimizer is open;
        ' CancelRouteAssist or ReturnRouteAssist turns it back on.
        Me.timerMapUnload.Enabled = False : Me.m_iMapTimerCount = 0
        ' frmAssist is built once and reused on later calls, keeping its properties and parent
        ' form. Only ExitRouteAssist clears it, so the next call after that builds a fresh one.
        If frmAssist Is Nothing Then
            frmAssist = New RouteOptimizerForm
            frmAssist.SetProperties(Me.m_objProperties)
            frmAssist.ParentForm = Me
        End If
        '-- set job info and load form
        frmAssist.SetJobInfo(Me.CurrentDispatch, Me.LocName, Me.LocAddr1, Me.LocAddr2, Me.LocCity, Me.LocState, Me.LocZip, Me.ServiceRequest1)
        frmAssist.ShowForm()
        Exit Sub
ERROR_Renamed:
        ShowMessageBox("Error: " & Err.Description, MsgBoxStyle.Critical, "Error")
        Exit Sub
    End Sub
    ''' <summary>
    ''' Restarts timerMapUnload but keeps frmAssist, so a later Optimize reuses the same optimizer
    ''' form.
    ''' </summary>
    Public Sub CancelRouteAssist()
        Me.timerMapUnload.Enabled = True
    End Sub
    Public Sub ExitRouteAssist()
        frmAssist = Nothing
    End Sub
    ''' <summary>
    ''' Applies the technician, date and time chosen in the optimizer. OptimizedTech and
    ''' OptimizedDate are set only when LoadNewTech succeeds and DateSelected converts with CDate.
    ''' Any exception is swallowed, and the timer is restarted in every case.
    ''' </summary>
    Public Sub ReturnRouteAssist(ByVal Tech As String, ByVal DateSelected As String, ByVal TimeSelected As String)
        Try
            LoadNewTech(Tech, DateSelected, TimeSelected)
            OptimizedTech = Tech : OptimizedDate = CDate(DateSelected)
        Catch ex As Exception

        End Try
        Me.timerMapUnload.Enabled = True
    End Sub

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        ToolbarCommand(e.Tool.Key)
    End Sub


    ''' <summary>
    ''' Insert date/time into notes (if focus is in one of the notes sections)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InsertDateTimeIntoNotes()
        Dim szStamp As String
        ' Now.ToString uses the current culture's date and time format; the trailing " - " lets
        ' typing continue straight after the stamp.
        szStamp = Now.ToString & " - "
        ' Assigning SelectedText replaces any selection or inserts at the caret.
        ' m_bSeparateTabNotes decides whether txtNotes or txtNotes2 receives the stamp.
        If Not m_bSeparateTabNotes Then
            Me.txtNotes.SelectedText = szStamp
        Else
            Me.txtNotes2.SelectedText = szStamp
        End If
        ' Setting m_bChanged makes the inserted stamp count as an edit to the dispatch.
        Me.m_bChanged = True
    End Sub

    Private Sub tbSchedule_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbSchedule.ToolClick
        Try
            ' Commits any cell still being edited so the add or delete acts on current grid
            ' values. A failure here is ignored and the command still runs.
            Me.fgSchedule.FinishEditing()
        Catch ex As Exception
        End Try
        Select Case e.Tool.Key
            Case "Delete Technician"
                DeleteTechFromSchedule()
            Case "Add Technician"
                AddTechToSchedule()
        End Select
    End Sub


    ''' <summary>
    ''' Copies the customer, location and agreement keys into the equipment grid. LoadEquipmentGrid
    ''' calls this first so the grid loads against the values now on the form.
    ''' </summary>
    Private Sub UpdateEquipmentControl()
        With Me.ctlEquipmentGrid
            .CustNo = txtCustomer.Value
            .LocNo = cbLocation.Value
            .ServAgrNo = cbAgreement.Value
        End With
    End Sub
    Private Sub LoadEquipmentGrid()
        UpdateEquipmentControl()
        Me.ctlEquipmentGrid.LoadAttached(Me.tbDispatch.Text, "")
    End Sub


    ''' <summary>
    ''' The user, properties object and three privilege flags are always applied. Documents load
    ''' only when the trimmed dispatch number is non-empty, so a dispatch with no number shows no
    ''' documents.
    ''' </summary>
    Private Sub FillAttachedDocuments()
        With Me.ctlAttachedDocuments
            .User = m_szLogonName
            .PropertiesObject = m_objProperties
            .CanAddDocuments = CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Attach Documents", True)
            .CanDeleteDocuments = CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Delete Attached Documents", True)
            .CanEditDocuments = CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Edit Attached Documents", True)
            If String.IsNullOrEmpty(tbDispatch.Text.Trim()) = False Then
                .Source = AttachedSource.Dispatch
                .CustNo = txtCustomer.Value
                .LocNo = cbLocation.Value
                .Dispatch = tbDispatch.Text.Trim()
                .SourceText = "Dispatch: " + tbDispatch.Text.Trim()
                .LoadDocuments()
            End If
        End With
    End Sub


    ''' <summary>
    ''' No unlock call is made when there is no current dispatch. Otherwise the dispatch object is
    ''' pointed at m_szCurrentDispatch before unlocking.
    ''' </summary>
    Private Sub UnlockDispatchRecord()
        If String.IsNullOrEmpty(m_szCurrentDispatch) = False Then
            m_objDispatch.Dispatch = m_szCurrentDispatch
            m_objDispatch.UnlockDispatch()
        End If
    End Sub


    ''' <summary>
    ''' Reads the default terms, lead time, priority and warehouse from the properties object, then
    ''' looks up the logged-on user's default dispatcher.
    ''' </summary>
    Public Sub LoadDefaults()
        With m_objProperties
            'Set the default dispatch terms
            m_szDefaultTerms = .Value(ESCPropertiesBase.eProperties.propDefDispType)
            'Set the default lead time
            m_dblLeadTime = .Value(ESCPropertiesBase.eProperties.propDefLeadTimeDbl)
            'Default priority
            m_szDefaultPriority = .Value(ESCPropertiesBase.eProperties.propDefPriority)
            'Default warehouse name
            m_szDefaultWarehouse = .Value(ESCPropertiesBase.eProperties.propInvDefWH)
        End With
        Dim rsTemp As New Recordset() 'Default dispatcher is set here
        With rsTemp
            .Open("SELECT Dispatcher FROM DispUser WHERE [User] = '" & SQLStr(LogonName) & "';", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            ' If the logon has no DispUser row, m_szDefaultDispatcher keeps whatever value it
            ' already held.
            If Not .EOF Then
                m_szDefaultDispatcher = .Fields("Dispatcher").Value
            End If
            .Close()
        End With
    End Sub
    Private Sub ClearTechFields()
        ' Truncates fgSchedule to a single row, removing every row after the first.
        fgSchedule.Rows.Count = 1
    End Sub
    ''' <summary>
    ''' Returns True when the part exists in Inven and its trimmed FR value is non-empty; an unknown
    ''' part returns False. For example, an FR of "Y" gives True, and a value of only spaces trims
    ''' to empty and gives False.
    ''' </summary>
    Private Function IsFRP(ByVal szPart As String) As Boolean
        Dim b As Boolean 'Flag indicating whether the part number passed in is a FRP or not
        Dim rsTemp As New Recordset
        With rsTemp
            .Open("SELECT [FR] FROM [Inven] WHERE [Part] = '" & SQLStr(szPart) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            If Not (.EOF) Then 'It was found in the inventory
                'If it's a yes, flag the dispatch edit FRP field
                If Len(dbStr(.Fields("FR")).Trim) > 0 Then b = True
            End If
            .Close()
        End With
        Return b
    End Function
    ''' <summary>
    ''' Returns True only when the trimmed PartType equals "Serial", so " Serial " matches. A part
    ''' not found in Inven returns False.
    ''' </summary>
    Private Function IsSerial(ByVal szPart As String) As Boolean
        Dim b As Boolean 'Flag indicating whether the part number passed in is a serial or not
        Dim rsTemp As New Recordset
        With rsTemp
            .Open("SELECT [PartType] FROM [Inven] WHERE [Part] = '" & SQLStr(szPart) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            If Not (.EOF) Then 'It was found in the inventory
                'If it's serial, flag it
                If dbStr(.Fields("PartType")).Trim = "Serial" Then b = True
            End If
            .Close()
        End With
        Return b
    End Function

End Class
