Imports SolveTia
'****************************************************************
'Instrument the IValidateAccount interface to provide validation
'required by the NorviVel object
'****************************************************************
Public Class AccountValidator : Implements IValidateAccount

    '****************************************************************
    'Member Variables
    '****************************************************************
    Private m_Conn As DatabaseConnection

    '****************************************************************
    'Public functions
    '****************************************************************

    '****************************************************************
    'Sets the DatabaseConnection reference for the object
    '****************************************************************
    Public Sub SetConnection(ByRef Conn As DatabaseConnection) Implements IValidateAccount.SetConnection
        m_Conn = Conn
    End Sub

    '******************************************************************************
    'Inputs:   Acct     Account number to be validated
    '                   It may contain "XX"
    '          xxok     xx acct not allowed unless TRUE
    '          Dept
    'Outputs:  returns  TRUE if Acct is a legal account
    '          ReturnAcct   The acct number with "XX" replaced by a Dept
    '******************************************************************************

    Public Function ValidateAccount(ByVal Acct As String, ByVal xxok As Boolean, ByVal Dept As String, ByRef ReturnAcct As String) As Boolean Implements IValidateAccount.ValidateAccount

        Dim bReturn As Boolean
        Dim i As Integer
        Dim rsTemp As New Recordset
        Dim rsTemp2 As New Recordset

        ' Account may not be blank
        If Acct Is Nothing Then
            ReturnAcct = ""
            Return True
        Else
            If Acct.Length = 0 Then
                ReturnAcct = ""
                Return True
            End If
        End If

        ' look for an 'XX' in the account
        i = InStr(UCase(Acct), "XX")

        ' Only the first "XX" is replaced. It is found in either case, since the account is
        ' upper-cased for the search.
        If i > 0 Then
            ' Without xxok the function returns False at once and leaves ReturnAcct untouched.
            If Not xxok Then
                ValidateAccount = False
                Exit Function
            End If

            With rsTemp
                ' we have a xx thus we need to locate a dept number and substitute it
                If Dept.Length = 0 Then
                    ' With no department given, the first Dept in SlDept order is used.
                    .Open("SELECT TOP 1 Dept FROM SlDept ORDER BY Dept", m_Conn)
                Else
                    ' somehow validate it
                    .Open("SELECT Dept FROM SlDept WHERE Dept = '" & modADOLib.SQLStr(Dept) & "'", m_Conn)
                End If
                ' If the department is not found, the account keeps its XX and the COA lookup uses
                ' that text.
                If Not .EOF Then
                    ' Example: "40XX00" with Dept "12" gives i = 3, and "40" & "12" & "00" =
                    ' "401200".
                    Acct = Mid(Acct, 1, i - 1) & .Fields("Dept").Value & Mid(Acct, i + 2)
                End If
                .Close()
            End With
            bReturn = True
            rsTemp = Nothing
        Else
            bReturn = False
        End If

        ' look through the COA file for this account in the preview period
        Dim bFound As Boolean
        bFound = False
        With rsTemp2
            ' The result depends only on whether the account exists in COA.
            .Open("SELECT Account, Dept FROM COA WHERE Account = '" & modADOLib.SQLStr(Acct) & "'", m_Conn)
            If Not .EOF Then
                bFound = True
            Else
                bFound = False
            End If
            .Close()
        End With
        ' ReturnAcct is set even when the account is not found.
        ReturnAcct = Acct
        ValidateAccount = bFound
    End Function
End Class
