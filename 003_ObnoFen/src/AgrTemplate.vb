' Holds one agreement template in memory: header settings, recurrence items, a numbered period
' schedule, estimate lines, invoice lines, and groups of sub-tasks with their parts and tools.
' Callers fill it in one of two ways: through the Add methods and properties, or all at once by
' assigning XML text to Template. Reading Template writes the same data back as XML, and
' TemplateLayout renders it as a fixed-width text report. The four private arrays share one
' storage rule: the last element is always an empty slot waiting for the next add, so UBound is
' the item count, and the Count functions and the Line readers rely on that. SetProperties picks
' the decimal places used for prices and rates and supplies m_Prop, which TemplateLayout reads
' directly, so it should run before either output is produced.
Imports SolveTia.XMLFunc
Public Class AgrTemplate
    ''' <summary>
    ''' One group per master task. Each of the three arrays ends with an empty slot, so UBound of
    ''' each is its number of rows. Every row repeats the master task name, and lookups find a group
    ''' by comparing against Tasks(0).MasterTask.
    ''' </summary>
    Private Structure TaskStruct
        Dim Tasks() As SubTaskStruct
        Dim Parts() As PartStruct
        Dim Tools() As ToolStruct

    End Structure
    ''' <summary>
    ''' One sub-task row. TaskTime is held as text: AddTaskAgr turns the numeric value into a
    ''' string, and TaskAgr turns it back with CInt(Val()). TemplateLayout prints a Level 1 row as
    ''' the master task heading and indents rows of other levels by four spaces per level.
    ''' </summary>
    Private Structure SubTaskStruct
        Dim MasterTask As String
        Dim Task As String
        Dim Level As Short
        Dim Skill As String
        Dim TaskTime As String
        Dim LongDesc As String
    End Structure
    ''' <summary>
    ''' One part row of a task group. Template writes quan with default number-to-text conversion
    ''' rather than a fixed format, and the Template setter reads it back with Val.
    ''' </summary>
    Private Structure PartStruct
        Dim MasterTask As String
        Dim Part As String
        Dim quan As Double
    End Structure
    Private Structure ToolStruct
        Dim MasterTask As String
        Dim Tool As String
    End Structure
    ''' <summary>
    ''' One estimate line. Template writes Quantity, Cost and BillAmt with two decimals, so finer
    ''' values are rounded when saved, e.g. 3.456 becomes 3.46.
    ''' </summary>
    Private Structure EstStruct
        Dim Product As String
        Dim Desc As String
        Dim Quantity As Double
        Dim Cost As Double
        Dim BillAmt As Double
    End Structure
    ''' <summary>
    ''' One invoice line. Price is the only amount written with szFormat (two or five decimals); the
    ''' others always use two. TemplateLayout shows Print as Yes only when it holds the text "-1".
    ''' </summary>
    Private Structure InvStruct
        Dim Month As String
        Dim Product As String
        Dim Desc As String
        Dim Quantity As Double
        Dim Price As Double
        Dim Amount As Double
        Dim Print As String
        Dim JBClass As String
        Dim Task As String
    End Structure
    ''' <summary>
    ''' One schedule period with up to twenty task names. Task is used from index 1 to 20 and slot 0
    ''' is never read. Task stays Nothing until Initialize runs, so the empty trailing slot of
    ''' Schedule has no Task array.
    ''' </summary>
    Private Structure SchedStruct
        Dim Period As Short
        Dim Date_Renamed As String
        Dim Task() As String
        ''' <summary>
        ''' ReDim makes 21 slots (0 to 20) and discards any earlier contents, so it must run before
        ''' the task names are copied in, not after.
        ''' </summary>
        Public Sub Initialize()
            ReDim Task(20)
        End Sub
    End Structure
    ''' <summary>
    ''' Tasks, Estimate, Invoice and Schedule follow the same rule: the element at UBound is an
    ''' empty slot, so real entries occupy 0 to UBound - 1 and every loop over them stops one short
    ''' of UBound. Clear sets each back to a single empty slot, which means a count of zero.
    ''' </summary>
    Private Tasks() As TaskStruct
    Private Estimate() As EstStruct
    Private Invoice() As InvStruct
    Private Schedule() As SchedStruct
    ''' <summary>
    ''' Recurrence items are kept in this collection object rather than in an array. New creates it,
    ''' ScheduleRecur can replace it, and the Template setter appends to it.
    ''' </summary>
    Private SchedRecur As AgreementRecurItems
    ''' <summary>
    ''' These header fields are written to and read from the Header element of Template. The string
    ''' fields start as empty text, and most of their property setters turn Nothing into empty text.
    ''' </summary>
    Private szAgreementType As String = ""
    Private szNotes As String = ""
    Private szDept As String = ""
    Private szSchedType As String = ""
    Private szDayToPost As String = ""
    Private szContrPeriod As String = ""
    Private szUsageLabel As String = ""
    Private dUsageLimit As Double
    Private szUsagePer As String = ""
    Private dUsageRate As Double
    Private szUsage2Label As String = ""
    Private dUsage2Limit As Double
    Private dUsage2Rate As Double
    ''' <summary>
    ''' iMarkup is a Double although the Markup property is Short. Template writes it with the
    ''' "######0" pattern, so the XML always holds a whole number, e.g. 12.6 is written as 13.
    ''' </summary>
    Private iMarkup As Double
    ''' <summary>
    ''' Set only by SetProperties. It is used for UsageRate, Usage2Rate and invoice Price in
    ''' Template, and for both rates in TemplateLayout.
    ''' </summary>
    Private szFormat As String = ""
    Private m_Prop As DorteRio
    ''' <summary>
    ''' Stores the property object and chooses the number pattern for prices and rates from one of
    ''' its flags. With the flag False, 12.3456 is formatted as 12.35; otherwise it is formatted as
    ''' 12.34560. In these patterns a leading '#' is an optional digit and '0' a required one, so
    ''' 0.5 still shows as 0.50.
    ''' </summary>
    Public Sub SetProperties(ByRef PropObj As DorteRio)
        m_Prop = PropObj
        If m_Prop.Value(DorteRioBase.eProperties.propInvExtPriceDecBool) = False Then
            szFormat = "######0.00"
        Else
            szFormat = "######0.00000"
        End If
    End Sub
    ''' <summary>
    ''' Creates the empty recurrence collection first, then calls Clear so that every array holds
    ''' its empty slot before any Add method writes into it.
    ''' </summary>
    Public Sub New()
        SchedRecur = New AgreementRecurItems
        Clear()
    End Sub
    ''' <summary>
    ''' Each array is reset to one empty slot, which gives a count of zero. Only AgreementType and
    ''' Notes are reset among the header values; the other header fields, szFormat, m_Prop and
    ''' SchedRecur keep whatever they held.
    ''' </summary>
    Public Sub Clear()
        ReDim Tasks(0), Estimate(0), Invoice(0), Schedule(0)
        Me.AgreementType = ""
        Me.Notes = ""
    End Sub
    ''' <summary>
    ''' Writes into the empty trailing slot and then grows the array by one. szTasks must have an
    ''' upper bound of at least 20; its slot 0 is ignored. The ByRef arguments are only read, never
    ''' changed.
    ''' </summary>
    Public Sub AddSchedule(ByRef szPeriod As Short, ByRef szDate As String, ByRef szTasks() As String)
        Dim siCnt As Short
        Dim iItem As Short
        iItem = UBound(Schedule)
        With Schedule(iItem)
            ' Required because the trailing slot was made by ReDim Preserve and so has no Task
            ' array yet; without this call the copy loop below would fail.
            .Initialize()
            .Period = szPeriod
            .Date_Renamed = szDate
            For siCnt = 1 To 20
                .Task(siCnt) = szTasks(siCnt)
            Next
        End With
        ' Growing the array after filling the slot keeps the count rule. For example, an empty
        ' Schedule (UBound 0) gets slot 0 filled and becomes 0 to 1, so ScheduleCount returns 1.
        ReDim Preserve Schedule(iItem + 1)
    End Sub
    ''' <summary>
    ''' Copies one AgrTask into a new group at the trailing slot of Tasks. The group's sub-task
    ''' rows, tools and parts are each built with the same fill-then-grow pattern. Nothing strings
    ''' in the sub-task fields become empty text, but tool and part values are copied as they come.
    ''' </summary>
    Public Sub AddTask(ByRef objTask As AgrTask)
        Dim iTask As Short
        Dim iTaskCnt As Short
        Dim item As Short

        iTask = UBound(Tasks)
        ' Gives the new group three sub-arrays that each start as a single empty slot. The outer
        ' Tasks array is not grown until the very end of this method.
        ReDim Tasks(iTask).Parts(0), Tasks(iTask).Tasks(0), Tasks(iTask).Tools(0)
        iTaskCnt = 0
        ' iTaskCnt advances in step with item, so each AgrTask entry lands in the next trailing
        ' slot. Every row also gets the same master task name, which later group lookups compare
        ' against.
        For item = 0 To objTask.TaskCount - 1
            If objTask.MasterTask IsNot Nothing Then
                Tasks(iTask).Tasks(iTaskCnt).MasterTask = objTask.MasterTask
            Else
                Tasks(iTask).Tasks(iTaskCnt).MasterTask = ""
            End If
            If objTask.Task(item) IsNot Nothing Then
                Tasks(iTask).Tasks(iTaskCnt).Task = objTask.Task(item)
            Else
                Tasks(iTask).Tasks(iTaskCnt).Task = ""
            End If

            Tasks(iTask).Tasks(iTaskCnt).Level = objTask.Level(item)
            If objTask.Skill(item) IsNot Nothing Then
                Tasks(iTask).Tasks(iTaskCnt).Skill = objTask.Skill(item)
            Else
                Tasks(iTask).Tasks(iTaskCnt).Skill = ""
            End If
            If objTask.TaskTime(item) IsNot Nothing Then
                Tasks(iTask).Tasks(iTaskCnt).TaskTime = objTask.TaskTime(item)
            Else
                Tasks(iTask).Tasks(iTaskCnt).TaskTime = ""
            End If
            If objTask.LongDesc(item) IsNot Nothing Then
                Tasks(iTask).Tasks(iTaskCnt).LongDesc = objTask.LongDesc(item)
            Else
                Tasks(iTask).Tasks(iTaskCnt).LongDesc = ""
            End If
            iTaskCnt = iTaskCnt + 1
            ReDim Preserve Tasks(iTask).Tasks(iTaskCnt)
        Next item
        ' The counter restarts for tools, and again for parts below, because each sub-array keeps
        ' its own count.
        iTaskCnt = 0
        For item = 0 To objTask.ToolCount - 1
            Tasks(iTask).Tools(iTaskCnt).MasterTask = objTask.MasterTask
            Tasks(iTask).Tools(iTaskCnt).Tool = objTask.Tool(item)
            iTaskCnt = iTaskCnt + 1
            ReDim Preserve Tasks(iTask).Tools(iTaskCnt)
        Next item
        iTaskCnt = 0
        For item = 0 To objTask.PartCount - 1
            Tasks(iTask).Parts(iTaskCnt).MasterTask = objTask.MasterTask
            Tasks(iTask).Parts(iTaskCnt).Part = objTask.Part(item)
            Tasks(iTask).Parts(iTaskCnt).quan = objTask.Quantity(item)
            iTaskCnt = iTaskCnt + 1
            ReDim Preserve Tasks(iTask).Parts(iTaskCnt)
        Next item

        ' The group is committed only once all three sub-arrays are built, by growing Tasks so
        ' that the filled slot becomes a real entry.
        ReDim Preserve Tasks(iTask + 1)
    End Sub
    ''' <summary>
    ''' Works the same way as AddTask, but reads from the item collections of an AgreementTasks.
    ''' TaskTime is stored as text, e.g. 45 becomes "45", and TaskAgr converts it back to a number.
    ''' </summary>
    Public Sub AddTaskAgr(ByRef objTask As AgreementTasks)
        Dim ti As AgreementTasksBase.TaskItem
        Dim iTask As Short
        Dim iTaskCnt As Short
        Dim item As Short

        iTask = UBound(Tasks)
        ReDim Tasks(iTask).Parts(0), Tasks(iTask).Tasks(0), Tasks(iTask).Tools(0)
        iTaskCnt = 0
        For item = 0 To objTask.Tasks.Count - 1
            ti = objTask.Tasks.Item(item)
            Tasks(iTask).Tasks(iTaskCnt).MasterTask = objTask.MasterTask
            Tasks(iTask).Tasks(iTaskCnt).Task = ti.Task
            Tasks(iTask).Tasks(iTaskCnt).Level = ti.Level
            Tasks(iTask).Tasks(iTaskCnt).Skill = ti.Skill
            Tasks(iTask).Tasks(iTaskCnt).TaskTime = ti.TaskTime.ToString
            Tasks(iTask).Tasks(iTaskCnt).LongDesc = ti.LongDesc
            iTaskCnt = iTaskCnt + 1
            ReDim Preserve Tasks(iTask).Tasks(iTaskCnt)
        Next item
        iTaskCnt = 0
        Dim ci As AgreementTasksBase.ToolItem
        For item = 0 To objTask.Tools.Count - 1
            ci = objTask.Tools.Item(item)
            Tasks(iTask).Tools(iTaskCnt).MasterTask = objTask.MasterTask
            Tasks(iTask).Tools(iTaskCnt).Tool = ci.Tool
            iTaskCnt = iTaskCnt + 1
            ReDim Preserve Tasks(iTask).Tools(iTaskCnt)
        Next item
        iTaskCnt = 0
        For item = 0 To objTask.Parts.Count - 1
            Dim pi As AgreementTasksBase.PartItem = objTask.Parts.Item(item)
            Tasks(iTask).Parts(iTaskCnt).MasterTask = objTask.MasterTask
            Tasks(iTask).Parts(iTaskCnt).Part = pi.Part
            Tasks(iTask).Parts(iTaskCnt).quan = pi.Quan
            iTaskCnt = iTaskCnt + 1
            ReDim Preserve Tasks(iTask).Parts(iTaskCnt)
        Next item

        ReDim Preserve Tasks(iTask + 1)
    End Sub
    ''' <summary>
    ''' Nothing values for Product and Desc become empty text, so TemplateLayout can call PadRight
    ''' on them later. The numbers are stored exactly as passed.
    ''' </summary>
    Public Sub AddEstimateLine(ByRef Product As String, ByRef Desc As String, ByRef Quantity As Double, ByRef Cost As Double, ByRef BillAmt As Double)

        Dim szProduct As String = ""
        Dim szDesc As String = ""
        Dim iItem As Short

        If Product IsNot Nothing Then szProduct = Product
        If Desc IsNot Nothing Then szDesc = Desc

        iItem = UBound(Estimate)
        With Estimate(iItem)
            .Product = szProduct
            .Desc = szDesc
            .Quantity = Quantity
            .Cost = Cost
            .BillAmt = BillAmt
        End With
        ReDim Preserve Estimate(iItem + 1)
    End Sub
    ''' <summary>
    ''' Month, Product, Desc and JBClass are stored as empty text when they are Nothing. ToPrint and
    ''' Task are stored exactly as passed.
    ''' </summary>
    Public Sub AddInvoiceLine(ByRef Month_Renamed As String, ByRef Product As String, _
        ByRef Desc As String, ByRef Quantity As Double, ByRef Price As Double, _
        ByRef Amount As Double, ByRef ToPrint As String, ByRef JBClass As String, _
        ByRef Task As String)

        Dim szMonth As String = ""
        Dim szProduct As String = ""
        Dim szDesc As String = ""
        Dim szClass As String = ""
        Dim iItem As Short

        If Month_Renamed IsNot Nothing Then szMonth = Month_Renamed
        If Product IsNot Nothing Then szProduct = Product
        If Desc IsNot Nothing Then szDesc = Desc
        If JBClass IsNot Nothing Then szClass = JBClass

        iItem = UBound(Invoice)
        With Invoice(iItem)
            .Month = szMonth
            .Product = szProduct
            .Desc = szDesc
            .Quantity = Quantity
            .Price = Price
            .Amount = Amount
            .Print = ToPrint
            .JBClass = szClass
            .Task = Task
        End With
        ReDim Preserve Invoice(iItem + 1)
    End Sub
    'Template - Get / Set
    Public Property Notes() As String
        Get
            Return szNotes
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                szNotes = ""
            Else
                szNotes = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter turns Nothing into empty text, so XML output and Len checks always receive a
    ''' string.
    ''' </summary>
    Public Property AgreementType() As String
        Get
            Return szAgreementType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                szAgreementType = ""
            Else
                szAgreementType = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Get serializes the whole template to XML text. The order is Header, then SchedRecur blocks,
    ''' Schedule, Estimate and Invoice, then the Task, Part and Tool records of each group in turn.
    ''' Set clears the template and rebuilds it from such text. It reads each element name
    ''' separately, but parts and tools can only attach to groups that Task records have already
    ''' created.
    ''' </summary>
    Public Property Template() As String
        Get
            Dim szTemplate As String
            Dim iCnt As Short
            Dim iTaskCnt As Short
            Dim iToolCnt As Short
            Dim iItems As Short
            Dim iPartCnt As Short
            Dim iItem As Short

            ' Every line ends with a CR LF pair built from Chr(13) and Chr(10). The text is built
            ' up by repeated concatenation.
            szTemplate = "<Template>" & Chr(13) & Chr(10)
            szTemplate = szTemplate & "<Header>" & Chr(13) & Chr(10)

            ' If a header value fails to format, a message box is shown and serialization
            ' continues. The closing Header tag is still written, so the later sections follow it
            ' as usual.
            Try
                szTemplate = szTemplate & "    <AgreementType>" & XMLCode(szAgreementType) & "</AgreementType>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <Notes>" & XMLCode(szNotes) & "</Notes>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <Dept>" & XMLCode(szDept) & "</Dept>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <SchedType>" & XMLCode(szSchedType) & "</SchedType>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <DayToPost>" & XMLCode(szDayToPost) & "</DayToPost>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <ContrPeriod>" & XMLCode(szContrPeriod) & "</ContrPeriod>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <UsageLabel>" & XMLCode(szUsageLabel) & "</UsageLabel>" & Chr(13) & Chr(10)
                ' Limits always use two decimals, e.g. 1500 becomes 1500.00. Rates use szFormat
                ' instead.
                szTemplate = szTemplate & "    <UsageLimit>" & Format(dUsageLimit, "######0.00") & "</UsageLimit>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <UsagePer>" & XMLCode(szUsagePer) & "</UsagePer>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <UsageRate>" & Format(dUsageRate, szFormat) & "</UsageRate>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <Usage2Label>" & XMLCode(szUsage2Label) & "</Usage2Label>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <Usage2Limit>" & Format(dUsage2Limit, "######0.00") & "</Usage2Limit>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <Usage2Rate>" & Format(dUsage2Rate, szFormat) & "</Usage2Rate>" & Chr(13) & Chr(10)
                szTemplate = szTemplate & "    <Markup>" & Format(iMarkup, "######0") & "</Markup>" & Chr(13) & Chr(10)
            Catch ex As Exception
                ShowMessageBox("Error memorizing header of template: " & ex.Message, MsgBoxStyle.Critical, "Error")
            End Try

            szTemplate = szTemplate & "</Header>" & Chr(13) & Chr(10)


            ' Writes one SchedRecur block per recurrence item. The child elements of a block
            ' follow one another on the same line without CR LF. Only Task and TaskDescription are
            ' passed through XMLCode; every other value is written as raw text.
            For Each recurItem As AgreementRecurBase In SchedRecur.Items
                szTemplate = szTemplate & "<SchedRecur>" & Chr(13) & Chr(10)
                ' These values are written with CStr and read back with Integer.Parse, so the text
                ' written here must be a plain integer for the setter to load it again.
                szTemplate = szTemplate & "    <AnnualRecurType>" & CStr(recurItem.AnnualRecurType) & "</AnnualRecurType>"
                szTemplate = szTemplate & "    <DailyInterval>" & CStr(recurItem.DailyInterval) & "</DailyInterval>"
                szTemplate = szTemplate & "    <DailyRecurType>" & CStr(recurItem.DailyRecurType) & "</DailyRecurType>"
                szTemplate = szTemplate & "    <DayOfMonth>" & CStr(recurItem.DayOfMonth) & "</DayOfMonth>"
                szTemplate = szTemplate & "    <DayOfWeekAnnual>" & recurItem.DayOfWeekAnnual & "</DayOfWeekAnnual>"
                szTemplate = szTemplate & "    <DayOfWeekMonthly>" & recurItem.DayOfWeekMonthly & "</DayOfWeekMonthly>"
                ' CStr turns a Boolean into True or False, which Boolean.Parse in the setter
                ' accepts, so the seven day flags survive a save and reload.
                szTemplate = szTemplate & "    <Sun>" & CStr(recurItem.DaysAllowed(DayOfWeek.Sunday)) & "</Sun>"
                szTemplate = szTemplate & "    <Mon>" & CStr(recurItem.DaysAllowed(DayOfWeek.Monday)) & "</Mon>"
                szTemplate = szTemplate & "    <Tue>" & CStr(recurItem.DaysAllowed(DayOfWeek.Tuesday)) & "</Tue>"
                szTemplate = szTemplate & "    <Wed>" & CStr(recurItem.DaysAllowed(DayOfWeek.Wednesday)) & "</Wed>"
                szTemplate = szTemplate & "    <Thu>" & CStr(recurItem.DaysAllowed(DayOfWeek.Thursday)) & "</Thu>"
                szTemplate = szTemplate & "    <Fri>" & CStr(recurItem.DaysAllowed(DayOfWeek.Friday)) & "</Fri>"
                szTemplate = szTemplate & "    <Sat>" & CStr(recurItem.DaysAllowed(DayOfWeek.Saturday)) & "</Sat>"
                szTemplate = szTemplate & "    <MonthlyDate>" & CStr(recurItem.MonthlyDate) & "</MonthlyDate>"
                szTemplate = szTemplate & "    <MonthlyInterval>" & CStr(recurItem.MonthlyInterval) & "</MonthlyInterval>"
                szTemplate = szTemplate & "    <MonthlyIntervalRelative>" & CStr(recurItem.MonthlyIntervalRelative) & "</MonthlyIntervalRelative>"
                szTemplate = szTemplate & "    <MonthlyRecurType>" & CStr(recurItem.MonthlyRecurType) & "</MonthlyRecurType>"
                szTemplate = szTemplate & "    <MonthOfYear>" & recurItem.MonthOfYear & "</MonthOfYear>"
                szTemplate = szTemplate & "    <MonthOfYearAnnual>" & recurItem.MonthOfYearAnnual & "</MonthOfYearAnnual>"
                ' The twelve month flags are written the same way as the day flags. The setter
                ' reads them inside a Try block that swallows errors.
                szTemplate = szTemplate & "    <Jan>" & CStr(recurItem.MonthsAllowed(Month.January)) & "</Jan>"
                szTemplate = szTemplate & "    <Feb>" & CStr(recurItem.MonthsAllowed(Month.February)) & "</Feb>"
                szTemplate = szTemplate & "    <Mar>" & CStr(recurItem.MonthsAllowed(Month.March)) & "</Mar>"
                szTemplate = szTemplate & "    <Apr>" & CStr(recurItem.MonthsAllowed(Month.April)) & "</Apr>"
                szTemplate = szTemplate & "    <May>" & CStr(recurItem.MonthsAllowed(Month.May)) & "</May>"
                szTemplate = szTemplate & "    <Jun>" & CStr(recurItem.MonthsAllowed(Month.June)) & "</Jun>"
                szTemplate = szTemplate & "    <Jul>" & CStr(recurItem.MonthsAllowed(Month.July)) & "</Jul>"
                szTemplate = szTemplate & "    <Aug>" & CStr(recurItem.MonthsAllowed(Month.August)) & "</Aug>"
                szTemplate = szTemplate & "    <Sep>" & CStr(recurItem.MonthsAllowed(Month.September)) & "</Sep>"
                szTemplate = szTemplate & "    <Oct>" & CStr(recurItem.MonthsAllowed(Month.October)) & "</Oct>"
                szTemplate = szTemplate & "    <Nov>" & CStr(recurItem.MonthsAllowed(Month.November)) & "</Nov>"
                szTemplate = szTemplate & "    <Dec>" & CStr(recurItem.MonthsAllowed(Month.December)) & "</Dec>"
                szTemplate = szTemplate & "    <OccuranceOfDayInMonthAnnual>" & recurItem.OccuranceOfDayInMonthAnnual & "</OccuranceOfDayInMonthAnnual>"
                szTemplate = szTemplate & "    <OccurrenceOfDayInMonth>" & recurItem.OccurrenceOfDayInMonth & "</OccurrenceOfDayInMonth>"
                szTemplate = szTemplate & "    <RecurRange>" & CStr(recurItem.RecurRange) & "</RecurRange>"
                szTemplate = szTemplate & "    <RecurType>" & CStr(recurItem.RecurType) & "</RecurType>"
                szTemplate = szTemplate & "    <ScheduleTime>" & recurItem.ScheduleTime & "</ScheduleTime>"
                szTemplate = szTemplate & "    <Task>" & XMLCode(recurItem.Task) & "</Task>"
                szTemplate = szTemplate & "    <TaskDescription>" & XMLCode(recurItem.TaskDescription) & "</TaskDescription>"
                szTemplate = szTemplate & "    <WeeklyInterval>" & CStr(recurItem.WeeklyInterval) & "</WeeklyInterval>"
                szTemplate = szTemplate & "</SchedRecur>" & Chr(13) & Chr(10)
            Next

            ' Writes one Schedule record per real entry. PeriodDate is written only when the date
            ' is not blank after trimming trailing spaces. Task tags are numbered and written only
            ' for non-empty names, e.g. names only in slots 2 and 5 give just Task2 and Task5.
            For iItems = 0 To UBound(Schedule) - 1
                szTemplate = szTemplate & "<Schedule>" & Chr(13) & Chr(10)
                Try
                    szTemplate = szTemplate & "    <Period>" & Schedule(iItems).Period & "</Period>" & Chr(13) & Chr(10)
                    If Len(RTrim(Schedule(iItems).Date_Renamed)) > 0 Then szTemplate = szTemplate & "    <PeriodDate>" & RTrim(Schedule(iItems).Date_Renamed) & "</PeriodDate>" & Chr(13) & Chr(10)
                    For iCnt = 1 To 20
                        If Len(Schedule(iItems).Task(iCnt)) > 0 Then
                            szTemplate = szTemplate & "    <Task" & iCnt & ">" & XMLCode(Schedule(iItems).Task(iCnt)) & "</Task" & iCnt & ">" & Chr(13) & Chr(10)
                        End If
                    Next
                Catch ex As Exception
                    ShowMessageBox("Error memorizing schedule of template: " & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
                szTemplate = szTemplate & "</Schedule>" & Chr(13) & Chr(10)
            Next
            ' All three estimate amounts are written with two decimals. If a line fails, a message
            ' box is shown and its closing tag is still written.
            For iItems = 0 To UBound(Estimate) - 1
                szTemplate = szTemplate & "<Estimate>" & Chr(13) & Chr(10)
                Try
                    szTemplate = szTemplate & "    <Product>" & XMLCode(Estimate(iItems).Product) & "</Product>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Desc>" & XMLCode(Estimate(iItems).Desc) & "</Desc>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Quantity>" & Format(Estimate(iItems).Quantity, "######0.00") & "</Quantity>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Cost>" & Format(Estimate(iItems).Cost, "######0.00") & "</Cost>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <BillAmt>" & Format(Estimate(iItems).BillAmt, "######0.00") & "</BillAmt>" & Chr(13) & Chr(10)
                Catch ex As Exception
                    ShowMessageBox("Error memorizing estimate of template: " & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
                szTemplate = szTemplate & "</Estimate>" & Chr(13) & Chr(10)
            Next
            ' Price follows szFormat while Quantity and Amount use two decimals. Print is written
            ' as raw text without XMLCode.
            For iItems = 0 To UBound(Invoice) - 1
                szTemplate = szTemplate & "<Invoice>" & Chr(13) & Chr(10)
                Try
                    szTemplate = szTemplate & "    <Month>" & XMLCode(Invoice(iItems).Month) & "</Month>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Product>" & XMLCode(Invoice(iItems).Product) & "</Product>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Desc>" & XMLCode(Invoice(iItems).Desc) & "</Desc>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Quantity>" & Format(Invoice(iItems).Quantity, "######0.00") & "</Quantity>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Price>" & Format(Invoice(iItems).Price, szFormat) & "</Price>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Amount>" & Format(Invoice(iItems).Amount, "######0.00") & "</Amount>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Print>" & Invoice(iItems).Print & "</Print>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <JBClass>" & XMLCode(Invoice(iItems).JBClass) & "</JBClass>" & Chr(13) & Chr(10)
                    szTemplate = szTemplate & "    <Task>" & XMLCode(Invoice(iItems).Task) & "</Task>" & Chr(13) & Chr(10)
                Catch ex As Exception
                    ShowMessageBox("Error memorizing invoice of template: " & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
                szTemplate = szTemplate & "</Invoice>" & Chr(13) & Chr(10)
            Next
            ' The records of a group are not nested under a group element. Each group writes its
            ' sub-tasks, then its parts, then its tools, and every record carries its Master name,
            ' which is all the setter has to regroup them.
            For iItem = 0 To UBound(Tasks) - 1
                For iTaskCnt = 0 To UBound(Tasks(iItem).Tasks) - 1
                    With Tasks(iItem).Tasks(iTaskCnt)
                        szTemplate = szTemplate & "<Task>" & Chr(13) & Chr(10)
                        Try
                            szTemplate = szTemplate & "    <Master>" & XMLCode(.MasterTask) & "</Master>" & Chr(13) & Chr(10)
                            szTemplate = szTemplate & "    <SubTask>" & XMLCode(.Task) & "</SubTask>" & Chr(13) & Chr(10)
                            ' Level and Quan use default number-to-text conversion, and the setter
                            ' reads them back with Val.
                            szTemplate = szTemplate & "    <Level>" & .Level & "</Level>" & Chr(13) & Chr(10)
                            szTemplate = szTemplate & "    <Skill>" & XMLCode(.Skill) & "</Skill>" & Chr(13) & Chr(10)
                            szTemplate = szTemplate & "    <TaskTime>" & XMLCode(.TaskTime) & "</TaskTime>" & Chr(13) & Chr(10)
                            szTemplate = szTemplate & "    <LongDesc>" & XMLCode(.LongDesc) & "</LongDesc>" & Chr(13) & Chr(10)
                        Catch ex As Exception
                            ShowMessageBox("Error memorizing task in template: " & ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try
                        szTemplate = szTemplate & "</Task>" & Chr(13) & Chr(10)
                    End With
                Next iTaskCnt
                For iPartCnt = 0 To UBound(Tasks(iItem).Parts) - 1
                    With Tasks(iItem).Parts(iPartCnt)
                        szTemplate = szTemplate & "<Part>" & Chr(13) & Chr(10)
                        Try
                            szTemplate = szTemplate & "    <Master>" & XMLCode(.MasterTask) & "</Master>" & Chr(13) & Chr(10)
                            szTemplate = szTemplate & "    <PartNo>" & XMLCode(.Part) & "</PartNo>" & Chr(13) & Chr(10)
                            szTemplate = szTemplate & "    <Quan>" & .quan & "</Quan>" & Chr(13) & Chr(10)
                        Catch ex As Exception
                            ShowMessageBox("Error memorizing part in template: " & ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try
                        szTemplate = szTemplate & "</Part>" & Chr(13) & Chr(10)
                    End With
                Next iPartCnt
                For iToolCnt = 0 To UBound(Tasks(iItem).Tools) - 1
                    With Tasks(iItem).Tools(iToolCnt)
                        szTemplate = szTemplate & "<Tool>" & Chr(13) & Chr(10)
                        Try
                            szTemplate = szTemplate & "    <Master>" & XMLCode(.MasterTask) & "</Master>" & Chr(13) & Chr(10)
                            szTemplate = szTemplate & "    <ToolNo>" & XMLCode(.Tool) & "</ToolNo>" & Chr(13) & Chr(10)
                        Catch ex As Exception
                            ShowMessageBox("Error memorizing tool in template: " & ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try
                        szTemplate = szTemplate & "</Tool>" & Chr(13) & Chr(10)
                    End With
                Next iToolCnt
            Next iItem
            szTemplate = szTemplate & "</Template>" & Chr(13) & Chr(10)
            Return szTemplate
        End Get
        Set(ByVal Value As String)
            ' The parser takes the whole text through Doc. TagName then selects which element name
            ' Records and Element refer to, and this code addresses those records by index from 1
            ' to Records.
            Dim obj As IXMLTools = New XMLTools
            Dim iItem As Integer
            Dim iItems As Short
            Dim szPeriodDate As String
            Dim szTasks(20) As String
            Dim iTaskItem As Short
            Dim iTaskItems As Integer

            ' Clearing first means the records below are appended to empty arrays. If the text has
            ' no Header, the header fields other than AgreementType and Notes keep their earlier
            ' values.
            Clear()
            With obj
                .Doc = Value

                .TagName = "Header"
                ' Only the first Header record is read.
                If .Records <> 0 Then
                    szAgreementType = .Element(1, "AgreementType")
                    szNotes = .Element(1, "Notes")
                    szDept = .Element(1, "Dept")
                    szSchedType = .Element(1, "SchedType")
                    szDayToPost = .Element(1, "DayToPost")
                    szContrPeriod = .Element(1, "ContrPeriod")
                    szUsageLabel = .Element(1, "UsageLabel")
                    ' Val turns text that is not a number into 0 and stops at the first character
                    ' it cannot use, e.g. "12.5abc" gives 12.5, so a bad numeric header value
                    ' never raises an error.
                    dUsageLimit = Val(.Element(1, "UsageLimit"))
                    szUsagePer = .Element(1, "UsagePer")
                    dUsageRate = Val(.Element(1, "UsageRate"))
                    szUsage2Label = .Element(1, "Usage2Label")
                    dUsage2Limit = Val(.Element(1, "Usage2Limit"))
                    dUsage2Rate = Val(.Element(1, "Usage2Rate"))
                    iMarkup = Val(.Element(1, "Markup"))
                End If


                ' Integer.Parse and Boolean.Parse raise an error on text they cannot parse, and
                ' apart from the month flags nothing here catches it. Such an error ends the
                ' setter with the template only partly loaded.
                .TagName = "SchedRecur"
                Dim i As Integer = .Records
                For iItem = 1 To i
                    Dim newRecurItem As New AgreementRecur

                    newRecurItem.AnnualRecurType = Integer.Parse(.Element(iItem, "AnnualRecurType"))
                    newRecurItem.DailyInterval = Integer.Parse(.Element(iItem, "DailyInterval"))
                    newRecurItem.DailyRecurType = Integer.Parse(.Element(iItem, "DailyRecurType"))
                    newRecurItem.DayOfMonth = Integer.Parse(.Element(iItem, "DayOfMonth"))
                    newRecurItem.DayOfWeekAnnual = .Element(iItem, "DayOfWeekAnnual")
                    newRecurItem.DayOfWeekMonthly = .Element(iItem, "DayOfWeekMonthly")
                    newRecurItem.DaysAllowed(DayOfWeek.Sunday) = Boolean.Parse(.Element(iItem, "Sun"))
                    newRecurItem.DaysAllowed(DayOfWeek.Monday) = Boolean.Parse(.Element(iItem, "Mon"))
                    newRecurItem.DaysAllowed(DayOfWeek.Tuesday) = Boolean.Parse(.Element(iItem, "Tue"))
                    newRecurItem.DaysAllowed(DayOfWeek.Wednesday) = Boolean.Parse(.Element(iItem, "Wed"))
                    newRecurItem.DaysAllowed(DayOfWeek.Thursday) = Boolean.Parse(.Element(iItem, "Thu"))
                    newRecurItem.DaysAllowed(DayOfWeek.Friday) = Boolean.Parse(.Element(iItem, "Fri"))
                    newRecurItem.DaysAllowed(DayOfWeek.Saturday) = Boolean.Parse(.Element(iItem, "Sat"))
                    newRecurItem.MonthlyDate = Integer.Parse(.Element(iItem, "MonthlyDate"))
                    newRecurItem.MonthlyInterval = Integer.Parse(.Element(iItem, "MonthlyInterval"))
                    newRecurItem.MonthlyIntervalRelative = Integer.Parse(.Element(iItem, "MonthlyIntervalRelative"))
                    newRecurItem.MonthlyRecurType = Integer.Parse(.Element(iItem, "MonthlyRecurType"))
                    newRecurItem.MonthOfYear = .Element(iItem, "MonthOfYear")
                    newRecurItem.MonthOfYearAnnual = .Element(iItem, "MonthOfYearAnnual")

                    ' The month flags are parsed inside an empty Catch. The first flag that fails
                    ' stops the rest: flags set before it keep their parsed values, and the later
                    ' ones keep whatever a new AgreementRecur holds.
                    Try
                        newRecurItem.MonthsAllowed(Month.January) = Boolean.Parse(.Element(iItem, "Jan"))
                        newRecurItem.MonthsAllowed(Month.February) = Boolean.Parse(.Element(iItem, "Feb"))
                        newRecurItem.MonthsAllowed(Month.March) = Boolean.Parse(.Element(iItem, "Mar"))
                        newRecurItem.MonthsAllowed(Month.April) = Boolean.Parse(.Element(iItem, "Apr"))
                        newRecurItem.MonthsAllowed(Month.May) = Boolean.Parse(.Element(iItem, "May"))
                        newRecurItem.MonthsAllowed(Month.June) = Boolean.Parse(.Element(iItem, "Jun"))
                        newRecurItem.MonthsAllowed(Month.July) = Boolean.Parse(.Element(iItem, "Jul"))
                        newRecurItem.MonthsAllowed(Month.August) = Boolean.Parse(.Element(iItem, "Aug"))
                        newRecurItem.MonthsAllowed(Month.September) = Boolean.Parse(.Element(iItem, "Sep"))
                        newRecurItem.MonthsAllowed(Month.October) = Boolean.Parse(.Element(iItem, "Oct"))
                        newRecurItem.MonthsAllowed(Month.November) = Boolean.Parse(.Element(iItem, "Nov"))
                        newRecurItem.MonthsAllowed(Month.December) = Boolean.Parse(.Element(iItem, "Dec"))
                    Catch ex As Exception
                    End Try

                    newRecurItem.OccuranceOfDayInMonthAnnual = .Element(iItem, "OccuranceOfDayInMonthAnnual")
                    newRecurItem.OccurrenceOfDayInMonth = .Element(iItem, "OccurrenceOfDayInMonth")
                    newRecurItem.RecurRange = Integer.Parse(.Element(iItem, "RecurRange"))
                    newRecurItem.RecurType = Integer.Parse(.Element(iItem, "RecurType"))
                    newRecurItem.ScheduleTime = .Element(iItem, "ScheduleTime")
                    newRecurItem.Task = .Element(iItem, "Task")
                    newRecurItem.TaskDescription = .Element(iItem, "TaskDescription")
                    newRecurItem.WeeklyInterval = Integer.Parse(.Element(iItem, "WeeklyInterval"))

                    ' The next date is not stored in the XML. It is computed again from today's
                    ' date each time the template is loaded.
                    newRecurItem.NextDate = newRecurItem.CalculateStartingDate(Now().Date)

                    ' The item is appended to the existing collection. Neither Clear nor this
                    ' setter empties SchedRecur.Items, so loading twice into the same collection
                    ' keeps the earlier items as well.
                    SchedRecur.Items.Add(newRecurItem)
                Next iItem

                .TagName = "Schedule"
                i = .Records
                For iItem = 1 To i
                    ' Period goes through CDbl and then Int, so a fractional value is floored,
                    ' e.g. "2.7" gives 2. Empty or non-numeric text raises an error from CDbl.
                    iItems = Int(CDbl(.Element(iItem, "Period")))
                    szPeriodDate = .Element(iItem, "PeriodDate")
                    ' szTasks is reused for every record, but all twenty slots are overwritten
                    ' each time, so no names carry over. AddSchedule then copies each name into
                    ' the record's own array.
                    For iTaskItem = 1 To 20
                        szTasks(iTaskItem) = .Element(iItem, "Task" & iTaskItem)
                    Next
                    AddSchedule(iItems, szPeriodDate, szTasks)
                Next iItem

                .TagName = "Estimate"
                i = .Records
                For iItem = 1 To i
                    Dim szProduct As String
                    Dim szDesc As String
                    Dim Quantity As Double
                    Dim Cost As Double
                    Dim Amount As Double
                    szProduct = .Element(iItem, "Product")
                    szDesc = .Element(iItem, "Desc")
                    Quantity = Val(.Element(iItem, "Quantity"))
                    Cost = Val(.Element(iItem, "Cost"))
                    Amount = Val(.Element(iItem, "BillAmt"))
                    ' Each line goes through AddEstimateLine, so the fill-then-grow rule and the
                    ' Nothing-to-empty handling apply exactly as for a caller's add.
                    AddEstimateLine(szProduct, szDesc, Quantity, Cost, Amount)
                Next iItem

                .TagName = "Invoice"
                i = .Records
                For iItem = 1 To i
                    Dim szMonth As String
                    Dim szProduct As String
                    Dim szDesc As String
                    Dim Quantity As Double
                    Dim Price As Double
                    Dim Amount As Double
                    Dim ToPrint As String
                    Dim JBClass As String
                    Dim Task As String
                    szMonth = .Element(iItem, "Month")
                    szProduct = .Element(iItem, "Product")
                    szDesc = .Element(iItem, "Desc")
                    Quantity = Val(.Element(iItem, "Quantity"))
                    ' Unlike the other amounts, Price is converted by implicit string-to-Double
                    ' conversion rather than Val, so a non-numeric Price raises an error instead
                    ' of becoming 0.
                    Price = .Element(iItem, "Price")
                    Amount = Val(.Element(iItem, "Amount"))
                    ToPrint = .Element(iItem, "Print")
                    JBClass = .Element(iItem, "JBClass")
                    Task = .Element(iItem, "Task")
                    AddInvoiceLine(szMonth, szProduct, szDesc, Quantity, Price, Amount, ToPrint, JBClass, Task)
                Next iItem

                ' Task records are regrouped by Master. A linear search compares each existing
                ' group's first sub-task master name, and the first match wins; when nothing
                ' matches, a new group is created. For example, records with masters A, B, A give
                ' two groups, and group A gets two rows in file order.
                .TagName = "Task"
                i = .Records
                For iItem = 1 To i
                    Dim bFound As Short
                    bFound = -1
                    For iTaskItem = 0 To UBound(Tasks) - 1
                        If Tasks(iTaskItem).Tasks(0).MasterTask = .Element(iItem, "Master") Then
                            bFound = iTaskItem
                            Exit For
                        End If
                    Next
                    If bFound = -1 Then
                        bFound = UBound(Tasks)
                        ' The outer array is grown first, so bFound becomes a real entry with a
                        ' fresh trailing slot after it. The new group's sub-arrays start as
                        ' Nothing, and ReDim Preserve gives each one a single empty slot.
                        ReDim Preserve Tasks(bFound + 1)
                        ReDim Preserve Tasks(bFound).Tasks(0)
                        ReDim Preserve Tasks(bFound).Parts(0)
                        ReDim Preserve Tasks(bFound).Tools(0)
                    End If
                    ' The new row goes into the group's trailing slot, and the array is grown
                    ' afterwards to keep the count rule.
                    iTaskItem = UBound(Tasks(bFound).Tasks)
                    With Tasks(bFound).Tasks(iTaskItem)
                        .MasterTask = obj.Element(iItem, "Master")
                        .Task = obj.Element(iItem, "SubTask")
                        .Level = Val(obj.Element(iItem, "Level"))
                        .Skill = obj.Element(iItem, "Skill")
                        .TaskTime = (obj.Element(iItem, "TaskTime"))
                        .LongDesc = obj.Element(iItem, "LongDesc")
                    End With
                    ReDim Preserve Tasks(bFound).Tasks(iTaskItem + 1)
                Next iItem

                ' Each part joins the first group whose master matches its Master. A part with no
                ' matching group is skipped, which is why Task records must be loaded before Part
                ' and Tool records.
                .TagName = "Part"
                i = .Records
                For iItem = 1 To i
                    For iTaskItem = 0 To UBound(Tasks) - 1
                        If Tasks(iTaskItem).Tasks(0).MasterTask = .Element(iItem, "Master") Then
                            iTaskItems = UBound(Tasks(iTaskItem).Parts)
                            With Tasks(iTaskItem).Parts(iTaskItems)
                                .MasterTask = obj.Element(iItem, "Master")
                                .Part = obj.Element(iItem, "PartNo")
                                .quan = Val(obj.Element(iItem, "Quan"))
                            End With
                            ReDim Preserve Tasks(iTaskItem).Parts(iTaskItems + 1)
                            Exit For
                        End If
                    Next
                Next iItem
                ' Tools are matched to groups in the same way as parts, and a tool with no
                ' matching group is skipped.
                .TagName = "Tool"
                i = .Records
                For iItem = 1 To i
                    For iTaskItem = 0 To UBound(Tasks) - 1
                        If Tasks(iTaskItem).Tasks(0).MasterTask = .Element(iItem, "Master") Then
                            iTaskItems = UBound(Tasks(iTaskItem).Tools)
                            With Tasks(iTaskItem).Tools(iTaskItems)
                                .MasterTask = obj.Element(iItem, "Master")
                                .Tool = obj.Element(iItem, "ToolNo")
                            End With
                            ReDim Preserve Tasks(iTaskItem).Tools(iTaskItems + 1)
                            Exit For
                        End If
                    Next
                Next iItem
            End With
        End Set
    End Property
    Public Property Dept() As String
        Get
            Return szDept
        End Get
        Set(ByVal Value As String)
            szDept = Value
        End Set
    End Property
    Public Property SchedType() As String
        Get
            Return szSchedType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                szSchedType = ""
            Else
                szSchedType = Value
            End If
        End Set
    End Property
    Public Property DayToPost() As String
        Get
            Return szDayToPost
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                szDayToPost = ""
            Else
                szDayToPost = Value
            End If
        End Set
    End Property
    Public Property ContrPeriod() As String
        Get
            Return szContrPeriod
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                szContrPeriod = ""
            Else
                szContrPeriod = Value
            End If
        End Set
    End Property
    Public Property UsageLabel() As String
        Get
            Return szUsageLabel
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                szUsageLabel = ""
            Else
                szUsageLabel = Value
            End If
        End Set
    End Property
    Public Property Usage2Label() As String
        Get
            Return szUsage2Label
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                szUsage2Label = ""
            Else
                szUsage2Label = Value
            End If
        End Set
    End Property
    Public Property UsageLimit() As Double
        Get
            Return dUsageLimit
        End Get
        Set(ByVal Value As Double)
            dUsageLimit = Value
        End Set
    End Property
    Public Property Usage2Limit() As Double
        Get
            Return dUsage2Limit
        End Get
        Set(ByVal Value As Double)
            dUsage2Limit = Value
        End Set
    End Property
    Public Property UsagePer() As String
        Get
            Return szUsagePer
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                szUsagePer = ""
            Else
                szUsagePer = Value
            End If
        End Set
    End Property
    Public Property UsageRate() As Double
        Get
            Return dUsageRate
        End Get
        Set(ByVal Value As Double)
            dUsageRate = Value
        End Set
    End Property
    Public Property Usage2Rate() As Double
        Get
            Return dUsage2Rate
        End Get
        Set(ByVal Value As Double)
            dUsage2Rate = Value
        End Set
    End Property
    ''' <summary>
    ''' The backing field is a Double, and the Template setter can leave a fraction in it from Val.
    ''' The getter converts to Short with round-half-to-even, e.g. 7.5 gives 8 and 6.5 gives 6.
    ''' </summary>
    Public Property Markup() As Short
        Get
            Return iMarkup
        End Get
        Set(ByVal Value As Short)
            iMarkup = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds a plain-text report with fixed-width columns, joined by CR LF. Header lines appear
    ''' only for non-empty text or positive numbers, so a zero limit or rate is left out. The
    ''' sections that follow are recurrence descriptions, the period schedule, estimate and invoice
    ''' tables, and task details, and each appears only when it has entries.
    ''' </summary>
    Public ReadOnly Property TemplateLayout() As String
        Get
            Dim buf As String = ""
            Dim iTask As Short
            Dim iItem As Short
            Dim recurBuf As String = ""
            Dim recurItem As AgreementRecurBase

            If Len(szAgreementType) > 0 Then buf = buf & "Agreement Type   " & szAgreementType & Chr(13) & Chr(10)
            If Len(szDept) > 0 Then buf = buf & "Department       " & szDept & Chr(13) & Chr(10)
            If Len(szSchedType) > 0 Then buf = buf & "Schedule Type    " & szSchedType & Chr(13) & Chr(10)
            If Len(szDayToPost) > 0 Then buf = buf & "Day To Post      " & szDayToPost & Chr(13) & Chr(10)
            If Len(szContrPeriod) > 0 Then buf = buf & "Contract Period  " & szContrPeriod & Chr(13) & Chr(10)
            If Len(szUsageLabel) > 0 Then buf = buf & "Usage Label      " & szUsageLabel & Chr(13) & Chr(10)
            If dUsageLimit > 0 Then buf = buf & "Usage Limit      " & Format(dUsageLimit, "######0.00") & Chr(13) & Chr(10)
            If Len(szUsagePer) > 0 Then buf = buf & "      Per        " & szUsagePer & Chr(13) & Chr(10)
            If dUsageRate > 0 Then buf = buf & "Overage Rate     " & Format(dUsageRate, szFormat) & Chr(13) & Chr(10)
            If Len(szUsage2Label) > 0 Then buf = buf & "Usage 2 Label    " & szUsage2Label & Chr(13) & Chr(10)
            If dUsage2Limit > 0 Then buf = buf & "Usage 2 Limit    " & Format(dUsage2Limit, "######0.00") & Chr(13) & Chr(10)
            If dUsage2Rate > 0 Then buf = buf & "Overage 2 Rate   " & Format(dUsage2Rate, szFormat) & Chr(13) & Chr(10)
            If iMarkup > 0 Then buf = buf & "Estimate Markup  " & Format(iMarkup, "######0") & Chr(13) & Chr(10)
            ' Notes are set apart by a blank line and printed unchanged under their own heading,
            ' including any line breaks they contain.
            If Len(szNotes) > 0 Then buf = buf & Chr(13) & Chr(10) & "Notes" & Chr(13) & Chr(10) & szNotes & Chr(13) & Chr(10)
            buf = buf & Chr(13) & Chr(10)

            ' Each recurrence item describes itself through GetOccuranceDescription, one per line.
            ' The check also covers a collection that was replaced with Nothing through
            ' ScheduleRecur.
            If SchedRecur IsNot Nothing AndAlso SchedRecur.Items.Count > 0 Then
                buf = buf & "Schedule" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                For Each recurItem In SchedRecur.Items
                    recurBuf = recurItem.GetOccuranceDescription() & Chr(13) & Chr(10)
                    buf = buf + recurBuf
                Next
                buf = buf & Chr(13) & Chr(10)
            End If

            ' Prints one line per non-empty task name. The period number and trimmed date are
            ' padded to 20 characters, e.g. period 12 with date "Q1" gives "12 Q1" plus 15 spaces
            ' before the task name.
            If UBound(Schedule) > 0 Then
                Dim iCnt As Short
                Dim sData As String
                buf = buf & "Tasking Schedule" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                buf = buf & "Period              Task" & Chr(13) & Chr(10)
                For iItem = 0 To UBound(Schedule) - 1
                    For iCnt = 1 To 20
                        If Len(Schedule(iItem).Task(iCnt)) > 0 Then
                            sData = Schedule(iItem).Period & " " & RTrim(Schedule(iItem).Date_Renamed)
                            sData = sData & Space(20 - Len(sData))
                            sData = sData & Schedule(iItem).Task(iCnt) & Chr(13) & Chr(10)
                            buf = buf + sData
                        End If
                    Next
                Next
                buf = buf & Chr(13) & Chr(10)
            End If
            If UBound(Estimate) > 0 Then
                buf = buf & "Estimate" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                ' Columns are 16, 22, 8, 10 and 11 characters wide, separated by one space.
                ' PadRight never cuts text, so a longer value pushes the later columns on that
                ' line to the right.
                buf = buf & "Product          Desc                   Quan     Cost       Bill Amt   " & Chr(13) & Chr(10)
                For iItem = 0 To UBound(Estimate) - 1
                    buf = buf + Estimate(iItem).Product.PadRight(16, " "c) & " "
                    buf = buf + RemoveCR(Estimate(iItem).Desc).PadRight(22, " "c) & " "
                    buf = buf + Format(Estimate(iItem).Quantity, "######0.00").PadRight(8) & " "
                    buf = buf + Format(Estimate(iItem).Cost, "######0.00").PadRight(10) & " "
                    buf = buf + Format(Estimate(iItem).BillAmt, "######0.00").PadRight(11)
                    buf = buf & Chr(13) & Chr(10)
                Next
                buf = buf & Chr(13) & Chr(10)
            End If
            If UBound(Invoice) > 0 Then
                buf = buf & "Invoice" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                ' m_Prop is read here, so SetProperties must have run whenever invoice lines
                ' exist. The Price column is 10 wide with two decimals or 13 wide with five, and
                ' the two headers differ by those three spaces to stay aligned.
                If m_Prop.Value(DorteRioBase.eProperties.propInvExtPriceDecBool) = False Then
                    buf = buf & "Month         Product          Desc                   Quan     Price      Amount     Print "
                Else
                    buf = buf & "Month         Product          Desc                   Quan     Price         Amount     Print "
                End If
                buf = buf & Chr(13) & Chr(10)
                For iItem = 0 To UBound(Invoice) - 1
                    buf = buf + Invoice(iItem).Month.PadRight(13) & " "
                    buf = buf + Invoice(iItem).Product.PadRight(16) & " "
                    buf = buf + RemoveCR(Invoice(iItem).Desc).PadRight(22) & " "
                    buf = buf + Format(Invoice(iItem).Quantity, "######0.00").PadRight(8) & " "
                    If m_Prop.Value(DorteRioBase.eProperties.propInvExtPriceDecBool) = False Then
                        buf = buf + Format(Invoice(iItem).Price, "######0.00").PadRight(10) & " "
                    Else
                        buf = buf + Format(Invoice(iItem).Price, "######0.00000").PadRight(13) & " "
                    End If
                    buf = buf + Format(Invoice(iItem).Amount, "######0.00").PadRight(11)
                    ' Both branches add six characters, so JBClass starts in the same column
                    ' whether or not the line prints.
                    If Invoice(iItem).Print = "-1" Then
                        buf = buf & "Yes   "
                    Else
                        buf = buf & "      "
                    End If
                    buf = buf & Invoice(iItem).JBClass
                    buf = buf & Chr(13) & Chr(10)
                Next iItem
                buf = buf & Chr(13) & Chr(10)
            End If
            Dim iTaskItem As Short
            ' The heading is written once, and only when at least one task group exists.
            If UBound(Tasks) > 0 Then
                buf = buf & "Tasking Details" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
            End If

            For iTask = 0 To UBound(Tasks) - 1
                If UBound(Tasks(iTask).Tasks) > 0 Then
                    For iTaskItem = 0 To UBound(Tasks(iTask).Tasks) - 1
                        With Tasks(iTask).Tasks(iTaskItem)
                            ' A Level 1 row shows the master task name as a heading. Rows of other
                            ' levels show their own sub-task name, indented by four spaces per
                            ' level, e.g. 8 spaces at level 2. The Skill, Task Time and Long Desc
                            ' lines use the same indent, so even level 1 details are indented by
                            ' 4.
                            If .Level = 1 Then
                                buf = buf & "Task " & .MasterTask & Chr(13) & Chr(10)
                            Else
                                buf = buf & Space(4 * .Level) & "Sub-Task  " & .Task & Chr(13) & Chr(10)
                            End If
                            buf = buf & Space(4 * .Level) & "Skill     " & .Skill & Chr(13) & Chr(10)
                            buf = buf & Space(4 * .Level) & "Task Time " & .TaskTime & Chr(13) & Chr(10)
                            buf = buf & Space(4 * .Level) & "Long Desc " & .LongDesc & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                        End With
                    Next iTaskItem
                End If
                If UBound(Tasks(iTask).Parts) > 0 Then
                    For iTaskItem = 0 To UBound(Tasks(iTask).Parts) - 1
                        With Tasks(iTask).Parts(iTaskItem)
                            ' The part number is padded to 17 characters. The quantity uses
                            ' default number-to-text conversion, so 2.5 prints as 2.5 and 3 prints
                            ' as 3.
                            buf = buf & "    Part      " & .Part.PadRight(17) & "Quantity  " & .quan & Chr(13) & Chr(10)
                        End With
                    Next iTaskItem
                    buf = buf & Chr(13) & Chr(10)
                End If
                If UBound(Tasks(iTask).Tools) > 0 Then
                    For iTaskItem = 0 To UBound(Tasks(iTask).Tools) - 1
                        With Tasks(iTask).Tools(iTaskItem)
                            buf = buf & "    Tool      " & .Tool & Chr(13) & Chr(10)
                        End With
                    Next iTaskItem
                    buf = buf & Chr(13) & Chr(10)
                End If
            Next iTask
            Return buf
        End Get
    End Property

    ''' <summary>
    ''' Nothing becomes empty text. For each CR LF pair, the CR is replaced by "|" while the LF
    ''' stays, because Mid restarts at the LF. For example, "a" CR LF "b" becomes "a|" LF "b". The
    ''' loop ends once no CR LF pair remains.
    ''' </summary>
    Private Function RemoveCR(ByVal szText As String) As String
        Dim iInStr As Short
        If szText Is Nothing Then szText = ""
        iInStr = InStr(szText, Chr(13) & Chr(10))
        Do While iInStr <> 0
            szText = Left(szText, iInStr - 1) & "|" & Mid(szText, iInStr + 1)
            iInStr = InStr(szText, Chr(13) & Chr(10))
        Loop
        RemoveCR = szText
    End Function
    ''' <summary>
    ''' Copies one estimate line into the ByRef arguments. Valid indexes run from 0 to EstimateCount
    ''' - 1; the index equal to EstimateCount reads the empty trailing slot and returns Nothing
    ''' strings and zero amounts.
    ''' </summary>
    Public Sub EstimateLine(ByRef iItem As Short, ByRef Product As String, ByRef Desc As String, ByRef Quantity As Double, ByRef Cost As Double, ByRef BillAmt As Double)
        'Input:  iItems = Item to return
        'Output: Desc, Quantity, Cost, Amount

        With Estimate(iItem)
            Product = .Product
            Desc = .Desc
            Quantity = .Quantity
            Cost = .Cost
            BillAmt = .BillAmt
        End With
    End Sub


    ''' <summary>
    ''' Because of the trailing empty slot, UBound equals the number of real lines, and it is 0
    ''' right after Clear.
    ''' </summary>
    Public Function EstimateCount() As Short
        'Input:  Template
        'Output: Number of items in the template

        EstimateCount = UBound(Estimate)
    End Function
    ''' <summary>
    ''' Copies one invoice line into the ByRef arguments, all nine fields including Print, JBClass
    ''' and Task. Valid indexes run from 0 to InvoiceCount - 1.
    ''' </summary>
    Public Sub InvoiceLine(ByRef iItem As Short, ByRef Month_Renamed As String, _
        ByRef Product As String, ByRef Desc As String, ByRef Quantity As Double, _
        ByRef Price As Double, ByRef Amount As Double, ByRef ToPrint As String, _
        ByRef JBClass As String, ByRef Task As String)


        'Input:  iItems = Item to return
        'Output: Desc, Quantity, Cost, Amount

        With Invoice(iItem)
            Month_Renamed = .Month
            Product = .Product
            Desc = .Desc
            Quantity = .Quantity
            Price = .Price
            Amount = .Amount
            ToPrint = .Print
            JBClass = .JBClass
            Task = .Task
        End With
    End Sub
    ''' <summary>
    ''' Because of the trailing empty slot, UBound equals the number of real invoice lines.
    ''' </summary>
    Public Function InvoiceCount() As Short
        'Input:  Template
        'Output: Number of items in the template

        InvoiceCount = UBound(Invoice)
    End Function
    ''' <summary>
    ''' The caller's szTasks needs an upper bound of at least 20; its slot 0 is left untouched.
    ''' iItem must be below ScheduleCount, because the trailing slot has no Task array to read.
    ''' </summary>
    Public Sub ScheduleLine(ByRef iItem As Short, ByRef szPeriod As Short, ByRef szDate As String, ByRef szTasks() As String)
        Dim iCnt As Short
        'Input:  iItems = Item to return

        With Schedule(iItem)
            szPeriod = .Period
            szDate = .Date_Renamed
            For iCnt = 1 To 20
                szTasks(iCnt) = .Task(iCnt)
            Next
        End With
    End Sub
    ''' <summary>
    ''' Because of the trailing empty slot, UBound equals the number of schedule periods.
    ''' </summary>
    Public Function ScheduleCount() As Short
        'Input:  Template
        'Output: Number of items in the template

        ScheduleCount = UBound(Schedule)
    End Function
    ''' <summary>
    ''' Counts task groups, one per master task, not individual sub-task rows.
    ''' </summary>
    Public Function TaskCount() As Short
        'Input:  Template
        'Output: Number of tasks in the template

        TaskCount = UBound(Tasks)
    End Function
    ''' <summary>
    ''' Rebuilds an AgrTask from group iTask. Init takes the master name from the group's first
    ''' sub-task row, then each sub-task is added with its index, followed by the tools and then the
    ''' parts. Each loop stops before its sub-array's empty trailing slot.
    ''' </summary>
    Public Sub Task(ByRef iTask As Short, ByRef CustNo As String, ByRef LocNo As String, _
        ByRef AgrmtNo As String, ByRef objTask As AgrTask)

        Dim iCnt As Short

        objTask.Init(CustNo, LocNo, AgrmtNo, Tasks(iTask).Tasks(0).MasterTask)
        For iCnt = 0 To UBound(Tasks(iTask).Tasks) - 1
            objTask.AddTask(iCnt, Tasks(iTask).Tasks(iCnt).Task, _
                Tasks(iTask).Tasks(iCnt).Level, Tasks(iTask).Tasks(iCnt).Skill, _
                Tasks(iTask).Tasks(iCnt).TaskTime, Tasks(iTask).Tasks(iCnt).LongDesc)
        Next
        For iCnt = 0 To UBound(Tasks(iTask).Tools) - 1
            objTask.AddTool(Tasks(iTask).Tools(iCnt).Tool)
        Next
        For iCnt = 0 To UBound(Tasks(iTask).Parts) - 1
            objTask.AddPart(Tasks(iTask).Parts(iCnt).Part, Tasks(iTask).Parts(iCnt).quan)
        Next
    End Sub
    ''' <summary>
    ''' Fills an AgreementTasks from group iTask. New items are added to its collections without
    ''' clearing them first, so any existing items stay. TaskTime text goes through Val and then
    ''' CInt, which rounds half to even, e.g. "45" gives 45, "1.5" gives 2 and "2.5" gives 2.
    ''' </summary>
    Public Sub TaskAgr(ByRef iTask As Short, ByRef CustNo As String, ByRef LocNo As String, _
       ByRef AgrmtNo As String, ByRef objTask As AgreementTasks)

        Dim iCnt As Short

        objTask.MasterTask = Tasks(iTask).Tasks(0).MasterTask
        For iCnt = 0 To UBound(Tasks(iTask).Tasks) - 1
            Dim taskItem = New AgreementTasksBase.TaskItem
            taskItem.Task = Tasks(iTask).Tasks(iCnt).Task
            taskItem.Level = Tasks(iTask).Tasks(iCnt).Level
            taskItem.Skill = Tasks(iTask).Tasks(iCnt).Skill
            taskItem.TaskTime = CInt(Val(Tasks(iTask).Tasks(iCnt).TaskTime))
            taskItem.LongDesc = Tasks(iTask).Tasks(iCnt).LongDesc
            objTask.Tasks.Add(taskItem)
        Next
        For iCnt = 0 To UBound(Tasks(iTask).Tools) - 1
            Dim toolItem = New AgreementTasksBase.ToolItem
            toolItem.Tool = Tasks(iTask).Tools(iCnt).Tool
            objTask.Tools.Add(toolItem)
        Next
        For iCnt = 0 To UBound(Tasks(iTask).Parts) - 1
            Dim partItem = New AgreementTasksBase.PartItem()
            partItem.Part = Tasks(iTask).Parts(iCnt).Part
            partItem.Quan = Tasks(iTask).Parts(iCnt).quan
            objTask.Parts.Add(partItem)
        Next
    End Sub
    ''' <summary>
    ''' Returns the collection object itself, so changes made through it show up in Template and
    ''' TemplateLayout. Assigning a new collection replaces it entirely.
    ''' </summary>
    Public Property ScheduleRecur() As AgreementRecurItems
        Get
            Return SchedRecur
        End Get
        Set(ByVal Value As AgreementRecurItems)
            SchedRecur = Value
        End Set
    End Property
End Class
