' Counter form shown with a connection, label, key and length.
Option Strict Off
Option Explicit On


Public Interface INextNumber
    Sub ShowForm(objConn As SolveTia.DatabaseConnection, szCounterLabel As String, szCounterKey As String, iCounterLength As Integer)
End Interface
