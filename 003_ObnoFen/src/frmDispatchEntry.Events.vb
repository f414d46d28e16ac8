Option Strict Off
Option Explicit On

''' <summary>
''' The dispatch entry's remaining handlers: keys of the form (help, the time stamp in the notes),
''' boxes left with text that matches nothing, the customer kept when the search finds none, and
''' the job search.
''' </summary>
Partial Public Class frmDispatchEntry

    Private m_szCustomerOnEnter As String = ""

    ''' <summary>F1 shows the help; F5 in the notes stamps the date and time.</summary>
    Private Sub frmDispatchEntry_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ToolbarCommand("Help")
            e.Handled = True
        ElseIf e.KeyCode = Keys.F5 AndAlso (txtNotes.ContainsFocus OrElse txtNotes2.ContainsFocus) Then
            InsertDateTimeIntoNotes()
            e.Handled = True
        End If
    End Sub

    ''' <summary>A service request box never keeps text that is not one of the requests.</summary>
    Private Sub Complaint_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cbComplaint1.Leave, cbComplaint2.Leave, cbComplaint3.Leave, cbComplaint4.Leave
        Dim cb As ctlADOFillCombo = sender
        If String.IsNullOrEmpty(cb.Value) AndAlso cb.Text.Length > 0 Then cb.Text = ""
    End Sub

    ''' <summary>A location typed that is none of the customer's shows the dispatch's location again.</summary>
    Private Sub cbLocation_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cbLocation.Leave
        If String.IsNullOrEmpty(cbLocation.Value) AndAlso Not String.IsNullOrEmpty(m_objDispatch.Location) Then cbLocation.Value = m_objDispatch.Location
    End Sub

    Private Sub txtCustomer_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtCustomer.Enter
        m_szCustomerOnEnter = txtCustomer.Value & ""
    End Sub

    ''' <summary>A customer typed over and left without choosing one shows the dispatch's customer again.</summary>
    Private Sub txtCustomer_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtCustomer.Leave
        If String.IsNullOrEmpty(txtCustomer.Value) AndAlso m_szCustomerOnEnter.Length > 0 Then
            m_bLoadingFields = True
            txtCustomer.Value = m_szCustomerOnEnter
            m_bLoadingFields = False
        End If
    End Sub

    ''' <summary>The job search, of the dispatch's customer when it has one.</summary>
    Private Sub txtJob_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles txtJob.DropDown
        Dim objSearch As New JobSearch
        Dim szCustomer As String = txtCustomer.Value & ""
        If objSearch.Show(m_objProperties, DefaultValue, IIf(szCustomer.Length > 0, "[CustNo] = '" & SQLStr(szCustomer) & "'", "")) Then ReturnValue = objSearch.SelectedID
    End Sub

End Class
