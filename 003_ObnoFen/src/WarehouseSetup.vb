' Wraps a single modal warehouse entry form behind the IWarehouseSetup interface and passes each
' call straight through to it. A caller first gives it the database connection with SetConnection.
' It then prepares the form with AddNew or Modify, runs it with ShowForm, and releases it with
' Dispose. The form runs its queries through the stored connection, so SetConnection must come
' before Modify and before the user presses OK.
Imports System.Windows.Forms
Imports SolveTia
''' -----------------------------------------------------------------------------
''' <summary>
'''     Wrapper class for Warehouse Setup Dialog
''' </summary>
''' -----------------------------------------------------------------------------
Public Class WarehouseSetup
    Implements IWarehouseSetup

    ''' <summary>
    ''' Created together with the wrapper, so every call made through one instance works on the same
    ''' form and its state.
    ''' </summary>
    Private m_frm As New frmWarehouseSetup

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Show the dialog
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function ShowForm() As Boolean Implements IWarehouseSetup.ShowForm
        ' ShowDialog blocks until the form closes. Only a successful save in the form sets OK, so
        ' True means a warehouse row was added or updated, while Cancel or closing the window
        ' gives False.
        If m_frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ShowForm = True
        Else
            ShowForm = False
        End If
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Dispose of dialog
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub Dispose() Implements IWarehouseSetup.Dispose
        m_frm.Dispose()
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Set Database Connection
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub SetConnection(ByRef Conn As DatabaseConnection) Implements IWarehouseSetup.SetConnection
        m_frm.SetConnection(Conn)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Add New Warehouse
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub AddNew() Implements IWarehouseSetup.AddNew
        m_frm.AddNew()
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Edit Warehouse
    ''' </summary>
    ''' <param name="szWarehouse">Warehouse to edit</param>
    ''' -----------------------------------------------------------------------------
    Public Sub Modify(ByVal szWarehouse As String) Implements IWarehouseSetup.Modify
        m_frm.Modify(szWarehouse)
    End Sub
End Class
