' Wraps the history transfer form behind IHistoryTransfer. A caller hands over a connection and a
' properties object, then ShowDialog builds a fresh form, passes both on, shows it modally and
' reports whether it closed with OK.
Imports SolveTia

Public Class HistoryTransfer
    Implements IHistoryTransfer

    Private m_objConn As DatabaseConnection = Nothing
    Private m_objProperties As RENBEDORProperties = Nothing

    Public Sub SetConnectionObject(ByVal objConn As DatabaseConnection) Implements IHistoryTransfer.SetConnectionObject

        m_objConn = objConn ' This is so our users conn will remain alive

    End Sub

    ''' <summary>
    ''' Properties must be set before this is called, because the form reads their ConnectionObject
    ''' as soon as it receives them; the form is disposed before the result is returned.
    ''' </summary>
    Public Function ShowDialog() As Boolean Implements IHistoryTransfer.ShowDialog

        Dim bReturn As Boolean = False
        Dim objForm As frmHistoryTransfer

        objForm = New frmHistoryTransfer()
        With objForm

            .SetConnectionObject(m_objConn)
            .SetPropertiesObject(m_objProperties)

            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                bReturn = True
            End If

            .Dispose()

        End With

        Return bReturn


    End Function

    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties) Implements IHistoryTransfer.SetPropertiesObject
        m_objProperties = objProperties
    End Sub

End Class
