' Runs the qualification screen: its dockable layout, its startup wiring and its toolbar commands.
' Initialize passes the shared properties object, logon name and accounting interface objects to
' each hosted control in a fixed order. Callers must store those values first through the Set
' methods. The m_DockingUnlocked flag gates docking: the Before dock events cancel every move
' until UnlockLayout sets it, and accepted moves set m_DockingChanges. Toolbar clicks are routed
' by tool key, mostly to LaunchActivity, while quote and payment requests are built as activity
' models and raised through the event router.
Imports SolveTia
Imports Infragistics.Win.UltraWinDock
Imports SolveTia.EventRouting
Imports SolveTia.Utils

Partial Public Class frmQualification
    Inherits clsFormBase

    ' Form variables

    Private Function ReturnControlPane(ByVal key As String) As DockableControlPane
        '<EhHeader>
        '</EhHeader>
        ' Walk the docking tree returning the control pane based on the key passed
        Dim dap As Infragistics.Win.UltraWinDock.DockAreaPane
        Dim dc As Infragistics.Win.UltraWinDock.DockablePaneBase
        Dim dcChild As Infragistics.Win.UltraWinDock.DockablePaneBase
        Dim dcGrandChild As Infragistics.Win.UltraWinDock.DockablePaneBase
        Dim dcp As Infragistics.Win.UltraWinDock.DockableControlPane
        Dim dgp As Infragistics.Win.UltraWinDock.DockableGroupPane

        '<EhTry>
        For Each dap In udm.DockAreas
            For Each dc In dap.Panes
                If TypeOf (dc) Is DockableControlPane Then
                    dcp = dc
                    If dcp.Control.Name = key Then
                        Return dcp
                    End If
                ElseIf TypeOf (dc) Is DockableGroupPane Then
                    dgp = dc
                    For Each dcChild In dgp.Panes
                        If TypeOf (dcChild) Is DockableControlPane Then
                            dcp = dcChild
                            If dcp.Control.Name = key Then
                                Return dcp
                            End If
                        ElseIf TypeOf (dcChild) Is DockableGroupPane Then
                            ' Reusing dgp here is harmless because the enclosing For Each already
                            ' holds the outer group's Panes collection, which was evaluated once
                            ' when that loop started.
                            dgp = dcChild
                            For Each dcGrandChild In dgp.Panes
                                If TypeOf (dcGrandChild) Is DockableControlPane Then
                                    dcp = dcGrandChild
                                    If dcp.Control.Name = key Then
                                        Return dcp
                                    End If
                                End If
                            Next
                        End If
                    Next

                End If
            Next
        Next
        ' if we get here we couldn't find the pane
        Return Nothing
        '</EhTry>
    End Function

    Public Sub LoadDockingState(ByVal stream As System.IO.Stream)
        '<EhHeader>
        '</EhHeader>
        '<EhTry>
        Try
            ' Reloads the Dock Manager from current settings
            udm.LoadFromBinary(stream)
        Catch ex As Exception
            ' The exception is reported and then swallowed, so the caller carries on with whatever
            ' layout the dock manager already holds.
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error loading current docking state")
        End Try
        '</EhTry>
    End Sub

    Private Sub udm_AfterToggleDockState(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDock.PaneEventArgs) Handles udm.AfterToggleDockState
        '<EhHeader>
        '</EhHeader>
        '<EhTry>
        Try
            Dim dcp As DockableControlPane

            ' If the toggled pane is not a control pane, this conversion throws and the empty
            ' Catch swallows it, so the pane is left as is and m_DockingChanges stays unset.
            dcp = e.Pane
            ' Address ultra win bug where autohide doesn't reposition in all cases
            dcp.DockAreaPane.Size = New Size(10, 30)
            ' The dock area is resized before redocking, so the pane lands on the left side inside
            ' an area of the new size.
            e.Pane.Dock(DockedSide.Left)
            ' set up for the flag to display changed layout to users object
            m_DockingChanges = True
        Catch ex As Exception
        End Try
        '</EhTry>
    End Sub

    Private Sub udm_BeforeDockChangeStart(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDock.CancelablePaneEventArgs) Handles udm.BeforeDockChangeStart
        '<EhHeader>
        '</EhHeader>
        If m_DockingUnlocked = False Then
            ' While the layout is locked, every drag is cancelled before it starts.
            e.Cancel = True
        Else
            ' Once unlocked, each started change marks the layout as changed, even if the user
            ' then drops the pane back where it was.
            m_DockingChanges = True
        End If
    End Sub

    Private Sub udm_BeforeToggleDockState(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDock.CancelablePaneEventArgs) Handles udm.BeforeToggleDockState
        '<EhHeader>
        '</EhHeader>
        If m_DockingUnlocked = False Then
            ' Only the toggle is cancelled here; the changed flag is set in AfterToggleDockState,
            ' once a toggle has gone through.
            e.Cancel = True
        End If
    End Sub

    Public Sub UnlockLayout()
        '<EhHeader>
        '</EhHeader>
        m_DockingUnlocked = True
        ' Nothing in this file sets m_DockingUnlocked back to False.
        ShowMessageBox("You may now modify the layout of the screen.  Exit the screen to save or discard any changes you have made.", MsgBoxStyle.Information, "OK")
    End Sub

    ''' <summary>
    ''' The Enter Payments tool is hidden unless the accounting package value is 6 or 0 and the user
    ''' holds the Enter Payments privilege. Because the test uses Or rather than OrElse, both
    ''' property lookups and CheckPrivilege always run.
    ''' </summary>
    Private Sub Initialize()
        '<EhHeader>
        '</EhHeader>
        If Not (m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAcctPackageInt) = 6 Or m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAcctPackageInt) = 0) Or Not CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Enter Payments", True) Then
            ' If we don't have an accounting package turn off the ability to do payments
            tb.Tools("Enter Payments").SharedProps.Visible = False
        End If

        ' szError names the setup step in progress, and the Catch appends it as "Area:". The
        ' equipment grid runs while it still reads "Location", so a failure there reports that
        ' area.
        Dim szError As String

        ' default the focus
        DefaultControl = txtCustomer
        ' Setup all of the controls we control here

        szError = ""
        '<EhTry>
        Try

            ' Set Properties for our Customer control
            szError = "Customer"
            With txtCustomer
                .SetProperties(m_objProperties)
            End With

            ' set up the location
            szError = "Location"
            With cbLocation
                .SetConnection(m_objProperties.ConnectionObject)
            End With
            ' set up the equipment grid
            With ctlEquipmentGrid
                .SetProperties(m_objProperties)
                ' The properties object and logon name are assigned before the grid's Initialize
                ' call.
                .LogonName = m_szLogonName
                ' don't allow changes to equipment if the form is for information only
                .IncludeSelect = False
                .Initialize()
                .ShowDrillDownFunctions()

            End With

            ' Setup the customer control

            szError = "Customer Object"
            With m_objCustomer
                ' The connection and both accounting interface objects are handed over before the
                ' properties object, so m_objQB and m_objPT must already be set by this point.
                .SetConnection(m_objProperties.ConnectionObject)
                .SetPeachtreeObject(m_objPT)
                .SetQuickBooksObject(m_objQB)
                .SetProperties(m_objProperties)

            End With
            ' setup the balance control
            szError = "Balances"
            With ctlBalances
                .LogonDate = m_dtLogon
                .SetQuickbooksObject(m_objQB)
                .SetPeachtreeObject(m_objPT)
                .SetProperties(m_objProperties)
            End With
            ' setup the agreements display
            szError = "Agreements Control"
            With ctlAgreements
                .SetProperties(m_objProperties)
            End With
            ' setup the history display
            szError = "History Grid"
            fgHistory.Initialize(m_objProperties, m_szLogonName)

            ' setup the invoices tables
            szError = "Invoices Grid"
            ' Column widths are loaded before the invoices are filled.
            LoadInvoiceColumnWidths()
            LoadInvoices()
            ' set up the clear 
            szError = "Clear"
            ' Clear runs only after the grids and controls above are set up, and it leaves the
            ' screen in its empty starting state.
            Clear()
            ' setup the attached documents
            szError = "Attached Documents"
            FillAttachedDocuments()
            ' setup custom fields 
            szError = "Custom Fields"
            ' setup the custom fields display
            ctlCustom.SetPropertiesObject(m_objProperties)
            ctlCustom.Clear()


            ' setup the tech conversion control
            szError = "Tech Conversion"
            With m_objTech
                .SetConnection(m_objProperties.ConnectionObject)
                ' The tech name/value list is filled with empty filter arguments.
                .FillNameValue(ctlADOFillCombo.FillTypeEnum.Tech, "", "", False)
            End With
            ' setup the dispatch list 
            szError = "Dispatch List State"
            With ctlDispatchList
                .SetPropertiesObject(m_objProperties)
                .LoadState()
            End With


            ' setup the form docking 
            szError = "Docking State"
            ' The docking state is loaded last, once every hosted control exists. The pin button
            ' and layout style are assigned afterward, so they are the values in effect once the
            ' load completes.
            LoadDockingState("")
            udm.ShowPinButton = False
            udm.LayoutStyle = DockAreaLayoutStyle.SplitWithBorders

        Catch ex As Exception
            ' After any failure the remaining steps are skipped, yet m_bIntialized is still set to
            ' True below.
            ShowMessageBox(ex.Message + " Area:" + szError, MsgBoxStyle.Critical, "Error during Qualification Initialization")
        End Try
        '</EhTry>
        m_bIntialized = True

    End Sub
    ''' <summary>
    ''' Initialize reads m_objProperties throughout, so this must be called before it runs.
    ''' </summary>
    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties)
        '<EhHeader>
        '</EhHeader>
        m_objProperties = objProperties
    End Sub
    ''' <summary>
    ''' Stored for Initialize, which passes it on to the customer object and the balances control.
    ''' </summary>
    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)
        '<EhHeader>
        '</EhHeader>
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        '<EhHeader>
        '</EhHeader>
        m_objPT = PT
    End Sub

    Public Sub HideToolbar()
        '<EhHeader>
        '</EhHeader>
        tb.Visible = False

    End Sub

    ''' <summary>
    ''' If the form has no active child control after gaining focus, focus goes to the customer
    ''' control and then to its name box.
    ''' </summary>
    Public Sub SetFocus()
        '<EhHeader>
        '</EhHeader>

        Focus()
        If ActiveControl Is Nothing Then
            txtCustomer.Focus()
            txtCustomer.tbName.Focus()
        End If
    End Sub

    Private Sub tb_BeforeDisplayCustomizeDialog(sender As Object, e As Infragistics.Win.UltraWinToolbars.BeforeDisplayCustomizeDialogEventArgs) Handles tb.BeforeDisplayCustomizeDialog
        '<EhHeader>
        '</EhHeader>
        e.Cancel = True
        ' The built-in customize dialog is suppressed and the activities configuration is shown in
        ' its place.
        Activities.Configure()

    End Sub

    ''' <summary>
    ''' Several key pairs, such as "Customer" and "Edit Customer Information", lead to the same
    ''' activity, so the menu and button forms of a tool behave alike.
    ''' </summary>
    Private Sub tb_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        '<EhHeader>
        '</EhHeader>
        Select Case e.Tool.Key
            Case "Help"

                ' @ADD_BOOKMARK:Qualification@
                ShowHelp("Qualification")
            Case "Clear"
                Clear()
                txtCustomer.Focus()
                txtCustomer.tbName.Focus()
            Case "Exit"
                ' DialogResult is set before Close, so a ShowDialog caller sees OK.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case "Edit Customer Information", "Customer"
                LaunchActivity("Edit Customer Information")
            Case "Create Dispatch", "Dispatch"
                LaunchActivity("Create a Dispatch")
            Case "Create an Agreement", "Agreements"
                LaunchActivity("Create an Agreement")
            Case "Create an Invoice"
                LaunchActivity("Create an Invoice")

            Case "Create a Credit Memo"
                LaunchActivity("Create a Credit Memo")
            Case "Create a Quote"
                ' Both values must be non-empty; Len of Nothing gives 0, so an empty control fails
                ' the test. When the privilege check fails, nothing further happens here.
                If Len(txtCustomer.Value) > 0 And Len(cbLocation.Value) > 0 Then
                    If CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Enter Quotes", False) Then
                        Dim rvam As New SolveTia.Models.ReportViewActivityModel
                        rvam.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.CreateQuote
                        Dim rvam2 As New SolveTia.Models.ReportViewActivityFieldsModel
                        ' One field set carries the customer and the location, tagged by parameter
                        ' type, and is attached to the model before it is raised.
                        rvam2.Fields.Add(New SolveTia.Models.ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = Models.ReportViewActivityFieldModel.ParamEnum.pmtCustomer})
                        rvam2.Fields.Add(New SolveTia.Models.ReportViewActivityFieldModel() With {.Value = cbLocation.Value, .ParamType = Models.ReportViewActivityFieldModel.ParamEnum.pmtLocation})
                        rvam.LaunchValues.Add(rvam2)
                        SolveTia.EventRouting.Events.Handler.RaiseActivity(rvam)
                    End If
                Else
                    ShowMessageBox("You must provide a customer and location before using this option", MsgBoxStyle.Critical, "Error")
                End If
            Case "Enter Payments"

                ' Location is required here as well, though only the customer is sent with the
                ' payment activity.
                If Len(txtCustomer.Value) > 0 And Len(cbLocation.Value) > 0 Then
                    If CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Enter Payments", False) Then
                        Dim rvam As New SolveTia.Models.ReportViewActivityModel
                        rvam.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.CollectCash
                        Dim rvam2 As New SolveTia.Models.ReportViewActivityFieldsModel
                        rvam2.Fields.Add(New SolveTia.Models.ReportViewActivityFieldModel() With {.Value = txtCustomer.Value, .ParamType = Models.ReportViewActivityFieldModel.ParamEnum.pmtCustomer})
                        rvam.LaunchValues.Add(rvam2)
                        SolveTia.EventRouting.Events.Handler.RaiseActivity(rvam)

                    End If
                Else
                    ShowMessageBox("You must provide a customer and location before using this option", MsgBoxStyle.Critical, "Error")
                End If
            Case "Statement", "Display Statement"
                LaunchActivity("Display Statement")
            Case "Collection Manager", "Collect"
                LaunchActivity("Collection Manager")
            Case "Cancel Payments/Credits"
                LaunchActivity("Cancel Payments/Credits")
            Case "Refresh"
                LaunchActivity("Refresh")
            Case "Unlock Layout"
                UnlockLayout()
            Case "Load"
                LoadDockingStateAs()
            Case "Save"
                SaveDockingStateAs()
            ' Each default-layout key maps to its embedded layout number, 1 through 5.
            Case "ID_USEDEFLAYOUT1"
                LoadEmbeddedDockingSetup(1)
            Case "ID_USEDEFLAYOUT2"
                LoadEmbeddedDockingSetup(2)
            Case "ID_USEDEFLAYOUT3"
                LoadEmbeddedDockingSetup(3)
            Case "ID_USEDEFLAYOUT4"
                LoadEmbeddedDockingSetup(4)
            Case "ID_USEDEFLAYOUT5"
                LoadEmbeddedDockingSetup(5)

            Case "Configure Activities Toolbar"
                ' Same configuration entry point as the customize dialog handler above.
                Activities.Configure()
        End Select

    End Sub

End Class
