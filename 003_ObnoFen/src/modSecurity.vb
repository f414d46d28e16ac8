Imports SolveTia.Databases
Imports SolveTia
Imports SolveTia.Controllers

Public Module modSecurity

    '*********************************************************************************************
    '''<Summary>
    ''' Checks user's security to perform a particular function
    ''' </Summary>
    ''' <param name="objConn">Database connection</param>
    ''' <param name="szLogonName">Logon name of user</param>
    ''' <param name="szPriv">Privilege to check</param>
    ''' <param name="bNoShow">If true, don't show insufficent privs to user</param>
    ''' <returns>True if user has adequate security; False otherwise</returns>
    Public Function CheckPrivilege(ByRef objConn As DatabaseConnection, ByVal szLogonName As String, ByVal szPriv As String, Optional ByVal bNoShow As Boolean = False) As Boolean
        Dim objSec As Security
        ' Starts False, and any exception keeps it False, so an error denies the privilege.
        CheckPrivilege = False
        Try
            objSec = New Security
            objSec.ConnectionObject = objConn
            objSec.LogonName = szLogonName
            ' bNoShow is passed through. Whether a message appears is decided inside Security.
            CheckPrivilege = objSec.CheckPrivilege(szPriv, bNoShow)
            objSec = Nothing
        Catch ex As Exception
            ' Do Nothing
        End Try
    End Function

End Module
