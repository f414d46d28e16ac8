Option Strict Off
Option Explicit On
''' <summary>
''' The chart-of-accounts check that deleting an account goes through.
''' </summary>
Module modAccounts
    ''' <summary>
    ''' An account is in use while the general ledger holds entries for it, or a setting names it (by
    ''' number or ID) as one of the company's default accounts.
    ''' </summary>
    Public Function CheckForAccountUse(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties, ByVal Account As String) As Boolean
        Dim objJRNV As New JournalRelationalNameValue
        objJRNV.SetConnection(Conn, "frmSetupLists.CheckForAccountUse")
        Dim szID As String = objJRNV.IDFromAccount(Account)
        objJRNV.Dispose()
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn.BaseConnection
        cmd.CommandText = "SELECT COUNT(*) FROM [FinLedger] WHERE [AccountID] = ?"
        cmd.Parameters.Append(cmd.CreateParameter("AccountID", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, szID))
        If CInt(cmd.Execute().Fields(0).Value) > 0 Then Return True
        For Each e As ESCPropertiesBase.eProperties In {ESCPropertiesBase.eProperties.propDefRecAccount, ESCPropertiesBase.eProperties.propNetProfitAccount, ESCPropertiesBase.eProperties.propAgreementReserveAcct, ESCPropertiesBase.eProperties.propWarrantyReserveAcct, ESCPropertiesBase.eProperties.propPayrollCheckingAcct}
            Dim szValue As String = Prop.Value(e)
            If Len(szValue) > 0 And (szValue = Account Or szValue = szID) Then Return True
        Next
        Return False
    End Function
End Module
