' Turns one scheduled visit of a loaded agreement into a saved dispatch, then moves that visit's
' NextDate forward in AgrRecur. Post picks the visit by RecurScheduleIndex and builds a
' DispatchRecord from the agreement and the caller-set properties. Only after the dispatch saves
' does it update the AgrRecur row, found by schedule ID and TaskID. SetProperties and Agreement
' must be set before Post; any exception is returned as Failed with its message.
Imports ADODB

''' <summary>
''' Posts one scheduled visit of an agreement as a dispatch: the call is made for the agreement's
''' customer and location with the task's skill, time and notes, promised for the visit's date and
''' given to the agreement's technician; the schedule item then moves on to its next occurrence.
''' </summary>
Public Class AgreementPostDispatch
    Public Enum PostResults
        OK = 0
        Skipped = 1
        Failed = 2
    End Enum

    Private m_objProperties As ESCProperties

    Public Property Agreement As Agreement
    Public Property Customer As CustomerRecord
    Public Property LogonName As String = ""
    Public Property LogonDate As Date = Now.Date
    Public Property PromiseDate As Date
    Public Property PromiseTime As String = ""
    Public Property RecurScheduleIndex As Integer
    Public Property TaskTime As Integer
    Public Property Notes As String = ""
    Public Property Skill As String = ""
    Public Property StatusCode As String = ""
    Public Property ErrorMessage As String = ""
    Public Property DispatchNumberReturn As String = ""

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    Public Function Post() As PostResults
        ErrorMessage = ""
        Try
            ' RecurScheduleIndex picks the visit from Agreement.SchedRecur.Items.
            Dim objRecur As AgreementRecur = Agreement.SchedRecur.Items(RecurScheduleIndex)
            Dim objDispatch As New DispatchRecord(m_objProperties.ConnectionObject, LogonName, LogonDate)
            With objDispatch
                .SetProperties(m_objProperties)
                .Customer = Agreement.Customer
                .Location = Agreement.Location
                ' The dispatch number is built for the agreement's customer, passing the
                ' propServAgrSeqBool setting.
                .Dispatch = .BuildDispatchNumber(Agreement.Customer, m_objProperties.ValueBool(ESCPropertiesBase.eProperties.propServAgrSeqBool))
                .Agreement = Agreement.AgreementNumber
                .FillAgreementFields(Agreement.Customer, Agreement.Location, Agreement.AgreementNumber)
                ' These assignments come after FillAgreementFields, so job, skill, notes and time
                ' set here replace anything it filled in.
                .Job = Agreement.Job
                .Skill = Skill
                .Notes = Notes
                .TechTime = TaskTime
                .Priority = m_objProperties.Value(ESCPropertiesBase.eProperties.propSADefPriority) & ""
                .ReceivedBy = LogonName
                .ReceivedDate = LogonDate
                ' The received time is the clock at posting, such as "2:05 PM", while the received
                ' date comes from LogonDate.
                .ReceivedTime = Format(Now, "h:mm tt")
                .ServiceRequestDesc1 = objRecur.Task
                Dim objTech As New DispatchTech
                objTech.Tech = Agreement.Technician
                objTech.Status = StatusCode
                objTech.PromisedDate = PromiseDate
                ' Both promised dates take PromiseDate; the promised time comes from PromiseTime.
                objTech.TruePromisedDate = PromiseDate
                objTech.TruePromisedTime = PromiseTime
                .Techs.Add(objTech)
                ' On a failed save the method returns before the schedule is touched, so the visit
                ' stays due.
                If Not .Save() Then
                    ErrorMessage = .ErrorDescription
                    Return PostResults.Failed
                End If
                DispatchNumberReturn = .Dispatch
            End With
            ' The visit is posted, so the schedule item waits for its next occurrence.
            objRecur.StartDate = PromiseDate
            ' StartDate is set to the posted date first, so the next occurrence is counted from
            ' this visit; only its date part is kept.
            objRecur.NextDate = objRecur.GetNextOccurance().Date
            ' Only NextDate is written to the row. If no row matches, for example when the visits
            ' were never saved, the dispatch still stands and OK is returned.
            Dim rs As SolveTia.Recordset = ParamOpen(m_objProperties.ConnectionObject, LockTypeEnum.adLockOptimistic, "SELECT * FROM [AgrRecur] WHERE [TransID] = ? AND [TaskID] = ?", Agreement.SchedRecur.TransactionID, objRecur.TaskID)
            If Not rs.EOF Then
                rs.Fields("NextDate").Value = objRecur.NextDate
                rs.Update()
            End If
            rs.Close()
            Return PostResults.OK
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return PostResults.Failed
        End Try
    End Function
End Class
