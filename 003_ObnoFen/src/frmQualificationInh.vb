' Borderless, non-top-level variant of the qualification form, meant to be hosted inside another
' container and sized through SetSize. Key handling is split between KeyDown and KeyPress. KeyDown
' records the active control and the Shift state in fields, moves focus itself on Tab, and raises
' DisplayActivities on Alt+E. KeyPress then reads those fields to route Tab inside the contacts
' grid. While m_bReceivedDropped is set, both handlers swallow Tab.
Imports C1.Win.C1FlexGrid

Friend Class frmQualificationInh
    Inherits frmQualification

    Private m_Shift As Boolean
    Private m_bReceivedDropped As Boolean

    Public Event DisplayActivities()

    Private Sub Combo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLocation.Enter
        m_Ctl = sender
    End Sub

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        SetBounds(0, 0, width, height)
    End Sub

    Public Sub New()

        MyBase.New()

        m_Shift = False
        m_bReceivedDropped = False
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.SetTopLevel(False)

        KeyPreview = True
    End Sub

    Private Sub frmPayablesVendorBillInh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        m_Ctl = Me.ActiveControl
        m_Shift = e.Shift

        If e.KeyCode = System.Windows.Forms.Keys.Tab And m_bReceivedDropped Then
            e.Handled = True
            Exit Sub
        End If

        ' On the contacts grid, Tab is marked handled without moving focus, so KeyPress can step
        ' between grid cells using the Shift state saved above.
        If m_Ctl Is fgContacts And e.KeyCode = System.Windows.Forms.Keys.Tab Then
            e.Handled = True
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Tab Then
            If e.Shift Then
                ProcessTabKey(False)
            Else
                ProcessTabKey(True)
            End If
            e.Handled = True
        ElseIf e.KeyCode = System.Windows.Forms.Keys.E And e.Alt Then
            RaiseEvent DisplayActivities()
        End If

    End Sub

    Private Sub frmQualificationInh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        On Error GoTo ERROR_HANDLER
        If e.KeyChar = Microsoft.VisualBasic.vbTab Then
            e.Handled = True
            If m_bReceivedDropped Then Exit Sub

            If m_Ctl Is fgContacts Then
                FlexGridHandleTab(Me, m_EditCtl, m_Shift, m_EditCtl.Cols(FlexGridFirstVisibleColumn(m_EditCtl)).Name)
            End If
            ' Reset here so that a later Tab pressed without Shift is not treated as a reverse
            ' move.
            m_Shift = False
        End If

        Exit Sub

ERROR_HANDLER:
        e.Handled = True
    End Sub

End Class
