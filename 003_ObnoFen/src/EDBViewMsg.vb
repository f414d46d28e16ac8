' Exposes the message form through IEDBViewMsg: SetConnectionObject must be called before
' ShowDialog, which creates, shows modally and disposes a new form each time.
Imports SolveTia

Public Class EDBViewMsg
    Implements IEDBViewMsg

    Private m_objConn As DatabaseConnection = Nothing

    Public Sub SetConnectionObject(ByVal objConn As DatabaseConnection) Implements IEDBViewMsg.SetConnectionObject
        m_objConn = objConn
    End Sub

    Public Sub ShowDialog() Implements IEDBViewMsg.ShowDialog
        Dim loMdl As New frmEDBViewMsg
        With loMdl
            .SetConnectionObject(m_objConn)
            .ShowDialog()
            .Dispose()
        End With
        loMdl = Nothing
    End Sub
End Class
