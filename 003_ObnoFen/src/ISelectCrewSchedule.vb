Public Interface ISelectCrewSchedule


    'Set/get the schedule date for the crew
    Property ScheduleDate() As Date
    ''' <summary>
    ''' ScheduleTime is a String, while ScheduleDate is a Date.
    ''' </summary>
    Property ScheduleTime() As String

    'Return the dialog result
    ReadOnly Property DialogResult() As SelectCrewSchedResult

    'Show the dialog
    Sub ShowDialog()

    'Enums
    Enum SelectCrewSchedResult
        ''' <summary>
        ''' eOK is 0, so an unset result reads as OK.
        ''' </summary>
        eOK
        eCancel
    End Enum
	
End Interface
