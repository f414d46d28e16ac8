' Embeds the journal view form as a borderless child inside a window given by handle.
' LedgerJournalView holds the connection, properties, user and logon date, which must be set
' before ShowForm creates the form and hands them on. SetParentWindow must follow ShowForm because
' it needs the form's handle, and it fits the form to the parent's client area. Drill-down events
' from the form are re-raised to the host unchanged.
Option Strict Off
Option Explicit On
Friend Class frmLedgerJournalViewInh
    Inherits frmLedgerJournalView

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        Me.SetBounds(0, 0, width, height)
    End Sub

    Public Sub New()
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        ' Clearing top-level status lets SetParent later place the form inside another window's
        ' client area.
        Me.SetTopLevel(False)
    End Sub
End Class

Public Class LedgerJournalView
    'Local variable(s) to hold the private copies of the property values
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Properties As RENBEDORProperties
    Private m_szUser As String = ""
    Private m_LogonDate As Date = Now.Date
    Private WithEvents m_frmJournal As frmLedgerJournalViewInh
    Private m_hWnd As IntPtr

    Public Event DrillDownEvent As JournalViewEvents.DrillDownEventDelegate
    Public Sub SetConnectionObject(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Properties = Prop
    End Sub

    Public Sub ShowForm()
        m_frmJournal = New frmLedgerJournalViewInh
        m_frmJournal.SetConnection(m_Conn)
        m_frmJournal.SetProperties(m_Properties)
        m_frmJournal.CurrentUser = m_szUser 'Form Will Apply Necessary Security
        m_frmJournal.LogonDate = m_LogonDate
        m_frmJournal.Show()
    End Sub

    ''' <summary>
    ''' Requires ShowForm to have run, since the form field is Nothing until then.
    ''' </summary>
    Public Sub Dispose()
        m_frmJournal.Dispose()
        m_frmJournal = Nothing
    End Sub

    Public Sub SetParentWindow(hWnd As IntPtr)
        m_hWnd = hWnd
        modAPI.SetParent(m_frmJournal.Handle, hWnd)
        ReSize()
    End Sub

    Public Sub SetFocus()
        ' Any exception, including when no form has been shown yet, is ignored so the call simply
        ' has no effect.
        Try
            m_frmJournal.fgJournal.Focus()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub m_frmJournal_DrillDownEvent(TransactionSource As ILedger.GLSourceEnum, Transaction As String) Handles m_frmJournal.DrillDownEvent
        RaiseEvent DrillDownEvent(TransactionSource, Transaction)
    End Sub

    Public Sub ReSize()
        Dim SizeS As RECT

        If m_frmJournal Is Nothing Then Exit Sub

        ' GetClientRect reports Left and Top as zero, so Right and Bottom are the width and
        ' height; an 800 by 600 client area gives SetSize(800, 600).
        GetClientRect(m_hWnd, SizeS)
        m_frmJournal.SetSize(SizeS.Right, SizeS.Bottom)
    End Sub
    Public Property CurrentUser() As String
        Get
            CurrentUser = m_szUser
        End Get
        Set(Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(Value As Date)
            m_LogonDate = Value
        End Set
    End Property
End Class
