''' <summary>
''' Holds typed-in stock transfer lines for a printed ticket and never queries the database. Call
''' GenerateDataView to create the empty table, then AddManualRow once per line, then read
''' DataViewCreated.
''' </summary>
Public Class BuildInventoryTransferTicket
    Implements IVirtualReportData
    ' Implements the virtual data interface for reports
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private m_Datatable As DataTable
    Private m_DataView As DataView

    ''' <summary>
    ''' Needs GenerateDataView first. Once DataViewCreated has been read, m_Datatable is Nothing and
    ''' this call fails. All values are stored as text, so Quantity is not checked as a number.
    ''' </summary>
    Public Sub AddManualRow(Optional ByVal FromWarehouse As String = "", Optional ByVal ToWarehouse As String = "", Optional ByVal Item As String = "", Optional ByVal Description As String = "", Optional ByVal Quantity As String = "", Optional ByVal Reason As String = "", Optional ByVal Serial As String = "", Optional ByVal Param8 As String = "") Implements IVirtualReportData.AddManualRow

        ' Add row from string parameters
        Dim drow As DataRow = m_Datatable.NewRow()

        drow("FromWarehouse") = FromWarehouse
        drow("ToWarehouse") = ToWarehouse
        drow("Item") = Item
        drow("Description") = Description
        drow("Quantity") = Quantity
        drow("Reason") = Reason
        drow("Serial") = Serial

        m_Datatable.Rows.Add(drow)
    End Sub

    Public ReadOnly Property DataViewCreated() As DataView Implements IVirtualReportData.DataViewCreated
        Get
            If m_DataView Is Nothing Then
                m_DataView = New DataView(m_Datatable)
                ' From here on the table is reachable only through the view, and Dispose frees it
                ' through m_DataView.Table.
                m_Datatable = Nothing
            End If

            Return m_DataView
        End Get
    End Property

    Public Sub Dispose() Implements IVirtualReportData.Dispose
        ' Dispose of all members
        If Not (m_DataView Is Nothing) Then
            m_DataView.Table.Dispose()
            m_DataView.Dispose()
            m_DataView = Nothing
        End If
    End Sub

    Public Sub GenerateDataView(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "") Implements IVirtualReportData.GenerateDataView
        ' Create empty data view
        Dispose()

        m_Datatable = New DataTable
        m_Datatable.TableName = "ReportResultSet"

        m_Datatable.Columns.Add("FromWarehouse")
        m_Datatable.Columns.Add("ToWarehouse")
        m_Datatable.Columns.Add("Item")
        m_Datatable.Columns.Add("Description")
        m_Datatable.Columns.Add("Quantity")
        m_Datatable.Columns.Add("Reason")
        m_Datatable.Columns.Add("Serial")

    End Sub

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection
        ' If This report data class need an opened DB connection, 
        ' It is better to use the same instance passed in via this function.
        m_objConn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties
        ' Set the properties pointer so the data class can access the settings and properties.
    End Sub

    Public Function Refresh() As Boolean Implements IVirtualReportData.Refresh
        ' Cannot Refresh like this!
        ' there is no parameter setter to set the new parameters
        ' the 'Refresh' here has nothing to increase the calling strength than
        ' just call the GenerateDataView() once again with same parameter.
        Return False
    End Function

End Class
