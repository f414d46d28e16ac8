Option Strict Off
Option Explicit On

''' <summary>
''' Prints payroll forms designed in the forms designer (per employee or as a batch, for a date
''' range) through frmCustomFormsPayrollPrint. ShowForm is True once the forms were printed.
''' </summary>
Public Class CustomFormsPayrollPrint
    Implements ICustomFormsPayrollPrint

    Private m_frm As New frmCustomFormsPayrollPrint

    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection) Implements ICustomFormsPayrollPrint.SetConnection
        m_frm.SetConnection(obj)
    End Sub

    Public Sub SetPropertiesObject(ByVal PropObj As ESCProperties) Implements ICustomFormsPayrollPrint.SetPropertiesObject
        m_frm.SetPropertiesObject(PropObj)
    End Sub

    Public Function ShowForm() As Boolean Implements ICustomFormsPayrollPrint.ShowForm
        Return m_frm.ShowDialog() = System.Windows.Forms.DialogResult.OK
    End Function

    Public Sub Dispose() Implements ICustomFormsPayrollPrint.Dispose
        m_frm.Dispose()
        m_frm = Nothing
    End Sub

End Class
