' Posts one scheduled task of a service agreement as a dispatch. A caller sets the properties,
' logon name and logon date, then calls LoadAgreement, which loads the Agreement and fills the
' schedule grid tsSchedule. LoadAgreement must succeed before the form is shown, since Post reads
' m_Agreement. OK accepts exactly one selected row and calls Post. Post finds an all-clear status
' code, maps the row to a recurring schedule item and its header task, passes these to
' AgreementPostDispatch and keeps the dispatch number in DispatchNumberReturn for the caller.
Imports ADODB
Imports SolveTia
Public Class frmAgreementPostSingle
    Dim m_objProperties As ESCProperties = Nothing
    ''' <summary>
    ''' Left as Nothing, this holds Date's default value until LogonDate is set.
    ''' </summary>
    Dim m_dtLogonDate As Date = Nothing
    Dim m_szLogonName As String = ""
    Dim m_objQB As QBInterface = Nothing
    Dim m_objPT As PeachtreeInt = Nothing
    Dim m_Agreement As Agreement = Nothing
    Dim m_Err As String = ""
    ''' <summary>
    ''' Returns only the text stored by a failed LoadAgreement; Post reports its errors in message
    ''' boxes instead.
    ''' </summary>
    Public Function ErrorMessage() As String
        Return m_Err
    End Function
    Public Sub SetProperties(ByVal objProp As ESCProperties)
        m_objProperties = objProp
    End Sub
    Public Sub SetQuickBooksObject(ByRef obj As QBInterface)
        m_objQB = obj
    End Sub
    Public Sub SetPeachtreeObject(ByRef obj As PeachtreeInt)
        m_objPT = obj
    End Sub
    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal value As String)
            m_szLogonName = value
        End Set
    End Property
    Public Property LogonDate() As Date
        Get
            Return m_dtLogonDate
        End Get
        Set(ByVal value As Date)
            m_dtLogonDate = value
        End Set
    End Property

    ''' <summary>
    ''' Each call builds a fresh Agreement, so SetProperties, LogonName and LogonDate must be set
    ''' beforehand, because they are copied into it here. When the load fails the grid is left
    ''' unfilled and ErrorMessage gives the reason.
    ''' </summary>
    Public Function LoadAgreement(ByVal Customer As String, ByVal LocNo As String, ByVal Agreement As String) As Boolean
        '************************************************************
        'Purpose:   The purpose of this function is to load the requested
        '           agreement
        'Inputs:    Customer, LocNo, Agreement - Agreement key
        'Returns:   True if the agreement was loaded
        'Modified:  5/6/2011
        '************************************************************
        m_Agreement = New Agreement
        With m_Agreement
            .SetProperties(m_objProperties)
            .LogonName = m_szLogonName
            .LogonDate = m_dtLogonDate
            If Not .Load(Customer, LocNo, Agreement) Then
                m_Err = .ErrorDescription
                Return False
            End If
        End With
        FillTasks()
        Return True
    End Function
    Private Sub FillTasks()
        '************************************************************
        'Purpose:   Fill the task object
        '************************************************************
        Me.tsSchedule.Initialize()
        Me.tsSchedule.Fill(m_Agreement)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A Row() value below 1 counts as no selection, so selected rows start at 1. A failed Post
        ' has already shown its own message and leaves the form open.
        If Me.tsSchedule.Row() < 1 Then
            ShowMessageBox("You must select a task to post", MsgBoxStyle.Information, "OK")
            Exit Sub
        End If
        If Me.tsSchedule.MultiSelected() Then
            ShowMessageBox("You may only select a single task to post", MsgBoxStyle.Information, "OK")
            Exit Sub
        End If
        If Not Post() Then
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public Function Post() As Boolean
        Dim rsTemp As New SolveTia.Recordset
        Dim szStatusCode As String = ""
        Dim objCustomer As CustomerRecord
        Dim nUseScheduleItemIndex As Integer   'The index to use for the AgreementRecur
        Dim objAgreeRecur As AgreementRecur

        '** Find the statuscode to use
        With rsTemp
            ' Picks the first status code whose DispDate, DispTime, Name, TimeOn and TimeOff
            ' actions are all 'C', which is the all-clear code the setup message asks for. Only
            ' the first row read is used.
            .Open("SELECT Code FROM StatCode WHERE " & _
                                          "DispDate = 'C' and " & _
                                          "DispTime = 'C' and " & _
                                          "[Name] = 'C' and " & _
                                          "TimeOn = 'C' and " & _
                                          "TimeOff = 'C';", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not .EOF Then
                szStatusCode = .Fields("Code").Value
            End If
            .Close()
        End With
        '** Cant proceed if there is no status code
        If String.IsNullOrEmpty(szStatusCode) Then
            ShowMessageBox("Could not find a suitable Status Code.  Create a Status code that has all actions are set to CLEAR.", MsgBoxStyle.Critical, "Setup Error")
            Return False
        End If

        '** Get the customer object
        objCustomer = CustomerRecord.Load(m_objProperties, m_Agreement.Customer, m_Agreement.Location)
        ' Grid rows are taken to match SchedRecur.Items one for one after row 0, so grid row 3
        ' maps to item index 2, and the same index is passed on as RecurScheduleIndex.
        nUseScheduleItemIndex = Me.tsSchedule.Row() - 1   'Which actual index should we use
        objAgreeRecur = m_Agreement.SchedRecur.Items(nUseScheduleItemIndex)
        '** Get the agreement task (Which should be considered the header)
        Dim atHead As AgreementTasks = Nothing
        ' The first task whose MasterTask equals the schedule item's Task becomes the header, and
        ' any later matches are ignored.
        For Each szTaskHead As AgreementTasks In m_Agreement.Tasks
            If szTaskHead.MasterTask = objAgreeRecur.Task Then
                atHead = szTaskHead
                Exit For
            End If
        Next szTaskHead
        If atHead Is Nothing Then
            ShowMessageBox("Could not find the scheduled task in the task collection for " & m_Agreement.Customer & " " & m_Agreement.Location & " " & m_Agreement.AgreementNumber, MsgBoxStyle.Critical, "Error")
            Return False
        End If
        '** Get just the first task item.  Really shouldnt be more than 1 item for posting
        Dim TaskItem As AgreementTasksBase.TaskItem = atHead.Tasks(0)

        '*** Call the PostDispatch posting event
        Dim ePostAgreement As New AgreementPostDispatch
        With ePostAgreement
            .LogonName = m_szLogonName
            .LogonDate = m_dtLogonDate
            .SetProperties(m_objProperties)
            .Agreement = m_Agreement
            .Customer = objCustomer
            .PromiseDate = objAgreeRecur.NextDate
            .PromiseTime = objAgreeRecur.ScheduleTime    '** Just use the schedule's time for now
            .RecurScheduleIndex = nUseScheduleItemIndex
            ' Val reads the leading number of TaskTime, so "1.5" gives 1.5 and text without a
            ' leading number gives 0.
            .TaskTime = Val(TaskItem.TaskTime)
            .Notes = TaskItem.LongDesc
            .Skill = TaskItem.Skill
            .StatusCode = szStatusCode
            Dim nResult As AgreementPostDispatch.PostResults = .Post()
            ' Only the Failed result stops here; every other PostResults value counts as success.
            If nResult = AgreementPostDispatch.PostResults.Failed Then
                ShowMessageBox("Error posting dispatch: " & .ErrorMessage, MsgBoxStyle.Critical, "Error")
                Return False
            End If
            '** Save out the dispatch # in case of a callback
            Me.DispatchNumberReturn = .DispatchNumberReturn
        End With

        Return True
    End Function
    ''' <summary>
    ''' Holds the dispatch number from the last successful Post, for the caller to read after the
    ''' form returns OK. It stays unset when no post has succeeded.
    ''' </summary>
    Public Property DispatchNumberReturn() As String
End Class
