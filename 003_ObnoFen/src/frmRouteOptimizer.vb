''' <summary>
''' Route assist for one call: for a chosen date it lists the active technicians with the calls
''' they already have that day, the hours those take (TechTime is minutes; an hour when unset) and the first time they are free (after their
''' day's start and their last call), least loaded first. Assign hands the chosen tech, date and
''' time back to the dispatch screen (ReturnRouteAssist); Cancel tells it nothing was chosen.
''' </summary>
Public Class frmRouteOptimizer

    Private m_objProperties As RENBEDORProperties
    ''' <summary>
    ''' Late-bound: ReturnRouteAssist, CancelRouteAssist and ExitRouteAssist are resolved at run
    ''' time, so the parent must have these methods.
    ''' </summary>
    Private m_objParent As Object
    Private m_szTech As String = ""
    Private m_szDate As String = ""
    Private m_szTime As String = ""
    ''' <summary>
    ''' Set only by Assign and reset by SetJobInfo; a hide while it is False is reported to the
    ''' parent as a cancel.
    ''' </summary>
    Private m_bReturned As Boolean

    Public Property ParentFormObject() As Object
        Get
            Return m_objParent
        End Get
        Set(ByVal value As Object)
            m_objParent = value
        End Set
    End Property

    Public ReadOnly Property Tech() As String
        Get
            Return m_szTech
        End Get
    End Property

    Public ReadOnly Property DateSelected() As String
        Get
            Return m_szDate
        End Get
    End Property

    Public ReadOnly Property TimeSelected() As String
        Get
            Return m_szTime
        End Get
    End Property

    Public Sub SetProperties(ByVal objProp As RENBEDORProperties)
        m_objProperties = objProp
    End Sub

    Public Sub SetJobInfo(ByVal Dispatch As String, ByVal CustName As String, ByVal Addr As String, ByVal Addr2 As String, ByVal City As String, ByVal State As String, ByVal Zip As String, ByVal ServReq As String)
        lblJob.Text = "Call " & Dispatch & ": " & CustName & vbCrLf & modUtils.GetAddressLine(Addr, Addr2) & ", " & City & " " & State & " " & Zip & vbCrLf & ServReq
        m_bReturned = False
        ' A past date moves to today. The change fires ValueChanged, which fills the list, so in
        ' that case the list is filled twice.
        If dtpDate.Value.Date < Today Then dtpDate.Value = Today
        FillTechs()
    End Sub

    ''' <summary>One row a technician for the chosen date; the tag holds the tech's number and first free time.</summary>
    Private Sub FillTechs()
        lvTechs.Items.Clear()
        If m_objProperties Is Nothing Then Return
        Dim dDate As Date = dtpDate.Value.Date
        ' DayOfWeek names are the English enum names, so Wednesday gives "Wed" and the query reads
        ' the WedStart column.
        Dim szDay As String = dDate.DayOfWeek.ToString.Substring(0, 3)
        Dim rows As New List(Of String())
        Dim rsTechs As New SolveTia.Recordset
        rsTechs.Open("SELECT EmpNo, EmpName, " & szDay & "Start AS DayStart FROM Employee WHERE Inactive = 0 AND Unassign <> 'Y' ORDER BY EmpName", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not rsTechs.EOF
            Dim szEmpNo As String = ObjectToString(rsTechs.Fields("EmpNo").Value)
            ' Free time starts at the day's start, or at 8:00 when the start is blank or not a
            ' time.
            Dim dFree As Date = dDate.Add(TimeOfDay(ObjectToString(rsTechs.Fields("DayStart").Value), New TimeSpan(8, 0, 0)))
            Dim iCalls As Integer = 0
            Dim dHours As Double = 0
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = m_objProperties.ConnectionObject.BaseConnection
            cmd.CommandText = "SELECT TPromTime, TechTime FROM DispTech WHERE ServiceMan = ? AND SortDate = ? AND Complete <> 'Y'"
            cmd.Parameters.Append(cmd.CreateParameter("Tech", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, szEmpNo))
            cmd.Parameters.Append(cmd.CreateParameter("Date", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, dDate))
            Dim rsCalls As New SolveTia.Recordset
            rsCalls.Open(cmd, cmd.ActiveConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Do While Not rsCalls.EOF
                ' TechTime in minutes becomes hours: 90 gives 1.5. A blank, zero or negative value
                ' counts as one hour.
                Dim dHrs As Double = Val(ObjectToString(rsCalls.Fields("TechTime").Value)) / 60
                If dHrs <= 0 Then dHrs = 1
                iCalls += 1
                dHours += dHrs
                ' A call ends at its promised time (or, when that is missing, the current free
                ' time) plus its hours. Free time only moves later: starting at 8:00, a 90-minute
                ' call at 9:00 gives 10:30, and a 60-minute call at 8:30 ending 9:30 leaves 10:30.
                Dim dEnd As Date = dDate.Add(TimeOfDay(ObjectToString(rsCalls.Fields("TPromTime").Value), dFree - dDate)).AddHours(dHrs)
                If dEnd > dFree Then dFree = dEnd
                rsCalls.MoveNext()
            Loop
            rsCalls.Close()
            ' Hours are kept as "0.0" text and parsed back by the sort; the last element is the
            ' employee number, which becomes the row's tag.
            rows.Add(New String() {ObjectToString(rsTechs.Fields("EmpName").Value), CStr(iCalls), Format(dHours, "0.0"), dFree.ToShortTimeString, szEmpNo})
            rsTechs.MoveNext()
        Loop
        rsTechs.Close()
        ' Least hours first; equal hours sort by name.
        rows.Sort(Function(a, b) If(CDbl(a(2)) <> CDbl(b(2)), CDbl(a(2)).CompareTo(CDbl(b(2))), String.Compare(a(0), b(0))))
        For Each r As String() In rows
            Dim objItem As System.Windows.Forms.ListViewItem = lvTechs.Items.Add(r(0))
            objItem.SubItems.Add(r(1))
            objItem.SubItems.Add(r(2))
            objItem.SubItems.Add(r(3))
            objItem.Tag = r(4)
        Next
        ' The least loaded tech is preselected, so Assign works without a click.
        If lvTechs.Items.Count > 0 Then lvTechs.Items(0).Selected = True
    End Sub

    ''' <summary>A stored time of day ("HH:mm" or "h:mm tt"); the default when there is none.</summary>
    Private Shared Function TimeOfDay(ByVal szTime As String, ByVal tsDefault As TimeSpan) As TimeSpan
        If szTime.Trim.Length = 0 OrElse Not IsDate(szTime) Then Return tsDefault
        Return CDate(szTime).TimeOfDay
    End Function

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        FillTechs()
    End Sub

    ''' <summary>
    ''' Also runs on a double-click. The tech is the row's tag, the date is the picker's short date
    ''' and the time is the free-time column's text.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click, lvTechs.DoubleClick
        If lvTechs.SelectedItems.Count = 0 Then Return
        With lvTechs.SelectedItems(0)
            m_szTech = CStr(.Tag)
            m_szDate = dtpDate.Value.ToShortDateString
            m_szTime = .SubItems(3).Text
        End With
        m_bReturned = True
        ' The parent is told before Hide, so VisibleChanged sees m_bReturned set and sends no
        ' cancel.
        If m_objParent IsNot Nothing Then m_objParent.ReturnRouteAssist(m_szTech, m_szDate, m_szTime)
        Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Hide()
    End Sub

    Private Sub frmRouteOptimizer_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Any hide without Assign, whether Cancel or a Hide from elsewhere, tells the parent
        ' nothing was chosen.
        If Not Visible AndAlso Not m_bReturned AndAlso m_objParent IsNot Nothing Then m_objParent.CancelRouteAssist()
    End Sub

    Private Sub frmRouteOptimizer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the window, rather than hiding it, tells the parent the route assist is gone.
        If m_objParent IsNot Nothing Then m_objParent.ExitRouteAssist()
    End Sub

End Class
