' Lists memorized credit card charges and their expiry dates for a grid. GenerateDataView reads
' every active memorized transaction of type 830 through the connection from SetProperties and
' loads each into a MemorizedCreditCardCharge. It then keeps those whose expiry lies within the
' optional from and to bounds. The bounds are stored so Refresh can rebuild the same list.
#Region "Virtual Report Definition"
Public Class BuildCreditCardExpireReport
    Implements IVirtualReportData

    Private m_DataView As DataView
    Private m_rsAccounts As SolveTia.Recordset = New SolveTia.Recordset

    Private m_Prop As ESCProperties = Nothing

    Private m_ExpireFrom As String = ""
    Private m_ExpireTo As String = ""

#Region "Public Interface"
    Public Sub AddManualRow(Optional ByVal Filters As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "", Optional ByVal Param8 As String = "") Implements IVirtualReportData.AddManualRow

    End Sub

    Public ReadOnly Property DataViewCreated() As System.Data.DataView Implements IVirtualReportData.DataViewCreated
        Get
            Return m_DataView
        End Get
    End Property

    Public Sub Dispose() Implements IVirtualReportData.Dispose
        ' State is nonzero only while the recordset is open, so it is closed just when needed.
        If (m_rsAccounts.State) Then
            m_rsAccounts.Close()
        End If

        If (m_DataView Is Nothing = False) Then
            m_DataView.Table.Dispose()
            m_DataView.Dispose()
            m_DataView = Nothing
        End If
    End Sub

    Public Sub GenerateDataView(Optional ByVal ExpireFrom As String = "", Optional ByVal ExpireTo As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "") Implements IVirtualReportData.GenerateDataView
        Call Dispose()
        ' Stored before building so that Refresh repeats the same bounds.
        m_ExpireFrom = ExpireFrom
        m_ExpireTo = ExpireTo

        ' This is the datatable that must be returned to the Grid+.  It must contain all the fields necessary
        ' to show the data.
        Dim ReportDataSet As New DataTable
        ReportDataSet.TableName = "ReportResultSet"
        ReportDataSet.Columns.Add("Name")
        ReportDataSet.Columns.Add("Expires", GetType(DateTime))
        ReportDataSet.Columns.Add("TransID")

        Dim CCTrans As New List(Of MemorizedCreditCardCharge)
        Dim rs As New SolveTia.Recordset

        Dim sql As String
        With rs
            ' The name ordering carries through to the grid, because the list and the rows keep
            ' the order the recordset returns.
            sql = "SELECT * FROM [MemorizeTrans] " &
                "WHERE [Inactive] = 0 and [TransType] = " & 830.ToString()
            sql = sql & " ORDER BY [Name]"
            .Open(sql, m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            While (.EOF = False)
                Dim c As New MemorizedCreditCardCharge
                ' Each charge is given the connection before it reads the current recordset row.
                c.SetConnectionObject(m_Prop.ConnectionObject)
                c.LoadFromRecordset(rs)
                CCTrans.Add(c)
                .MoveNext()
            End While
            ' All charges are read into the list first, so the recordset is closed before any
            ' filtering.
            .Close()
        End With


        For Each t As MemorizedCreditCardCharge In CCTrans
            Dim Include As Boolean = True
            ' An empty bound means no limit on that side, so with both empty every active charge
            ' is listed. Only dates strictly outside a bound are dropped, which keeps a charge
            ' expiring exactly on a bound.
            If (ExpireFrom.Length > 0) Then
                If (t.ExpireDate < ExpireFrom) Then Include = False
            End If
            If (ExpireTo.Length > 0) Then
                If (t.ExpireDate > ExpireTo) Then Include = False
            End If
            If (Include) Then
                AddRow(ReportDataSet, t.TransactionName, t.ExpireDate, t.ID)
            End If
        Next

        m_DataView = New DataView(ReportDataSet)

    End Sub

    Private Sub AddRow(ByRef dt As DataTable, ByVal Name As String, ByVal Expires As DateTime, ByVal TransID As String)
        Dim thisRow As DataRow = dt.NewRow()

        thisRow("Name") = Name
        thisRow("Expires") = Expires
        thisRow("TransID") = TransID
        dt.Rows.Add(thisRow)

    End Sub

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection

    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties
        m_Prop = Prop
    End Sub

    Public Function Refresh() As Boolean Implements IVirtualReportData.Refresh
        GenerateDataView(m_ExpireFrom, m_ExpireTo)
        Return True
    End Function

#End Region

End Class

#End Region
