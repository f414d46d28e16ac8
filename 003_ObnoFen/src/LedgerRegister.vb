Imports System.Windows.Forms

Class frmLedgerRegisterInh
    Inherits ObnoFen.frmLedgerRegister

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        Call SetBounds(0, 0, width, height)
    End Sub


    Public Sub New()
        MyBase.New()
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' A top-level form cannot be made a child window, so this is what lets SetParentWindow
        ' embed it in the host's window. With no border, the host window's edge is the register's
        ' edge.
        Call SetTopLevel(False)
    End Sub
End Class
''' <summary>
''' This is the .net wrapper for the VB6 Ledger Register item.
''' </summary>
Public Class LedgerRegister
    '////////////////////////////////////////////////////////////////////////////////////////////////
    '// Purpose: To wrap the VB6 Ledger Register into a .net assembly
    '// Parameters: 
    '// Returns: 
    '// Date Created: 11/28/2011
    '////////////////////////////////////////////////////////////////////////////////////////////////

    Dim m_Conn As SolveTia.DatabaseConnection
    Dim m_Properties As RENBEDORProperties
    Dim m_szUser As String = ""
    Dim WithEvents m_frmJournal As frmLedgerRegisterInh
    Dim m_hWnd As IntPtr

    ''' <summary>
    ''' Defaults to today's date with no time part, taken when this object is created.
    ''' </summary>
    Dim m_LogonDate As System.DateTime = Now().Date
    Public Event DrillDownEvent As LedgerRegisterEvents.DrillDownEventDelegate

    ''' <summary>
    ''' Sets the connection for the Ledger Register.
    ''' </summary>
    ''' <param name="Conn">DatabaseConnection</param>
    ''' <remarks>This method must be executed before the form is displayed.</remarks>
    Public Sub SetConnectionObject(ByRef Conn As SolveTia.DatabaseConnection)
        '///////////////////////////////////////////////////////////////////////////////////////////
        '// Purpose: Assign the memory object to a local reference
        '// Parameters: 
        '// Returns: 
        '// Date Created: 11/28/2011
        '///////////////////////////////////////////////////////////////////////////////////////////
        m_Conn = Conn
    End Sub

    ''' <summary>
    ''' Passes the property object to the Ledger Register form
    ''' </summary>
    ''' <param name="Prop">RENBEDORProperties</param>
    ''' <remarks>This method must be executed before the form is displayed.</remarks>
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        '///////////////////////////////////////////////////////////////////////////////////////////
        '// Purpose: Pass the property object to the Ledger Register form
        '// Parameters:
        '// Returns:
        '// Date Created: 11/28/2011
        '///////////////////////////////////////////////////////////////////////////////////////////
        m_Properties = Prop
    End Sub

    ''' <summary>
    ''' Causes the ledger register to display the Ledger Register control
    ''' </summary>
    ''' <remarks>This method must be executed after the SetConnection and SetProperties are applied.</remarks>
    Public Sub ShowForm()
        '///////////////////////////////////////////////////////////////////////////////////////////
        '// Purpose: Display the Ledger Register form
        '// Parameters:
        '// Returns:
        '// Date Created: 11/28/2011
        '///////////////////////////////////////////////////////////////////////////////////////////
        m_frmJournal = New frmLedgerRegisterInh
        m_frmJournal.SetConnection(m_Conn)
        m_frmJournal.SetProperties(m_Properties)
        ' User and logon date are copied when the form is created. Setting CurrentUser or
        ' LogonDate later does not reach a form already shown.
        m_frmJournal.CurrentUser = m_szUser
        m_frmJournal.LogonDate = m_LogonDate
        m_frmJournal.Show()
    End Sub

    Public Sub Dispose()
        If Not (m_frmJournal Is Nothing) Then
            If Not m_frmJournal.IsClosed Then
                m_frmJournal.Close()
            End If
            m_frmJournal.Dispose()
            ' Clearing the reference makes ReSize exit early and a second Dispose do nothing.
            m_frmJournal = Nothing
        End If

    End Sub

    Public Sub ShowDialog()
        ' The plain form stays top-level with its border, as a modal dialog needs. Only
        ' m_frmJournal's DrillDownEvent is handled, so this dialog's requests are not forwarded.
        Dim frmJournal As New frmLedgerRegister
        frmJournal.SetConnection(m_Conn)
        frmJournal.SetProperties(m_Properties)
        frmJournal.CurrentUser = m_szUser
        frmJournal.LogonDate = m_LogonDate
        frmJournal.ShowDialog()
        frmJournal.Dispose()
    End Sub

    Public Sub SetParentWindow(ByVal hWnd As System.IntPtr)
        '////////////////////////////////////////////////////////////////////////////////////////////////
        '// Purpose: Embed the Ledger Register inside the Form/Control provided by the developer
        '// Parameters: Handle to the parent window
        '// Returns: 
        '// Date Created: 11/28/2011
        '////////////////////////////////////////////////////////////////////////////////////////////////
        m_hWnd = hWnd
        ' ShowForm must run first. Until then m_frmJournal is Nothing and Handle cannot be read.
        modAPI.SetParent(m_frmJournal.Handle, hWnd)
        ReSize()
    End Sub

    Public Sub SetFocus()
        ' Any failure, such as no form yet, is ignored.
        Try
            m_frmJournal.fgJournal.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_frmJournal_DrillDownEvent(ByVal TransactionSource As ILedger.GLSourceEnum, ByVal Transaction As String) Handles m_frmJournal.DrillDownEvent
        RaiseEvent DrillDownEvent(TransactionSource, Transaction)
    End Sub

    Public Sub ReSize()
        ' Until ShowForm runs there is nothing to resize, so the host may call this early.
        If m_frmJournal Is Nothing Then Exit Sub
        Dim r As modAPI.RECT
        modAPI.GetClientRect(m_hWnd, r)

        ' A client rectangle always starts at 0,0, so Right and Bottom are the width and height.
        ' An 800 by 600 client area gives SetBounds(0, 0, 800, 600).
        m_frmJournal.SetSize(r.Right, r.Bottom)
    End Sub

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal value As String)
            m_szUser = value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal value As Date)
            m_LogonDate = value
        End Set
    End Property
End Class
