' Keeps the technician assignments of one dispatch in the DispTech table and fills each
' technician's name and Unassign value from Employee. Load and Save use the connection from
' SetConnection. Load rebuilds the list through the typed Add, so each row gets a second Employee
' lookup on top of the join. Missing dates become Date.MinValue on load and are written back as
' DBNull. Stored times pass through FormatTime12 on load and FormatTime24 on save. Save deletes
' and rewrites every row, fills in a default promised time and derives TPromDate and the
' SortDate/SortTime keys.
Imports SolveTia

Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

<ClassInterface(ClassInterfaceType.AutoDual), Serializable(), XmlInclude(GetType(DispatchTech))> _
Partial Public Class DispatchTechs
    Inherits DispatchTechsBase

    <NonSerialized()> _
    Private m_Conn As DatabaseConnection

#Region " Technician Routines "

    ''' <summary>
    ''' When a connection is set, the employee record whose EmpNo matches Tech.Tech supplies
    ''' TechName and Unassign on the passed object. With no connection or no match those values stay
    ''' as they were. The base Add then stores the tech in every case.
    ''' </summary>
    Public Overrides Sub Add(ByRef Tech As DispatchTech)
        'ver 2.7.3.0
        'Lookup Tech Name.
        If Not m_Conn Is Nothing Then
            Dim DB As New Recordset
            With DB
                .Open("SELECT EmpName, Unassign FROM Employee WHERE EmpNo = '" & modADOLib.SQLStr(Tech.Tech) & "'", m_Conn)
                If Not .EOF Then
                    Tech.TechName = .Fields("EmpName").Value
                    Tech.Unassign = .Fields("Unassign").Value
                End If
                .Close()
            End With
        End If

        MyBase.Add(Tech)
    End Sub

    Public Overrides Sub Add(ByVal item As Object)
        ' The cast throws for anything that is not a DispatchTech; a valid object goes through the
        ' lookup overload.
        Add(CType(item, DispatchTech))
    End Sub

    Public Overrides Function Load() As Boolean
        Dim DB As New Recordset
        Dim Tech As DispatchTech


        'Load Techs

        Try
            Clear()
            With DB
                ' The LEFT JOIN keeps DispTech rows that have no matching Employee. Their EmpName
                ' and Unassign come back as DBNull, which the checks below turn into empty
                ' strings.
                .Open("SELECT * FROM DispTech LEFT JOIN Employee ON DispTech.Serviceman = Employee.EmpNo WHERE Dispatch = '" & modADOLib.SQLStr(Dispatch) & "' ORDER BY Counter", m_Conn)

                Do Until .EOF
                    Tech = New DispatchTech

                    Tech.Counter = .Fields("Counter").Value
                    Tech.Tech = .Fields("Serviceman").Value
                    If .Fields("EmpName").Value IsNot DBNull.Value Then
                        Tech.TechName = .Fields("EmpName").Value
                    Else
                        Tech.TechName = ""
                    End If
                    Tech.PromisedDate = .Fields("PromDate").Value
                    ' The stored time is converted for display by FormatTime12; Save turns it back
                    ' with FormatTime24.
                    Tech.TruePromisedTime = FormatTime12(.Fields("TPromTime").Value)
                    Tech.TechTime = .Fields("TechTime").Value
                    Tech.Status = .Fields("Status").Value

                    ' Date.MinValue marks "no dispatch date", and Save writes DBNull when it sees
                    ' that value.
                    If .Fields("DispDate").Value Is DBNull.Value Then
                        Tech.DispatchDate = Date.MinValue
                    Else
                        Tech.DispatchDate = .Fields("DispDate").Value
                    End If

                    Tech.DispatchTime = FormatTime12(.Fields("DispTime").Value)
                    Tech.Dispatcher = .Fields("Dispatcher").Value
                    Tech.TimeOn = FormatTime12(.Fields("TimeOn").Value)

                    If .Fields("DateOff").Value Is DBNull.Value Then
                        Tech.DateOff = Date.MinValue
                    Else
                        Tech.DateOff = .Fields("DateOff").Value
                    End If

                    Tech.TimeOff = FormatTime12(.Fields("TimeOff").Value)
                    Tech.Complete = .Fields("Complete").Value

                    If Not .Fields("Unassign").Value Is DBNull.Value Then
                        Tech.Unassign = .Fields("Unassign").Value
                    Else
                        Tech.Unassign = ""
                    End If

                    If .Fields("TPromDate").Value Is DBNull.Value Then
                        Tech.TruePromisedDate = Date.MinValue
                    Else
                        Tech.TruePromisedDate = .Fields("TPromDate").Value
                    End If

                    Tech.Mobile = .Fields("Mobile").Value

                    'load time entry items
                    Tech.TimeEntryCreated = .Fields("TimeEntryCreated").Value
                    Tech.HoursPayed = .Fields("HoursPayed").Value

                    ' Resolves to the DispatchTech overload, which queries Employee again and
                    ' overwrites the joined TechName and Unassign when it finds a match.
                    Add(Tech)

                    .MoveNext()
                Loop

                .Close()
            End With

            Return True

        Catch ex As Exception
            ' This class reports errors through ErrorDescription, not m_Err.
            ErrorDescription = "Loading techs: " & ex.Message

            If DB.State Then DB.Close()

            Return False

        End Try
    End Function

    Public Overrides Function Save() As Boolean
        'Method saves current Techs.


        Dim DB As New Recordset

        Try
            'Save Techs
            m_Conn.Execute("DELETE FROM DispTech WHERE Dispatch = '" & modADOLib.SQLStr(Dispatch) & "'")

            With DB
                ' As in the parts save, this query only provides an updatable, empty recordset
                ' after the delete.
                .Open("SELECT * FROM DispTech WHERE Dispatch = '" & modADOLib.SQLStr(Dispatch) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                ' Each tech keeps its own Counter. Unlike parts, rows are not renumbered.
                For Each Tech As DispatchTech In Techs

                    ' A blank or all-space promised time becomes "08:00 AM" before it is written.
                    ' The in-memory tech is changed too.
                    If Len(RTrim(Tech.TruePromisedTime)) = 0 Then
                        Tech.TruePromisedTime = "08:00 AM"
                    End If

                    .AddNew()

                    .Fields("Dispatch").Value = Dispatch
                    .Fields("Serviceman").Value = Tech.Tech
                    .Fields("Counter").Value = Tech.Counter

                    .Fields("Status").Value = CStr(Tech.Status)
                    If Not Tech.DispatchDate = Date.MinValue Then
                        .Fields("DispDate").Value = Tech.DispatchDate
                    Else
                        .Fields("DispDate").Value = DBNull.Value
                    End If
                    .Fields("DispTime").Value = FormatTime24(Tech.DispatchTime)
                    .Fields("TimeOn").Value = FormatTime24(Tech.TimeOn)
                    If Not Tech.DateOff = Date.MinValue Then
                        .Fields("DateOff").Value = Tech.DateOff
                    Else
                        .Fields("DateOff").Value = DBNull.Value
                    End If
                    .Fields("TimeOff").Value = FormatTime24(Tech.TimeOff)
                    .Fields("Dispatcher").Value = Tech.Dispatcher
                    .Fields("Complete").Value = Tech.Complete
                    .Fields("PromDate").Value = Tech.PromisedDate
                    ' The stored true promised date is whatever GetTruePromiseDate returns from
                    ' the promised date, the current true promised date and the logon date as a
                    ' short date string, not Tech.TruePromisedDate itself.
                    .Fields("TPromDate").Value = GetTruePromiseDate(Tech.PromisedDate, Tech.TruePromisedDate, LogonDate.ToShortDateString)
                    .Fields("TPromTime").Value = FormatTime24(Tech.TruePromisedTime)
                    .Fields("Mobile").Value = Tech.Mobile
                    ' Zone, Priority and Terms belong to the dispatch and are copied into every
                    ' tech row. Mid keeps at most five characters of Terms, so "NET 30 DAYS" is
                    ' stored as "NET 3".
                    .Fields("Zone").Value = Zone
                    .Fields("Priority").Value = Priority
                    .Fields("Terms").Value = Mid(Terms, 1, 5)
                    .Fields("TechTime").Value = Tech.TechTime

                    'track tech time entries
                    .Fields("HoursPayed").Value = Tech.HoursPayed
                    .Fields("TimeEntryCreated").Value = Tech.TimeEntryCreated



                    ' SortDate and SortTime are copied from fields already set on this row, so
                    ' they follow TPromDate/TPromTime or DispDate/DispTime.
                    If Tech.DispatchDate = Date.MinValue Then
                        'we have not been dispatched
                        .Fields("SortDate").Value = .Fields("TPromDate").Value
                        .Fields("SortTime").Value = .Fields("TPromTime").Value
                    Else

                        ' Worked case: promised on the 10th and dispatched on the 12th gives a
                        ' DateDiff of 2, so the row sorts by dispatch. If it was dispatched on the
                        ' 8th and is not complete, the DateDiff is -2 and the row sorts by the
                        ' promised date.
                        If .Fields("Complete").Value = "Y" Or _
                           DateDiff(DateInterval.Day, CDate(.Fields("TPromDate").Value), CDate(.Fields("DispDate").Value)) >= 0 Then
                            'Either the dispatch has been completed or the disptach date is after the 
                            'promised date.
                            .Fields("SortDate").Value = .Fields("DispDate").Value
                            .Fields("SortTime").Value = .Fields("DispTime").Value
                        Else
                            'Sort by the promised date
                            .Fields("SortDate").Value = .Fields("TPromDate").Value
                            .Fields("SortTime").Value = .Fields("TPromTime").Value
                        End If
                    End If

                    ' Writes the new row before the loop moves to the next tech.
                    .Update()

                Next

                .Close()
            End With

            Return True
        Catch ex As Exception
            ErrorDescription = "Saving techs: " & ex.Message
            If DB.State Then
                ' A pending AddNew is cancelled so the failed row is not written when the
                ' recordset closes.
                If DB.EditMode Then DB.CancelUpdate()
                DB.Close()
            End If
            Return False
        End Try


    End Function

    ''' <summary>
    ''' The object must be a SolveTia.DatabaseConnection, otherwise the cast throws.
    ''' </summary>
    Public Overrides Sub SetConnection(ByRef Conn As Object)
        m_Conn = CType(Conn, SolveTia.DatabaseConnection)
    End Sub

#End Region

End Class
