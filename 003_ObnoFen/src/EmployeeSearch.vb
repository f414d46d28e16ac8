''' <summary>
''' Opens the employee search form modally on the given connection and returns the form's Selected
''' value, or an empty string if the dialog is cancelled; the form is disposed before the method
''' returns.
''' </summary>
Public Class EmployeeSearch
    Implements IEmployeeSearch

    Public Function Show(ByRef Conn As SolveTia.DatabaseConnection) As String Implements IEmployeeSearch.Show
        Dim m_frm As New frmEmployeeSearch
        m_frm.SetConnection(Conn)
        Dim szReturn As String
        If m_frm.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
            szReturn = ""
        Else
            szReturn = m_frm.Selected
        End If
        m_frm.Dispose()
        m_frm = Nothing
        Return szReturn
    End Function
End Class
