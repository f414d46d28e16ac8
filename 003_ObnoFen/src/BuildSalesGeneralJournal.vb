#Region "Virtual Report Definition"
Partial Public Class BuildSalesGeneralJournal
    Implements IVirtualReportData

    ''' <summary>
    ''' The connection comes from SetConnection. SetProperties ignores its argument in this class.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private m_DataView As DataView
    Private m_rsAccounts As SolveTia.Recordset = New SolveTia.Recordset
    Private m_FinPeriod As String = ""
    Private m_Source As String = ""
    Private m_calStart As String = ""
    Private m_calEnd As String = ""
    Private m_Job As String = ""
    Private m_Where As String = ""
    Private m_SortOrder As String = ""

#Region "Public Interface"
    ReadOnly Property DataViewCreated() As System.Data.DataView Implements IVirtualReportData.DataViewCreated
        Get
            Return m_DataView
        End Get
    End Property

    Sub Dispose() Implements IVirtualReportData.Dispose
        ' A nonzero ADODB State means the accounts recordset is open.
        If (m_rsAccounts.State) Then
            m_rsAccounts.Close()
        End If

        If (m_DataView Is Nothing = False) Then
            m_DataView.Table.Dispose()
            m_DataView.Dispose()
            m_DataView = Nothing
        End If
    End Sub

    ''' <summary>
    ''' A new Account object is built on each call, bound to m_objConn, so SetConnection must run
    ''' before any validation.
    ''' </summary>
    Private Function ValidateAccount(ByVal Account As String, ByVal xxok As Boolean, ByVal Dept As String, ByRef ReturnAcct As String) As Boolean
        Dim AccountValidation As New AccountValidator()
        AccountValidation.SetConnection(m_objConn)

        Return AccountValidation.ValidateAccount(Account, xxok, Dept, ReturnAcct)

    End Function

    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection
        m_objConn = Conn
    End Sub

    Private Sub AddRow(ByRef dt As DataTable, ByRef Count As Integer, ByVal AccountNo As String, ByVal Amount As Double, ByVal Source As String, ByVal DrillDown As String, ByVal Dept As String, ByVal TransDate As DateTime)
        Dim thisRow As DataRow = dt.NewRow()

        thisRow("Account") = AccountNo
        ' Zero-padded to ten digits so sorting by text matches insert order. For example, Count 42
        ' gives "0000000042".
        thisRow("Key") = Format(Count, "0000000000")
        ' Every amount goes to the Debit column.
        thisRow("Debit") = Amount
        thisRow("Source") = Source
        thisRow("DrillDown") = DrillDown
        ' SQLStr is applied to the account number before it goes into the quoted filter text.
        m_rsAccounts.Filter = "Account = '" & SQLStr(AccountNo) & "'"
        ' Description and department are set only when the account is found. Otherwise Desc stays
        ' unset and Dept is blank.
        If (m_rsAccounts.EOF = False) Then
            thisRow("Desc") = m_rsAccounts.Fields("Desc").Value
            thisRow("Dept") = Dept
        Else
            thisRow("Dept") = ""
        End If
        thisRow("TrDate") = TransDate
        dt.Rows.Add(thisRow)
        ' Count is ByRef, so the caller's counter advances with each row added.
        Count += 1

    End Sub

    Sub AddManualRow(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "", Optional ByVal Param8 As String = "") Implements IVirtualReportData.AddManualRow

    End Sub

    Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties

    End Sub

    Function Refresh() As Boolean Implements IVirtualReportData.Refresh
        ' Replays the parameters saved from the last run, in the same order.
        GenerateDataView(m_FinPeriod, m_Source, m_calStart, m_calEnd, m_Job, m_Where, m_SortOrder)
        Return True
    End Function
#End Region

End Class

#End Region
