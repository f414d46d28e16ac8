' Turns technicians' hours on dispatches into payroll time entries. FillTime lists the DispTech
' rows whose DateOff falls within the start and end days and that are not marked TimeEntryCreated
' = 'Y'. Each line starts ticked and carries the technician's DefaultWageItem. FillTime runs on
' Load, and again whenever either date changes while the form is visible. OK saves each ticked
' line with non-zero hours through PayrollTimeEntryController.Save, then marks the DispTech rows
' of that dispatch and technician so they are not listed again. SetConnection must be called
' before the form loads.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' Payroll time from the dispatches: the technicians' hours on completed dispatches in the dates
''' given, not yet turned into time entries, each made a time entry of the technician's default
''' wage item when marked.
''' </summary>
Friend Class frmPayrollTimeEntryFlow

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_szUser As String = ""
    Private m_QB As QBInterface
    Private m_PT As PeachtreeInt

    ''' <summary>
    ''' The user name is stored together with the connection.
    ''' </summary>
    Public Sub SetConnection(ByVal Conn As SolveTia.DatabaseConnection, ByVal User As String)
        m_Conn = Conn
        m_szUser = User
    End Sub

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub SetQuickbooksObject(ByVal QB As QBInterface)
        m_QB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_PT = PT
    End Sub

    Public Property StartDate() As Date
        Get
            Return CDate(dtStart.Value)
        End Get
        Set(ByVal Value As Date)
            dtStart.Value = Value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return CDate(dtEnd.Value)
        End Get
        Set(ByVal Value As Date)
            dtEnd.Value = Value
        End Set
    End Property

    Private Sub frmPayrollTimeEntryFlow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillTime()
    End Sub

    Private Sub FillTime()
        fgTime.Rows.Count = 1
        ' If either date is unset, the grid keeps only its header row.
        If Not IsDate(dtStart.Value) Or Not IsDate(dtEnd.Value) Then Exit Sub
        ' The upper bound is the day after EndDate, so times on the end day itself are included; a
        ' start and end on the same day cover all of that day. The inner join leaves out
        ' technicians with no Employee row. A TimeEntryCreated that is Null, or anything but 'Y',
        ' counts as not yet entered.
        Dim rs As SolveTia.Recordset = OpenParams(m_Conn, "SELECT T.[ServiceMan], T.[DateOff], T.[Dispatch], T.[HoursPayed], E.[DefaultWageItem] FROM [DispTech] T INNER JOIN [Employee] E ON E.[EmpNo] = T.[ServiceMan] " & _
                                                          "WHERE T.[DateOff] >= ? AND T.[DateOff] < ? AND (T.[TimeEntryCreated] IS NULL OR T.[TimeEntryCreated] <> 'Y') ORDER BY T.[ServiceMan], T.[DateOff]", StartDate.Date, EndDate.Date.AddDays(1))
        Do While Not rs.EOF
            Dim r As Row = fgTime.Rows.Add()
            ' Every line starts ticked, so OK enters all listed time unless lines are unticked.
            r("Create") = True
            r("EmpNo") = rs.Fields("ServiceMan").Value
            r("Date") = rs.Fields("DateOff").Value
            r("Dispatch") = rs.Fields("Dispatch").Value
            ' Null hours show as 0, and OK skips such lines.
            r("Hours") = If(IsDBNull(rs.Fields("HoursPayed").Value), 0, rs.Fields("HoursPayed").Value)
            ' Joining with "" turns a Null wage item into an empty string.
            r("PayItemID") = rs.Fields("DefaultWageItem").Value & ""
            r("Desc") = "Dispatch " & rs.Fields("Dispatch").Value
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub dtStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtStart.ValueChanged, dtEnd.ValueChanged
        ' Setting StartDate or EndDate before the form is shown fires this handler. The Visible
        ' check leaves the first fill to Load.
        If Me.Visible Then FillTime()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        fgTime.FinishEditing()
        For i As Integer = 1 To fgTime.Rows.Count - 1
            Dim r As Row = fgTime.Rows(i)
            ' Unticked lines and lines with zero hours are not marked, so they are listed again
            ' next time.
            If Not CBool(r("Create")) OrElse Val(r("Hours") & "") = 0 Then Continue For
            Dim te As New PayrollTimeEntry With {.EmpNo = CStr(r("EmpNo")), .EntryDate = CDate(r("Date")), .Hours = Val(r("Hours") & ""), .PayItemID = CStr(r("PayItemID")),
                                                 .Dispatch = CStr(r("Dispatch")), .Description = CStr(r("Desc"))}
            ' Lines are saved one at a time. On the first failure the form stays open: earlier
            ' lines remain saved and marked, and later lines are untouched.
            If Not PayrollTimeEntryController.Save(m_Conn, te) Then
                ShowMessageBox("The time of dispatch " & r("Dispatch") & " could not be entered: " & te.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
            ' The mark is set by dispatch and technician, matching the key of the line just saved.
            ExecuteParams(m_Conn, "UPDATE [DispTech] SET [TimeEntryCreated] = 'Y' WHERE [Dispatch] = ? AND [ServiceMan] = ?", CStr(r("Dispatch")), CStr(r("EmpNo")))
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
