''' <summary>
''' A small "Connecting to server" window shown while a web service is called.
''' </summary>
Public Module modConnectingToServer
    Private m_frmConnecting As frmProgress = Nothing

    Public Sub ShowConnectToServerDialog(ByVal Message As String)
        If m_frmConnecting Is Nothing OrElse m_frmConnecting.IsDisposed Then m_frmConnecting = New frmProgress
        m_frmConnecting.Text = "Connecting to server"
        m_frmConnecting.SetLabel(IIf(Message = "", "Connecting to server...", Message))
        m_frmConnecting.Show()
        m_frmConnecting.Refresh()
    End Sub

    Public Sub HideConnectToServerDialog()
        If m_frmConnecting IsNot Nothing Then m_frmConnecting.Close()
        m_frmConnecting = Nothing
    End Sub
End Module
