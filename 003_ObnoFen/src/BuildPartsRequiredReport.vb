' Counts how many times each agreement returned by the caller's SQL recurs within a date range. It
' writes that count into the row's Multiplier column and shows only rows with a nonzero count. The
' recordset is copied into a DataTable so each count can be written back, so the query must return
' a Multiplier column. SetProperties must supply the connection first. Refresh reruns with the
' stored SQL and range.
#Region "Stardard Virtual Report Definition"
Public Class BuildPartsRequiredReport
    Implements IVirtualReportData

    Private m_DataView As DataView
    Private m_Prop As ESCProperties
    Private m_SQL As String
    Private m_BeginDate As DateTime
    Private m_EndDate As DateTime

    Public Sub New()
        m_Prop = Nothing
        m_SQL = ""
        m_BeginDate = Nothing
        m_EndDate = Nothing
    End Sub

    Public Sub AddManualRow(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "", Optional ByVal Param8 As String = "") Implements IVirtualReportData.AddManualRow

    End Sub

    Public ReadOnly Property DataViewCreated() As System.Data.DataView Implements IVirtualReportData.DataViewCreated
        Get
            Return m_DataView
        End Get
    End Property

    Public Sub Dispose() Implements IVirtualReportData.Dispose

        If (m_DataView Is Nothing = False) Then
            m_DataView.Table.Dispose()
            m_DataView.Dispose()
            m_DataView = Nothing
        End If
    End Sub

    Public Sub GenerateDataView(Optional ByVal SQL As String = "", Optional ByVal BeginDate As String = "", Optional ByVal EndDate As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "") Implements IVirtualReportData.GenerateDataView

        Dispose()
        m_SQL = SQL
        ' BeginDate must parse, because DateTime.Parse throws otherwise and nothing here catches
        ' it. An empty or unparseable EndDate collapses the range to the begin date alone.
        m_BeginDate = DateTime.Parse(BeginDate)
        If (DateTime.TryParse(EndDate, m_EndDate) = False) Then
            m_EndDate = m_BeginDate
        End If

        ' This is the datatable that must be returned to the Grid+.  It must contain all the fields necessary
        ' to show the data.
        Dim rs As New SolveTia.Recordset
        rs.Open(SQL, m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Dim dt As New DataTable
        Dim ds As New System.Data.OleDb.OleDbDataAdapter
        ' The ADO recordset is copied into dt, so it can be closed before the rows are processed.
        ds.Fill(dt, rs.BaseRecordset)
        rs.Close()
        For Each row As DataRow In dt.Rows
            Dim rec As New AgreementRecur
            Call rec.ReadFields(row)
            rec.NextDate = rec.RecurBeginDate
            ' Skips occurrences before the range, recording each date reached in StartDate before
            ' asking for the next.
            While (rec.NextDate < m_BeginDate)
                rec.StartDate = rec.NextDate
                rec.NextDate = rec.GetNextOccurance()
            End While
            Dim c As Integer = 0
            ' The <= makes the end inclusive. Take a weekly agreement falling on the begin date
            ' with a range of 14 days: days 0, 7 and 14 all count, giving 3.
            While (rec.NextDate <= m_EndDate)
                c += 1
                rec.StartDate = rec.NextDate
                rec.NextDate = rec.GetNextOccurance()
            End While
            row("Multiplier") = c
        Next

        m_DataView = New DataView(dt)
        ' Agreements with no occurrence stay in the table but are hidden by the filter.
        m_DataView.RowFilter = "Multiplier <> 0"

    End Sub

    Public Function Refresh() As Boolean Implements IVirtualReportData.Refresh

        Call GenerateDataView(m_SQL, m_BeginDate, m_EndDate)
        Return True
    End Function

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection

    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties
        m_Prop = Prop
    End Sub

End Class

#End Region
