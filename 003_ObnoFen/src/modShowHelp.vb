' Opens help through the shared help controller, going to the named topic when one is given and to
' the default help otherwise.
Imports System.Web.HttpUtility
Imports SolveTia.Databases
Imports SolveTia.Controllers

Public Module modShowHelp

    '***********************************************************************************
    ' Public functions
    '***********************************************************************************
    Public Sub ShowHelp(ByVal strTopic As String)
        If strTopic.Length > 0 Then
            SolveTia.Controllers.Help.ShowHelp(strTopic)
        Else
            SolveTia.Controllers.Help.ShowHelp()
        End If
    End Sub

End Module
