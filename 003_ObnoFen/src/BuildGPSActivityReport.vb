''' <summary>
''' The rows of the GPS activity report: each position a technician's unit reported (the first
''' query, MobHist), with the dispatch the technician was on at that time (the second query: the
''' technician's dispatches, on the day, between time on and time off), its status and address,
''' and the distance in miles from the technician's previous position.
''' </summary>
Public Class BuildGPSActivityReport
    Implements IVirtualReportData

    ''' <summary>
    ''' Mean Earth radius, used by Miles to turn an angle into a distance.
    ''' </summary>
    Private Const EarthRadiusMiles As Double = 3958.8
    Private m_objConn As SolveTia.DatabaseConnection
    Private m_DataView As DataView
    Private m_SQLPositions As String = ""
    Private m_SQLDispatches As String = ""

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection
        m_objConn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties
        ' The properties' connection is used only when SetConnection has not already supplied one.
        If m_objConn Is Nothing Then m_objConn = Prop.ConnectionObject
    End Sub

    Public ReadOnly Property DataViewCreated() As DataView Implements IVirtualReportData.DataViewCreated
        Get
            Return m_DataView
        End Get
    End Property

    Public Sub AddManualRow(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "", Optional ByVal Param8 As String = "") Implements IVirtualReportData.AddManualRow
    End Sub

    ''' <summary>
    ''' GenerateDataView calls this first, so each run drops the previous table and view.
    ''' </summary>
    Public Sub Dispose() Implements IVirtualReportData.Dispose
        If m_DataView IsNot Nothing Then
            m_DataView.Table.Dispose()
            m_DataView.Dispose()
            m_DataView = Nothing
        End If
    End Sub

    Public Function Refresh() As Boolean Implements IVirtualReportData.Refresh
        ' Reruns the two queries from the last GenerateDataView.
        GenerateDataView(m_SQLPositions, m_SQLDispatches)
        Return True
    End Function

    ''' <summary>A stored coordinate in degrees (whole numbers above 180 are millionths of a degree).</summary>
    Private Shared Function Degrees(ByVal v As Object) As Double
        Dim d As Double = Val(v & "")
        Return If(Math.Abs(d) > 180, d / 1000000.0, d)
    End Function

    ''' <summary>
    ''' Haversine great-circle distance. Two points one degree of latitude apart on the same
    ''' meridian give 2 × 3958.8 × 0.5° in radians, about 69.1 miles. Math.Min keeps the Asin
    ''' argument at or below 1 when rounding pushes it slightly over.
    ''' </summary>
    Private Shared Function Miles(ByVal Lat1 As Double, ByVal Lon1 As Double, ByVal Lat2 As Double, ByVal Lon2 As Double) As Double
        Dim r As Double = Math.PI / 180
        Dim a As Double = Math.Sin((Lat2 - Lat1) * r / 2) ^ 2 + Math.Cos(Lat1 * r) * Math.Cos(Lat2 * r) * Math.Sin((Lon2 - Lon1) * r / 2) ^ 2
        Return 2 * EarthRadiusMiles * Math.Asin(Math.Min(1, Math.Sqrt(a)))
    End Function

    ''' <summary>Param1: the positions' query; Param2: the technicians' dispatches.</summary>
    Public Sub GenerateDataView(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "") Implements IVirtualReportData.GenerateDataView
        Dispose()
        m_SQLPositions = Param1
        m_SQLDispatches = Param2
        Dim dispatches As New List(Of Object())
        Dim rs As New SolveTia.Recordset
        ' The dispatch query is optional. Without it, Dispatch and Status stay empty and Location
        ' keeps only the position's own value.
        If m_SQLDispatches.Length > 0 Then
            rs.Open(m_SQLDispatches, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Do While Not rs.EOF
                ' Builds "First Last, Add1, City State". Trimming the name drops the stray space
                ' when one part of the name is missing.
                Dim szAddress As String = Trim(rs.Fields("FirstName").Value & " " & rs.Fields("LastName").Value) & ", " & rs.Fields("Add1").Value & ", " & rs.Fields("City").Value & " " & rs.Fields("State").Value
                ' Slot layout read by the matching loop: 0 technician, 1 dispatch date, 2 time on,
                ' 3 time off, 4 dispatch, 5 status, 6 address.
                dispatches.Add(New Object() {rs.Fields("Serviceman").Value & "", rs.Fields("DispDate").Value, rs.Fields("TimeOn").Value & "", rs.Fields("TimeOff").Value & "", rs.Fields("Dispatch").Value & "", rs.Fields("Status").Value & "", szAddress})
                rs.MoveNext()
            Loop
            rs.Close()
        End If

        Dim dt As New DataTable("ReportResultSet")
        For Each c As String In New String() {"Tech", "EmpName", "CapTime", "Location", "Dispatch", "Status"}
            dt.Columns.Add(c)
        Next
        dt.Columns.Add("CapDate", GetType(DateTime))
        dt.Columns.Add("Latitude", GetType(Double))
        dt.Columns.Add("Longitude", GetType(Double))
        dt.Columns.Add("Speed", GetType(Double))
        dt.Columns.Add("Course", GetType(Double))
        dt.Columns.Add("IdleTime", GetType(Integer))
        dt.Columns.Add("Distance", GetType(Double))
        ' Starts as Nothing, so the first row's technician never matches and its distance is 0.
        Dim szLastTech As String = Nothing
        Dim dblLat As Double, dblLon As Double
        rs.Open(m_SQLPositions, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            Dim row As DataRow = dt.NewRow()
            Dim szTech As String = rs.Fields("Tech").Value & ""
            Dim lat As Double = Degrees(rs.Fields("Latitude").Value), lon As Double = Degrees(rs.Fields("Longitude").Value)
            row("Tech") = szTech
            row("EmpName") = rs.Fields("EmpName").Value & ""
            row("CapDate") = rs.Fields("CapDate").Value
            row("CapTime") = rs.Fields("CapTime").Value & ""
            row("Latitude") = lat
            row("Longitude") = lon
            row("Speed") = Val(rs.Fields("Speed").Value & "")
            row("Course") = Val(rs.Fields("Course").Value & "")
            row("IdleTime") = CInt(Val(rs.Fields("IdleTime").Value & ""))
            row("Location") = rs.Fields("Location").Value & ""
            ' The distance is measured from the row just before, and only for the same technician.
            ' It follows a route only if the positions query returns each technician's positions
            ' together and in time order.
            row("Distance") = If(szTech = szLastTech, Miles(dblLat, dblLon, lat, lon), 0)
            For Each d As Object() In dispatches
                ' A dispatch matches when it has the same technician and the same calendar day,
                ' its time on is not after the capture time, and its time off is empty or not
                ' before it. Times are compared as text, so a capture at "09:15" falls within a
                ' dispatch from "08:30" to "10:00".
                If d(0) = szTech AndAlso Not IsDBNull(d(1)) AndAlso CDate(d(1)).Date = CDate(row("CapDate")).Date AndAlso String.Compare(d(2), row("CapTime")) <= 0 AndAlso (d(3) = "" OrElse String.Compare(row("CapTime"), d(3)) <= 0) Then
                    row("Dispatch") = d(4)
                    row("Status") = d(5)
                    ' The dispatch's address is used only when the position has no location of its
                    ' own.
                    If CStr(row("Location")).Length = 0 Then row("Location") = d(6)
                    ' The first matching dispatch, in the dispatch query's order, wins.
                    Exit For
                End If
            Next
            dt.Rows.Add(row)
            szLastTech = szTech
            dblLat = lat
            dblLon = lon
            rs.MoveNext()
        Loop
        rs.Close()
        m_DataView = New DataView(dt)
    End Sub

End Class
