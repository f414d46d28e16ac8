' Embeds a dashboard form inside an external window identified by a handle. The inner form is
' created in the constructor, receives connection, properties, company and logon details by plain
' pass-through, and is released by Dispose. SetParentWindow stores the host handle, reparents the
' form and sizes it to the host's client area, which ReSize repeats later. DrillDown events from
' the inner form are re-raised as Drilldown.
Option Explicit On
Public Class DashboardForm
    Private WithEvents m_frmDashboard As frmDashboardInh
    Private m_hWnd As IntPtr
    Public Event Drilldown As DashboardFormEvents.DrillDown

    Public Sub New()
        MyBase.New()
        m_frmDashboard = New frmDashboardInh()
    End Sub

    Public Sub SetConnection(ByVal objConn As SolveTia.DatabaseConnection)
        m_frmDashboard.SetConnection(objConn)
    End Sub

    Public Sub ClearConnection()
        m_frmDashboard.ClearConnection()
    End Sub
    Public Sub SetProperties(ByVal objProp As ESCProperties)
        m_frmDashboard.SetProperties(objProp)
    End Sub
    Public Sub SetCompany(ByVal objCompany As WelnoRix)
        m_frmDashboard.SetCompany(objCompany)
    End Sub
    Public Sub SetLogonName(ByVal szLogonName As String)
        m_frmDashboard.SetLogonName(szLogonName)
    End Sub
    Public Sub SetLogonDate(ByVal dtLogonDate As Date)
        m_frmDashboard.SetLogonDate(dtLogonDate)
    End Sub
    Public Sub Initialize()
        m_frmDashboard.Initialize(True)
    End Sub
    Public Sub Show()
        m_frmDashboard.Show()
    End Sub
    Public Sub Save()
        m_frmDashboard.Save()
    End Sub

    Public Sub Dispose()
        If (Not m_frmDashboard Is Nothing) Then
            m_frmDashboard.Dispose()
            ' Cleared so that a repeated Dispose is skipped and ReSize exits early.
            m_frmDashboard = Nothing
        End If
    End Sub
Public Sub SetParentWindow(ByVal hWnd As IntPtr)
        m_hWnd = hWnd
        SetParent(m_frmDashboard.Handle, hWnd)
        ReSize()
    End Sub
    Public Sub SetFocus()
        Try
            ' Any exception from Focus is swallowed.
            m_frmDashboard.Focus()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ReSize()
        If m_frmDashboard Is Nothing Then Exit Sub
        Dim r As RECT
        ' The client rectangle starts at 0,0, so Right and Bottom are the width and height: an 800
        ' by 600 client area gives SetSize(800, 600).
        GetClientRect(m_hWnd, r)
        m_frmDashboard.SetSize(r.Right, r.Bottom)
    End Sub

    Private Sub m_frmDashboard_DrillDown(ByVal szDrillDown As String) Handles m_frmDashboard.DrillDown
        RaiseEvent Drilldown(szDrillDown)
    End Sub
End Class
