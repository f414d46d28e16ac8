' Builds a one-year schedule of agreement recurrences for a grid. GenerateDataView runs the
' caller's SQL on the connection from SetProperties and expands each agreement's recurrence into
' the dates from the first of the current month up to a year later. It stores one row per date in
' the view that DataViewCreated returns. SetProperties must come before GenerateDataView, and
' Refresh reruns the last SQL.
#Region "Stardard Virtual Report Definition"
Public Class BuildAgreementMonthlyDistributionReport
    Implements IVirtualReportData

    Private m_DataView As DataView

    Private m_Prop As ESCProperties
    Private m_SQL As String

    Public Sub New()
        m_Prop = Nothing
        m_SQL = ""
    End Sub

#Region "Public Members"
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

    Public Sub GenerateDataView(Optional ByVal SQL As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "",
                        Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "",
                        Optional ByVal Param7 As String = "") Implements IVirtualReportData.GenerateDataView
        Try
            ' Releasing the previous view first means a failed run leaves DataViewCreated
            ' returning Nothing rather than stale rows, because the error is caught below before
            ' any view is built.
            Dispose()
            m_SQL = SQL

            ' This is the datatable that must be returned to the Grid+.  It must contain all the fields necessary
            ' to show the data.
            Dim ReportDataSet As New DataTable
            ReportDataSet.TableName = "ReportResultSet"
            ReportDataSet.Columns.Add("AgrmtType")
            ReportDataSet.Columns.Add("AgrDate", GetType(DateTime))

            ' Moves today back to the first of its month: on day 17, 1 - 17 gives -16 days, so the
            ' window starts on day 1 at midnight. dtEnd is the same day a year later and is
            ' excluded by the strict comparison below.
            Dim dtStart As DateTime = DateAdd(DateInterval.Day, 1 - (DatePart(DateInterval.Day, Now)), Now.Date)
            Dim dtEnd As DateTime = DateAdd(DateInterval.Year, 1, dtStart)
            Dim rs As New SolveTia.Recordset
            ' Each row must carry AgrmtType as well as whatever fields ReadFields reads.
            rs.Open(SQL, m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            While rs.EOF = False
                Dim rec As New AgreementRecur
                Call rec.ReadFields(rs)
                ' Occurrences are walked from the recurrence start. This first loop only skips
                ' dates before the window, and each step records the date reached in StartDate
                ' before asking for the following occurrence.
                rec.NextDate = rec.RecurBeginDate
                While (rec.NextDate < dtStart)
                    rec.StartDate = rec.NextDate
                    rec.NextDate = rec.GetNextOccurance()
                End While
                ' Each remaining date before dtEnd becomes one row, so an agreement recurring
                ' monthly yields twelve rows and one starting beyond the window yields none.
                While (rec.NextDate < dtEnd)
                    Call AddRow(ReportDataSet, rs.Fields("AgrmtType").Value, rec.NextDate)
                    rec.StartDate = rec.NextDate
                    rec.NextDate = rec.GetNextOccurance()
                End While
                rs.MoveNext()
            End While
            rs.Close()
            m_DataView = New DataView(ReportDataSet)

        Catch ex As Exception
            ' Any failure, including a missing SetProperties call, is shown to the user with its
            ' stack trace instead of being raised to the caller.
            Dim rd As New ResultDisplay
            Call rd.ShowDialog("Error", ex.Message & " " & ex.StackTrace)
        End Try
    End Sub

    Private Sub AddRow(ByRef dt As DataTable, ByVal AgrmtType As String, ByVal AgrDate As DateTime)
        Dim thisRow As DataRow = dt.NewRow()

        thisRow("AgrmtType") = AgrmtType
        thisRow("AgrDate") = AgrDate
        dt.Rows.Add(thisRow)

    End Sub


    ''' <summary>
    ''' Returns True whatever happens, since GenerateDataView handles its own errors.
    ''' </summary>
    Public Function Refresh() As Boolean Implements IVirtualReportData.Refresh

        Call GenerateDataView(m_SQL)
        Return True
    End Function

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection

    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties
        m_Prop = Prop
    End Sub

#End Region

End Class

#End Region
