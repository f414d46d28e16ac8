' Hosts the purchase order receive form as a borderless child and adds keyboard handling on top of
' it. KeyDown records the focused control and the Shift state, and KeyPress reads both to decide
' whether a Tab goes to the journal grid's tab routine. While a date dropdown flag is set, Tab is
' swallowed in both handlers. The date picker's drop-down and close-up events set and clear its
' flag.
Option Strict Off
Option Explicit On

'UPGRADE_WARNING: Event cbRecBy.Enter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Imports System.Windows.Forms
Friend Class frmPurchaseOrderReceiveInh
    Inherits frmPurchaseOrderReceive

	''' <summary>
	''' Last focused or entered control, set by the Enter handler and by KeyDown, and compared in
	''' KeyPress against the grid and its editors.
	''' </summary>
	Private m_Ctl As Object
	''' <summary>
	''' Set in KeyDown, passed to FlexGridHandleTab in KeyPress, then reset.
	''' </summary>
	Private m_Shift As Boolean
	Private m_bDateDropped As Boolean
    Private m_bDueDropped As Boolean
    Private m_bDeliveryDropped As Boolean

    Private Sub cbRecBy_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbVendor.Enter, cbTerms.Enter, cbRecBy.Enter
        m_Ctl = sender
    End Sub

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        SetBounds(0, 0, width, height)
    End Sub

    Public Sub New()
        MyBase.New()

        m_Ctl = Nothing
        m_Shift = False
        m_bDateDropped = False
        m_bDueDropped = False
        m_bDeliveryDropped = False

        ' Without a border and top-level status the form can sit inside another container, and
        ' KeyPreview lets these handlers see keys before the focused control does.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.SetTopLevel(False)
		Me.KeyPreview = True
    End Sub

    Private Sub frmPurchaseOrderReceiveInh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        m_Ctl = Me.ActiveControl
        m_Shift = e.Shift

        ' While a dropdown is open, Tab is eaten so focus stays on the open calendar.
        If e.KeyCode = System.Windows.Forms.Keys.Tab And (m_bDateDropped Or m_bDueDropped Or m_bDeliveryDropped) Then
            e.Handled = True
            Exit Sub
        End If


		' Tab on the grid is left to KeyPress, which routes it through FlexGridHandleTab.
		If m_Ctl Is fgJournal And e.KeyCode = System.Windows.Forms.Keys.Tab Then
			e.Handled = True
			Exit Sub
		End If

		If e.KeyCode = System.Windows.Forms.Keys.Tab Then
			If e.Shift Then
				ProcessTabKey(False)
			Else
				ProcessTabKey(True)
			End If
			e.Handled = True
		ElseIf e.Alt Then
			Select Case e.KeyCode
				Case System.Windows.Forms.Keys.S
					ToolbarCommand("Save")
					e.Handled = True
			End Select
		End If


	End Sub

	Private Sub frmPurchaseOrderReceiveInh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Try
			If e.KeyChar = Chr(9) Then
				e.Handled = True
                If m_bDateDropped Or m_bDueDropped Or m_bDeliveryDropped Then Exit Sub

				' A control with an empty Name also gets grid tab handling; if m_Ctl is Nothing,
				' the exception is caught and the key is still swallowed.
				If m_Ctl Is fgJournal Or m_Ctl Is m_Type Or m_Ctl Is m_Jobs Or m_Ctl Is m_Dept Or m_Ctl Is m_JobClass Or m_Ctl Is m_CostType Or m_Ctl Is m_ItemEditor Or m_Ctl Is m_JobClassExt Or m_Ctl Is m_Account Or m_Ctl Is m_Serial Or m_Ctl Is m_SerialSelect Or m_Ctl.Name.Length = 0 Then
					FlexGridHandleTab(Me, fgJournal, m_Shift, "Type")
				End If

				m_Shift = False
			End If
		Catch excep As Exception
			e.Handled = True
		End Try
	End Sub

	Private Sub dtpDate_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.AfterCloseUp
		m_bDateDropped = False
        dtpDate.Focus()
    End Sub

	Private Sub dtpDate_AfterDropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.AfterDropDown
		m_bDateDropped = True
    End Sub

End Class 'frmPurchaseOrderReceiveInh
