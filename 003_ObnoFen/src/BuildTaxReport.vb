''' <summary>
''' The rows of the sales tax liability report: for each invoice line of the query ReportSalesTax
''' builds and for each of the six taxes of its tax code that has a name or a rate, the tax authority
''' (name, or the code and the tax's number; vendor; rate), the line's sale as taxable (the line carries that tax) or not, the tax,
''' and the invoice's exempt amount on its first line.
''' </summary>
Public Class BuildTaxReport
    Implements IVirtualReportData

    Private m_objConn As SolveTia.DatabaseConnection
    Private m_DataView As DataView
    Private m_SQL As String = ""

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection
        m_objConn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties
        If m_objConn Is Nothing Then m_objConn = Prop.ConnectionObject
    End Sub

    Public ReadOnly Property DataViewCreated() As DataView Implements IVirtualReportData.DataViewCreated
        Get
            Return m_DataView
        End Get
    End Property

    Public Sub AddManualRow(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "", Optional ByVal Param8 As String = "") Implements IVirtualReportData.AddManualRow
    End Sub

    Public Sub Dispose() Implements IVirtualReportData.Dispose
        If m_DataView IsNot Nothing Then
            m_DataView.Table.Dispose()
            m_DataView.Dispose()
            m_DataView = Nothing
        End If
    End Sub

    Public Function Refresh() As Boolean Implements IVirtualReportData.Refresh
        GenerateDataView(m_SQL)
        Return True
    End Function

    ''' <summary>Param1 is the report's query (invoice lines with their tax code's six taxes).</summary>
    Public Sub GenerateDataView(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "") Implements IVirtualReportData.GenerateDataView
        Dispose()
        m_SQL = Param1
        Dim dt As New DataTable("ReportResultSet")
        dt.Columns.Add("Invoice")
        dt.Columns.Add("InvDate", GetType(DateTime))
        dt.Columns.Add("TaxCode")
        dt.Columns.Add("Customer")
        dt.Columns.Add("TaxName")
        dt.Columns.Add("Vendor")
        dt.Columns.Add("Rate", GetType(Double))
        dt.Columns.Add("Taxable", GetType(Double))
        dt.Columns.Add("NonTaxable", GetType(Double))
        dt.Columns.Add("Exempt", GetType(Double))
        dt.Columns.Add("Tax", GetType(Double))
        Dim rs As New SolveTia.Recordset
        rs.Open(m_SQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            For i As Integer = 1 To 6
                Dim szName As String = rs.Fields("Name" & i).Value & ""
                If szName.Length = 0 AndAlso Val(rs.Fields("Rate" & i).Value & "") = 0 Then Continue For
                If szName.Length = 0 Then szName = rs.Fields("TaxCode").Value & " " & i
                Dim dblTax As Double = Val(rs.Fields("Tax" & i).Value & "")
                Dim dblSale As Double = Val(rs.Fields("Sale").Value & "")
                Dim szVendor As String = (rs.Fields("Company" & i).Value & "")
                If szVendor.Length = 0 Then szVendor = rs.Fields("First" & i).Value & ""
                dt.Rows.Add(rs.Fields("Invoice").Value & "", If(IsDBNull(rs.Fields("InvDate").Value), CType(DBNull.Value, Object), rs.Fields("InvDate").Value), rs.Fields("TaxCode").Value & "",
                            rs.Fields("Customer").Value & "", szName, szVendor, Val(rs.Fields("Rate" & i).Value & ""),
                            If(dblTax <> 0, dblSale, 0), If(dblTax = 0, dblSale, 0), Val(rs.Fields("Exempt").Value & ""), dblTax)
            Next
            rs.MoveNext()
        Loop
        rs.Close()
        m_DataView = New DataView(dt)
    End Sub

End Class
