''' <summary>
''' Borderless, non-top-level version of frmPurchaseOrder that can be placed inside another window
''' and sized by its host. It takes over Tab handling. KeyDown records the active control and Shift
''' state, then either swallows Tab or moves focus itself. KeyPress sends Tab from the grid and its
''' editor controls to FlexGridHandleTab. While a date picker's drop-down is open, its flag blocks
''' Tab in both handlers.
''' </summary>
Friend Class frmPurchaseOrderInh
    Inherits frmPurchaseOrder
    ''' <summary>
    ''' Recorded in KeyDown so KeyPress knows the direction, because KeyPressEventArgs has no Shift
    ''' flag; it is reset after each Tab.
    ''' </summary>
    Private m_Shift As Boolean = False
    Private m_bDateDropped As Boolean = False
    Private m_bDueDropped As Boolean = False
    Private m_bDeliveryDropped As Boolean = False

    ''' <summary>
    ''' Records the combo that gained focus in m_Ctl, which KeyPress checks.
    ''' </summary>
    Private Sub cbBuyer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTerms.Enter, cbBuyer.Enter, cbVendor.Enter, cbShipVia.Enter
        m_Ctl = sender
    End Sub
    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        Me.SetBounds(0, 0, width, height)
    End Sub
    ''' <summary>
    ''' Turning off top-level status allows it to be reparented; KeyPreview lets the form's key
    ''' handlers see keys before the focused control does.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.SetTopLevel(False)
        Me.KeyPreview = True
    End Sub

    Private Sub frmPayablesVendorBillInh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        m_Ctl = ActiveControl
        m_Shift = e.Shift
        ' An open date drop-down swallows Tab here and in KeyPress, so focus does not leave the
        ' picker.
        If e.KeyCode = Keys.Tab And (m_bDateDropped = True Or m_bDueDropped = True Or m_bDeliveryDropped = True) Then
            e.Handled = True
        ElseIf m_Ctl Is fgJournal And e.KeyCode = Keys.Tab Then
            e.Handled = True
        ElseIf e.KeyCode = Keys.Tab Then
            ' Shift+Tab moves backward, plain Tab forward.
            If e.Shift = True Then
                ProcessTabKey(False)
            Else
                ProcessTabKey(True)
            End If
            e.Handled = True
        End If
    End Sub
    Private Sub frmPayablesVendorBillInh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If e.KeyChar = ControlChars.Tab Then
                e.Handled = True
                If m_bDateDropped = True Or m_bDueDropped = True Or m_bDeliveryDropped = True Then
                    Exit Sub
                End If
                ' Controls with an empty Name are also sent to the grid tab handler.
                If m_Ctl Is fgJournal Or m_Ctl Is cbType Or m_Ctl Is m_Jobs Or m_Ctl Is cbDept Or m_Ctl Is cbJobClass Or m_Ctl Is cbCostType Or m_Ctl Is m_Dispatch Or m_Ctl Is txtItemEditor Or m_Ctl Is m_JobClassExt Or m_Ctl Is cbAccount Or m_Ctl.Name.Length = 0 Then
                    FlexGridHandleTab(Me, fgJournal, m_Shift, "Type")
                End If
                m_Shift = False
            End If
        Catch ex As Exception
            ' Any exception still marks the key as handled, so the Tab is not processed by
            ' default.
            e.Handled = True
        End Try
    End Sub

    Private Sub dtpDate_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.AfterCloseUp
        ' Clears the flag and returns focus to the picker so Tab works normally again.
        m_bDateDropped = False
        dtpDate.Focus()
    End Sub
    Private Sub dtpDate_AfterDropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.AfterDropDown
        m_bDateDropped = True
    End Sub
    Private Sub dtpRequested_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpRequested.AfterCloseUp
        m_bDueDropped = False
        dtpRequested.Focus()
    End Sub
    Private Sub dtpRequested_AfterDropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpRequested.AfterDropDown
        m_bDueDropped = True
    End Sub
End Class
