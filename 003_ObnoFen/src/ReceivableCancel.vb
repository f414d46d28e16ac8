''' <summary>
''' Keeps a customer number given through ExtLoad, then ShowDialog builds a frmReceivableCancel,
''' hands it the connection, properties, logon name, logon date and that customer number, shows it
''' modally, and returns True only when it closes with OK.
''' </summary>
Public Class ReceivableCancel
    Implements ObnoFen.IReceivableCancel

    ''' <summary>
    ''' Stays empty unless ExtLoad runs before ShowDialog, in which case the form gets an empty
    ''' CustNo.
    ''' </summary>
    Private m_szCust As String = ""

    Public Sub ExtLoad(ByRef szCust As String) Implements ObnoFen.IReceivableCancel.ExtLoad
        m_szCust = szCust
    End Sub

    Public Function ShowDialog(ByVal objConn As SolveTia.DatabaseConnection, _
        ByVal objProperties As ESCProperties, _
        ByVal szLogonName As String, _
        ByVal szLogonDate As String) As Boolean Implements ObnoFen.IReceivableCancel.ShowDialog

        Dim ofrmRCancel As New ObnoFen.frmReceivableCancel
        Dim bReturn As Boolean = False

        With ofrmRCancel
            .SetConnection(objConn)
            .SetProperties(objProperties)
            .SetLogonName(szLogonName)
            .SetLogonDate(szLogonDate)
            'Pass any Loaded Data into the Form
            .CustNo = m_szCust

            ' Any other result, such as Cancel or closing the window, yields False.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                bReturn = True
            Else
                bReturn = False
            End If

        End With

        ShowDialog = bReturn

    End Function
End Class
