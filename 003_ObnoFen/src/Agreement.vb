' Defines the data objects for an agreement's recurring task and its weekly or monthly schedule,
' and is marked for XML serialization. AgreementRecurBase adds task identity, text and timing
' fields to Recur. AgreementSchedule holds a week-start code, a schedule type and a list of
' AgreementScheduleItem entries. Each entry names a task and points to one of 98 weekly time slots
' through its Period number. DayDisplay turns that number into a label.
Imports SolveTia
Imports System.Xml.Serialization
Imports System.ComponentModel

''' <summary>
''' Every field starts as an empty string or Date.MinValue, so a new instance has no task, no next
''' date and no recurrence start until a caller sets them.
''' </summary>
Public Class AgreementRecurBase
	Inherits Recur
	Private m_TaskID As String = ""
	Private m_Task As String = ""
	Private m_TaskDesc As String = ""
	Private m_NextDate As Date = Date.MinValue
	''' <summary>
	''' The schedule time is stored and returned as free text and is never parsed here.
	''' </summary>
	Private m_Time As String = ""
	Private m_RecurBeginDate As Date = Date.MinValue

	Public Property TaskID() As String
		Get
			Return m_TaskID
		End Get
		Set(ByVal Value As String)
			m_TaskID = Value
		End Set
	End Property

	Public Property Task() As String
		Get
			Return m_Task
		End Get
		Set(ByVal Value As String)
			m_Task = Value
		End Set
	End Property

	Public Property TaskDescription() As String
		Get
			Return m_TaskDesc
		End Get
		Set(ByVal value As String)
			m_TaskDesc = value
		End Set
	End Property

	Public Property NextDate() As Date
		Get
			Return m_NextDate
		End Get
		Set(ByVal Value As Date)
			m_NextDate = Value
		End Set
	End Property

	Public Property ScheduleTime() As String
		Get
			Return m_Time
		End Get
		Set(ByVal Value As String)
			m_Time = Value
		End Set
	End Property

	Public Property RecurBeginDate() As Date
		Get
			Return m_RecurBeginDate
		End Get
		Set(ByVal value As Date)
			m_RecurBeginDate = value
		End Set
	End Property
End Class

Public Class AgreementSchedule
	''' <summary>
	''' Holds a three-letter day code rather than the enum, and Friend access lets other code in the
	''' assembly write it directly. Its initial empty value reads back as Saturday through
	''' WeekBeginning until Clear or the setter runs.
	''' </summary>
	Friend m_WeekBeginning As String = ""
	Friend m_ScheduleType As AgreementBase.AgreementScheduleTypeEnum = AgreementBase.AgreementScheduleTypeEnum.Monthly
	Private m_Items As New List(Of AgreementScheduleItem)
	''' <summary>
	''' The attributes make XmlSerializer write the list as an array of AgreementScheduleItem
	''' elements. The setter stores the given list object itself, so caller and schedule share it.
	''' The value must be a List(Of AgreementScheduleItem) for the assignment to the backing field
	''' to convert.
	''' </summary>
	<XmlArray(), XmlArrayItem(Type:=GetType(AgreementScheduleItem))> _
	Public Property Items() As IList
		Get
			Return m_Items
		End Get
		Set(ByVal Value As IList)
			m_Items = Value
		End Set
	End Property

	''' <summary>
	''' Returns the schedule to a Monday week start and Monthly type.
	''' </summary>
	Public Sub Clear()
		m_WeekBeginning = "Mon"
		m_ScheduleType = AgreementBase.AgreementScheduleTypeEnum.Monthly
		' Empties the current list in place, so a list handed in through Items is also emptied for
		' whoever else holds it.
		m_Items.Clear()
	End Sub

	Public Property WeekBeginning() As AgreementBase.WeekBeginningEnum
		Get
			' Matching is exact and case-sensitive, so any code other than the six listed,
			' including the empty default, is read as Saturday.
			Select Case m_WeekBeginning
				Case "Sun"
					Return AgreementBase.WeekBeginningEnum.Sunday
				Case "Mon"
					Return AgreementBase.WeekBeginningEnum.Monday
				Case "Tue"
					Return AgreementBase.WeekBeginningEnum.Tuesday
				Case "Wed"
					Return AgreementBase.WeekBeginningEnum.Wednesday
				Case "Thu"
					Return AgreementBase.WeekBeginningEnum.Thursday
				Case "Fri"
					Return AgreementBase.WeekBeginningEnum.Friday
				Case Else
					Return AgreementBase.WeekBeginningEnum.Saturday
			End Select
		End Get
		Set(ByVal value As AgreementBase.WeekBeginningEnum)
			' Case Else writes "Sat" for Saturday and also for any integer outside the named enum
			' members.
			Select Case value
				Case AgreementBase.WeekBeginningEnum.Sunday
					m_WeekBeginning = "Sun"
				Case AgreementBase.WeekBeginningEnum.Monday
					m_WeekBeginning = "Mon"
				Case AgreementBase.WeekBeginningEnum.Tuesday
					m_WeekBeginning = "Tue"
				Case AgreementBase.WeekBeginningEnum.Wednesday
					m_WeekBeginning = "Wed"
				Case AgreementBase.WeekBeginningEnum.Thursday
					m_WeekBeginning = "Thu"
				Case AgreementBase.WeekBeginningEnum.Friday
					m_WeekBeginning = "Fri"
				Case Else
					m_WeekBeginning = "Sat"
			End Select
		End Set
	End Property

	Public Property ScheduleType() As AgreementBase.AgreementScheduleTypeEnum
		Get
			Return m_ScheduleType
		End Get
		Set(ByVal value As AgreementBase.AgreementScheduleTypeEnum)
			m_ScheduleType = value
		End Set
	End Property

	''' <summary>
	''' Maps a slot number to a day and hour. Each day has 14 hourly slots, 6AM through 7PM, and
	''' days run Monday to Sunday, so slots 1 to 98 cover one week. For example, per 30 gives
	''' (30-1)\14 = 2, which is Wed, and (30-1) Mod 14 = 1, which is the second hour, 7AM, so the
	''' result is "Wed 7AM". The labels always begin on Monday whatever WeekBeginning holds.
	''' </summary>
	Public Function DayDisplay(ByVal per As Integer) As String
		Select Case per
			Case 1
				Return "Mon 6AM"
			Case 2
				Return "Mon 7AM"
			Case 3
				Return "Mon 8AM"
			Case 4
				Return "Mon 9AM"
			Case 5
				Return "Mon 10AM"
			Case 6
				Return "Mon 11AM"
			Case 7
				Return "Mon 12PM"
			Case 8
				Return "Mon 1PM"
			Case 9
				Return "Mon 2PM"
			Case 10
				Return "Mon 3PM"
			Case 11
				Return "Mon 4PM"
			Case 12
				Return "Mon 5PM"
			Case 13
				Return "Mon 6PM"
			Case 14
				Return "Mon 7PM"
			Case 15
				Return "Tue 6AM"
			Case 16
				Return "Tue 7AM"
			Case 17
				Return "Tue 8AM"
			Case 18
				Return "Tue 9AM"
			Case 19
				Return "Tue 10AM"
			Case 20
				Return "Tue 11AM"
			Case 21
				Return "Tue 12PM"
			Case 22
				Return "Tue 1PM"
			Case 23
				Return "Tue 2PM"
			Case 24
				Return "Tue 3PM"
			Case 25
				Return "Tue 4PM"
			Case 26
				Return "Tue 5PM"
			Case 27
				Return "Tue 6PM"
			Case 28
				Return "Tue 7PM"
			Case 29
				Return "Wed 6AM"
			Case 30
				Return "Wed 7AM"
			Case 31
				Return "Wed 8AM"
			Case 32
				Return "Wed 9AM"
			Case 33
				Return "Wed 10AM"
			Case 34
				Return "Wed 11AM"
			Case 35
				Return "Wed 12PM"
			Case 36
				Return "Wed 1PM"
			Case 37
				Return "Wed 2PM"
			Case 38
				Return "Wed 3PM"
			Case 39
				Return "Wed 4PM"
			Case 40
				Return "Wed 5PM"
			Case 41
				Return "Wed 6PM"
			Case 42
				Return "Wed 7PM"
			Case 43
				Return "Thu 6AM"
			Case 44
				Return "Thu 7AM"
			Case 45
				Return "Thu 8AM"
			Case 46
				Return "Thu 9AM"
			Case 47
				Return "Thu 10AM"
			Case 48
				Return "Thu 11AM"
			Case 49
				Return "Thu 12PM"
			Case 50
				Return "Thu 1PM"
			Case 51
				Return "Thu 2PM"
			Case 52
				Return "Thu 3PM"
			Case 53
				Return "Thu 4PM"
			Case 54
				Return "Thu 5PM"
			Case 55
				Return "Thu 6PM"
			Case 56
				Return "Thu 7PM"
			Case 57
				Return "Fri 6AM"
			Case 58
				Return "Fri 7AM"
			Case 59
				Return "Fri 8AM"
			Case 60
				Return "Fri 9AM"
			Case 61
				Return "Fri 10AM"
			Case 62
				Return "Fri 11AM"
			Case 63
				Return "Fri 12PM"
			Case 64
				Return "Fri 1PM"
			Case 65
				Return "Fri 2PM"
			Case 66
				Return "Fri 3PM"
			Case 67
				Return "Fri 4PM"
			Case 68
				Return "Fri 5PM"
			Case 69
				Return "Fri 6PM"
			Case 70
				Return "Fri 7PM"
			Case 71
				Return "Sat 6AM"
			Case 72
				Return "Sat 7AM"
			Case 73
				Return "Sat 8AM"
			Case 74
				Return "Sat 9AM"
			Case 75
				Return "Sat 10AM"
			Case 76
				Return "Sat 11AM"
			Case 77
				Return "Sat 12PM"
			Case 78
				Return "Sat 1PM"
			Case 79
				Return "Sat 2PM"
			Case 80
				Return "Sat 3PM"
			Case 81
				Return "Sat 4PM"
			Case 82
				Return "Sat 5PM"
			Case 83
				Return "Sat 6PM"
			Case 84
				Return "Sat 7PM"
			Case 85
				Return "Sun 6AM"
			Case 86
				Return "Sun 7AM"
			Case 87
				Return "Sun 8AM"
			Case 88
				Return "Sun 9AM"
			Case 89
				Return "Sun 10AM"
			Case 90
				Return "Sun 11AM"
			Case 91
				Return "Sun 12PM"
			Case 92
				Return "Sun 1PM"
			Case 93
				Return "Sun 2PM"
			Case 94
				Return "Sun 3PM"
			Case 95
				Return "Sun 4PM"
			Case 96
				Return "Sun 5PM"
			Case 97
				Return "Sun 6PM"
			Case 98
				Return "Sun 7PM"
			' Zero, negatives and anything above 98 produce an empty label instead of an error.
			Case Else
				Return ""
		End Select
	End Function

	''' <summary>
	''' One scheduled task placed at a weekly slot, with the dates it posts this year and next.
	''' </summary>
	Public Class AgreementScheduleItem
		''' <summary>
		''' Defaults to the first slot, which DayDisplay shows as "Mon 6AM".
		''' </summary>
		Private m_Period As Integer = 1
		Private m_TaskNumber As Integer = 1
		Private m_Task As String = ""
		''' <summary>
		''' No initializer, so both post dates start at Date.MinValue until set.
		''' </summary>
		Private m_PostDate As Date
		Private m_PostDateNextYear As Date
		Private m_TaskDesc As String = ""

		Public Property Period() As Integer
			Get
				Return m_Period
			End Get
			Set(ByVal value As Integer)
				m_Period = value
			End Set
		End Property

		Public Property TaskNumber() As Integer
			Get
				Return m_TaskNumber
			End Get
			Set(ByVal value As Integer)
				m_TaskNumber = value
			End Set
		End Property

		Public Property Task() As String
			Get
				Return m_Task
			End Get
			Set(ByVal value As String)
				m_Task = value
			End Set
		End Property

		Public Property Description() As String
			Get
				Return m_TaskDesc
			End Get
			Set(ByVal value As String)
				m_TaskDesc = value
			End Set
		End Property

		Public Property PostDate() As Date
			Get
				Return m_PostDate
			End Get
			Set(ByVal value As Date)
				m_PostDate = value
			End Set
		End Property

		Public Property PostDateNextYear() As Date
			Get
				Return m_PostDateNextYear
			End Get
			Set(ByVal value As Date)
				m_PostDateNextYear = value
			End Set
		End Property
	End Class
End Class
