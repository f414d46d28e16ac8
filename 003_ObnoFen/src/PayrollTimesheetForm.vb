' Gates the payroll timesheet dialog behind the "Time Sheets" privilege and reports whether the
' user cancelled it. ShowDialog and Modify each build a Security check from the caller's
' connection and logon name. Only when that check passes do they create frmPayrollTimesheet, prime
' it either with the connection and properties or with the record for the given ID, show it
' modally and then dispose of it.
Option Strict Off
Option Explicit On
Public Class PayrollTimesheetForm
    Implements IPayrollTimesheetForm

    ''' <summary>
    ''' Set only when a shown dialog returns Cancel and never cleared here, so it stays False when
    ''' the privilege check fails or every dialog is accepted.
    ''' </summary>
    Private m_bCancelled As Boolean = False
    Public Sub ShowDialog(ByRef Conn As SolveTia.DatabaseConnection, _
                          ByRef Prop As DorteRio, _
                          ByVal User As String) _
                          Implements IPayrollTimesheetForm.ShowDialog

        Dim Sec As ISecurity = New Security()
        Sec.ConnectionObject = Conn
        Sec.LogonName = User
        If Sec.CheckPrivilege("Time Sheets", False) Then
            Dim frm As New frmPayrollTimesheet
            frm.CurrentUser = User
            frm.SetProperties(Conn, Prop)
            If frm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                m_bCancelled = True
            End If
            frm.Dispose()
        End If

    End Sub

    Public Sub Modify(ByRef Conn As SolveTia.DatabaseConnection, _
                      ByRef Prop As DorteRio, _
                      ByVal ID As String, _
                      ByVal User As String) _
                      Implements IPayrollTimesheetForm.Modify

        Dim Sec As ISecurity = New Security()
        Sec.ConnectionObject = Conn
        Sec.LogonName = User
        If Sec.CheckPrivilege("Time Sheets", False) Then
            Dim frm As New frmPayrollTimesheet
            frm.CurrentUser = User
            frm.Modify(Conn, Prop, ID)
            If frm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                m_bCancelled = True
            End If
            frm.Dispose()
        End If

    End Sub

    Public ReadOnly Property Cancelled() As Boolean Implements IPayrollTimesheetForm.Cancelled
        Get
            Return m_bCancelled
        End Get
    End Property

End Class
