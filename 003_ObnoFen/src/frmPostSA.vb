' Posts the recurring schedule items of service agreements that fall due by an end date as
' dispatches, one item at a time. On load the form makes sure an "SA" dispatch type exists, picks
' a status code whose actions are all CLEAR, and builds the agreement list. In pause mode it then
' waits on the Post, Skip and Abort buttons for each item; otherwise a short timer posts every
' matching item unattended. The indexes m_AgreementCount and m_ScheduleItemCount are shared by
' FindValidScheduleItem, MoveNextItem, FillFields and Post and mark the current item. FillFields
' must run before Post, because Post reads the customer, task time and skill that FillFields
' loads.
Option Strict Off
Option Explicit On

Friend Class frmPostSA
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds one message per failed post; the timer run joins them and shows them in a single
    ''' dialog at the end.
    ''' </summary>
    Private m_errors As New List(Of String)
    ''' <summary>
    ''' Error text of the most recent failed post, which the Post button handler shows.
    ''' </summary>
    Private m_error As String
    Private m_Agreements As New List(Of Agreement)
    ''' <summary>
    ''' Index into m_Agreements of the current agreement; it is reset to 0 after the list is built.
    ''' </summary>
    Private m_AgreementCount As Integer = 0
    ''' <summary>
    ''' Index into the current agreement's SchedRecur.Items; MoveNextItem sets it back to 0 when it
    ''' moves to the next agreement.
    ''' </summary>
    Private m_ScheduleItemCount As Integer
    Private m_objProperties As ESCProperties = Nothing
    Private m_dtLogonDate As Date = #12:00:00 AM#
    Private m_szLogonName As String = ""
    'check pause flags used by schedule maint
    Private m_bCheckPause As Boolean = False
    ''' <summary>
    ''' Inclusive cutoff: only items whose NextDate is on or before this date are posted.
    ''' </summary>
    Private m_dtEndDate As Date = #12:00:00 AM#
    ''' <summary>
    ''' The agreement type and task filters are optional; an empty string turns the filter off in
    ''' FindValidScheduleItem.
    ''' </summary>
    Private m_szQuerySAType As String = ""
    Private m_szQueryTask As String = ""
    ''' <summary>
    ''' The customer filter is applied twice: in the SQL that builds the list and again in
    ''' FindValidScheduleItem.
    ''' </summary>
    Private m_szCustomer As String = ""
    Private m_szInvoiceForm As String = ""
    ''' <summary>
    ''' Set once at load, then passed to every dispatch that is posted.
    ''' </summary>
    Private m_szStatusCode As String = ""
    Private m_szPeriod As String = ""
    ''' <summary>
    ''' Task time and skill of the current item's master task, written by FillFields and read by
    ''' Post.
    ''' </summary>
    Private m_szTaskTime As String = ""
    Private m_szTaskSkill As String = ""
    ''' <summary>
    ''' A single record is reused for every item: FillFields reloads it for each customer and
    ''' location, and Post hands it to the posting object.
    ''' </summary>
    Private m_objCustomer As CustomerRecord = New CustomerRecord
    Private m_objQB As QBInterface = Nothing
    Private m_objPT As PeachtreeInt = Nothing
    ''' <summary>
    ''' Must be called before the form loads, because Load opens queries on this object's
    ''' ConnectionObject.
    ''' </summary>
    Public Sub SetProperties(ByVal objProp As ESCProperties)
        m_objProperties = objProp
    End Sub
    Public Sub SetQuickBooksObject(ByRef obj As QBInterface)
        m_objQB = obj
    End Sub
    Public Sub SetPeachtreeObject(ByRef obj As PeachtreeInt)
        m_objPT = obj
    End Sub
    ''' <summary>
    ''' True shows the Post/Skip/Abort buttons and stops at each item; False hides them and lets the
    ''' timer post everything.
    ''' </summary>
    Public Property CheckPause() As Boolean
        Get
            Return m_bCheckPause
        End Get
        Set(ByVal Value As Boolean)
            m_bCheckPause = Value
        End Set
    End Property
    Public Property EndDate() As Date
        Get
            Return m_dtEndDate
        End Get
        Set(ByVal Value As Date)
            m_dtEndDate = Value
        End Set
    End Property
    Public Property QuerySAType() As String
        Get
            Return m_szQuerySAType
        End Get
        Set(ByVal Value As String)
            m_szQuerySAType = Value
        End Set
    End Property
    Public Property QueryTask() As String
        Get
            Return m_szQueryTask
        End Get
        Set(ByVal Value As String)
            m_szQueryTask = Value
        End Set
    End Property
    Public Property Customer() As String
        Get
            Return m_szCustomer
        End Get
        Set(ByVal Value As String)
            m_szCustomer = Value
        End Set
    End Property
    Public Property InvoiceForm() As String
        Get
            Return m_szInvoiceForm
        End Get
        Set(ByVal Value As String)
            m_szInvoiceForm = Value
        End Set
    End Property
    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal Value As String)
            m_szLogonName = Value
        End Set
    End Property
    Public Property LogonDate() As Date
        Get
            Return m_dtLogonDate
        End Get
        Set(ByVal Value As Date)
            m_dtLogonDate = Value
        End Set
    End Property
    Private Sub frmPostSA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objDispType As New DispatchType
        objDispType.SetConnection(m_objProperties.ConnectionObject)
        ' Load returns False when no "SA" dispatch type exists, so one is created billable and
        ' active.
        If Not objDispType.Load("SA") Then
            'Force the creation of the category SA.  Not setting a name causes new to not be allowed.
            objDispType.Name = "SA"
            objDispType.Billable = True
            objDispType.Active = True
            objDispType.Save()
        End If

        m_szStatusCode = ""
        Dim rs As New SolveTia.Recordset
        With rs
            'Find a fresh, blank code
            .Open("SELECT Code FROM StatCode WHERE DispDate = 'C' and DispTime = 'C' and [Name] = 'C' and TimeOn = 'C' and TimeOff = 'C';", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            ' If several codes match, only the first row returned is used.
            If Not .EOF Then
                m_szStatusCode = CStr(.Fields("Code").Value)
            End If
            .Close()
        End With
        ' Without a status code nothing can be posted, so the form closes with Cancel before any
        ' agreements are loaded.
        If String.IsNullOrEmpty(m_szStatusCode) Then
            modUtilsBase.ShowMessageBox("Could not find a suitable Status Code.  Create a Status code that has all actions are set to CLEAR.", MsgBoxStyle.Critical, "Setup Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Else
            If m_bCheckPause Then
                cmdPost.Visible = True
                cmdSkip.Visible = True
                cmdAbort.Visible = True
            Else
                cmdPost.Visible = False
                cmdSkip.Visible = False
                cmdAbort.Visible = False
            End If

            With m_objCustomer
                .SetConnection(m_objProperties.ConnectionObject)
                .SetProperties(m_objProperties)
            End With

            ' BuildPostingList fills m_Agreements; resetting both indexes starts the search at the
            ' first schedule item of the first agreement.
            Call BuildPostingList()
            m_AgreementCount = 0
            m_ScheduleItemCount = 0

            If m_Agreements.Count = 0 Then
                modUtilsBase.ShowMessageBox("There were no agreements to post.", MsgBoxStyle.Information, "No Agreements")
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Else
                If m_bCheckPause Then
                    ' In pause mode the first matching item is displayed, and the button handlers
                    ' take over from there.
                    If FindValidScheduleItem() = False Then
                        modUtilsBase.ShowMessageBox("There were no agreements to post.", MsgBoxStyle.Information, "No Agreements")
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    Else
                        FillFields()
                    End If
                Else
                    'Set a very short timer and let the form be shown.
                    With m_objTimer
                        ' The tick handler does all the posting on the UI thread once Load has
                        ' returned.
                        .Interval = 100
                        .Enabled = True
                    End With
                End If
            End If
        End If
    End Sub
    Private WithEvents m_objTimer As New Timer
    Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objTimer.Tick
        ' The timer is disabled first so the whole posting loop runs only once.
        m_objTimer.Enabled = False
        Dim bOK As Boolean = FindValidScheduleItem()
        If bOK Then
            While bOK
                ' If FillFields cannot find the item's task it returns False, and the whole run
                ' stops at that item.
                If FillFields() Then
                    Me.Refresh()
                    ' Repaints the form so the item about to be posted is visible while the loop
                    ' keeps the UI thread busy.
                    System.Windows.Forms.Application.DoEvents()
                    Dim result As AgreementPostDispatch.PostResults = Post()
                    ' A failure is handled like a skip, so the run continues with the next item;
                    ' the failure is already recorded in m_errors by Post.
                    If result = AgreementPostDispatch.PostResults.Failed Then
                        result = AgreementPostDispatch.PostResults.Skipped
                    End If
                    Select Case result
                        Case AgreementPostDispatch.PostResults.Failed
                            Exit While

                        Case AgreementPostDispatch.PostResults.OK
                            ' After a successful post the search restarts at the same indexes, so
                            ' the same item is tested again and is only left once it no longer
                            ' passes the date and filter checks.
                            bOK = FindValidScheduleItem()

                        Case AgreementPostDispatch.PostResults.Skipped
                            ' MoveNextItem steps past the current item and then searches forward
                            ' for the next match.
                            bOK = MoveNextItem()
                    End Select
                Else
                    Exit While
                End If
            End While
        Else
            modUtilsBase.ShowMessageBox("There were no agreements to post.", MsgBoxStyle.Information, "No Agreements")
        End If
        ' Every failure message goes on its own line in one dialog; the form still closes with OK
        ' afterwards.
        If m_errors.Count > 0 Then
            Dim szAllMessages As String = ""
            For Each szMessage As String In m_errors
                szAllMessages = szAllMessages & szMessage & Environment.NewLine
            Next
            Dim rd As New ResultDisplay
            rd.ShowDialog("Errors Occurred While Posting", szAllMessages)
        End If
        'Post was a success, set the dialog result to post ( e.g. OK )
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub txtPromTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPromTime.Leave
        ' Normalizes whatever the user typed into 12-hour time format when focus leaves the box.
        txtPromTime.Text = StringFormatVB.FormatTime12(txtPromTime.Text)
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        modShowHelp.ShowHelp("Post Schedule To Dispatch")
    End Sub
    Private Sub cmdPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPost.Click
        ' A failed post only shows a message; after that the indexes are handled the same way as
        ' after a success.
        If Post() = AgreementPostDispatch.PostResults.Failed Then
            modUtilsBase.ShowMessageBox("Error posting dispatch: " & m_error, MsgBoxStyle.Critical, "Error")
        End If
        ' As in the timer loop, the search restarts at the current item; when no match remains the
        ' form closes with OK.
        If FindValidScheduleItem() = False Then
            'Post was a success, set the dialog result to post ( e.g. OK )
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            FillFields()
        End If
    End Sub
    Private Sub cmdSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        ' Skipping moves past the current item; when none remain the form closes with OK.
        If MoveNextItem() = False Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            FillFields()
        End If
    End Sub
    Private Sub cmdAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbort.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shows a progress window while it loads one Agreement for each distinct customer, location
    ''' and agreement number that has a recurring schedule due by the end date.
    ''' </summary>
    Private Sub BuildPostingList()
        Dim objProgress As New frmProgress

        objProgress.SetLabel("Loading Agreements...")
        objProgress.Show()
        objProgress.Refresh()

        ' The end date is put into the SQL text through Date.ToString, so its format follows the
        ' current culture.
        Dim szSQL As String = "NextDate <= '" & m_dtEndDate.ToString & "' and ServAgr.SAInactive = 0"
        If m_szCustomer.Length > 0 Then
            ' SQLStr is applied to the customer value before it is quoted into the SQL.
            szSQL = szSQL & " and ServAgr.CustNo = '" & modADOLib.SQLStr(m_szCustomer) & "'"
        End If
        Dim rs As New SolveTia.Recordset
        ' The join can return one row per AgrRecur record, so DISTINCT keeps a single row per
        ' agreement; the keyset cursor makes RecordCount available for the progress bar.
        rs.Open("SELECT DISTINCT ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo " & _
                "FROM AgrRecur INNER JOIN ServAgr ON AgrRecur.TransID = ServAgr.RecurSchedID " & _
                "WHERE " & szSQL & " ORDER BY ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Dim lRecCount As Integer = rs.RecordCount
        Dim lCounter As Integer = 0
        While Not rs.EOF
            lCounter += 1
            ' Example: record 3 of 8 gives 37.5, which CInt rounds to 38 percent.
            objProgress.Progress = CInt((lCounter / lRecCount) * 100)
            Dim objA As New Agreement
            objA.SetProperties(m_objProperties)
            ' An agreement whose Load fails is left out of the list without any message.
            If objA.Load(CStr(rs.Fields("CustNo").Value), CStr(rs.Fields("LocNo").Value), CStr(rs.Fields("AgrmtNo").Value)) Then
                m_Agreements.Add(objA)
            End If
            rs.MoveNext()
        End While
        rs.Close()
        objProgress.Close()
    End Sub
    ''' <summary>
    ''' Returns True with the indexes on an item that passes the end date and all set filters, or
    ''' False once the list is used up. A failing item calls MoveNextItem, which advances and calls
    ''' back into this function, so the search goes forward through mutual recursion. The loop then
    ''' rechecks the item found, which now passes.
    ''' </summary>
    Private Function FindValidScheduleItem() As Boolean
        Dim bOK As Boolean = False
        FindValidScheduleItem = True
        While Not bOK
            ' Assumes the indexes are valid, so it must not be called after MoveNextItem has
            ' returned False.
            Dim objA As Agreement = m_Agreements.Item(m_AgreementCount)
            Dim objS As AgreementRecur = objA.SchedRecur.Items(m_ScheduleItemCount)
            With objS
                ' The conditions are joined with And rather than AndAlso, so all four are
                ' evaluated; each filter passes when its string is empty. Example: with QueryTask
                ' empty and QuerySAType "X", only the date, customer and type checks matter.
                If (.NextDate <= m_dtEndDate) And _
                (String.IsNullOrEmpty(m_szCustomer) OrElse m_Agreements.Item(m_AgreementCount).Customer = m_szCustomer) And _
                (String.IsNullOrEmpty(m_szQuerySAType) OrElse m_Agreements.Item(m_AgreementCount).AgreementType = m_szQuerySAType) And _
                (String.IsNullOrEmpty(m_szQueryTask) OrElse objS.Task = m_szQueryTask) Then
                    bOK = True
                Else
                    'Go to the next schedule item
                    FindValidScheduleItem = MoveNextItem()
                    If FindValidScheduleItem = False Then
                        bOK = True
                    End If
                End If
            End With
        End While
    End Function
    ''' <summary>
    ''' Example: with index 1 on an agreement that has 2 items, the index becomes 2, which is not
    ''' less than 2, so it wraps to item 0 of the next agreement. Past the last agreement it returns
    ''' False and leaves m_AgreementCount equal to the list count.
    ''' </summary>
    Private Function MoveNextItem() As Boolean
        Dim bOK As Boolean = True
        m_ScheduleItemCount += 1
        If m_ScheduleItemCount >= m_Agreements.Item(m_AgreementCount).SchedRecur.Items.Count Then
            m_ScheduleItemCount = 0
            m_AgreementCount += 1
            If m_AgreementCount >= m_Agreements.Count Then
                bOK = False
            End If
        End If
        If bOK Then
            Return FindValidScheduleItem()
        Else
            Return bOK
        End If
    End Function
    ''' <summary>
    ''' Loads the current item into the labels, the contact grid and the description boxes, and
    ''' stores the task time and skill for Post; it returns False when the agreement has no task
    ''' matching the item.
    ''' </summary>
    Private Function FillFields() As Boolean
        Dim objA As Agreement = m_Agreements.Item(m_AgreementCount)
        Dim objS As AgreementRecur = objA.SchedRecur.Items(m_ScheduleItemCount)

        Dim objT As AgreementTasks = Nothing
        ' Takes the first task whose MasterTask equals the schedule item's Task.
        For Each objItem As AgreementTasks In objA.Tasks
            If objItem.MasterTask = objS.Task Then
                objT = objItem
                Exit For
            End If
        Next
        If objT Is Nothing Then
            modUtilsBase.ShowMessageBox("Could not find the scheduled task in the task collection for " & objA.Customer & " " & objA.Location & " " & objA.AgreementNumber, MsgBoxStyle.Critical, "Error")
            Return False
        End If
        'Get the master task because the scheduled task will be the one the checklist items were created with.
        Dim objTask As AgreementTasksBase.TaskItem = CType(objT.Tasks(0), AgreementTasksBase.TaskItem)

        With m_objCustomer
            ' The location number is set before Load so that the matching location is used when
            ' the customer loads.
            .Locations.LocNo = objA.Location
            .Load(objA.Customer)
        End With

        lblCustomer.Text = objA.Customer
        lblLocation.Text = objA.Location
        lblAgreement.Text = objA.AgreementNumber
        lblTask.Text = objS.Task
        lblType.Text = objA.AgreementType
        ' A Date equal to #12:00:00 AM# is treated as not set and leaves the label blank; the same
        ' rule applies to the expiration and contract dates.
        If objA.Renewal <> #12:00:00 AM# Then
            lblRenewDate.Text = objA.Renewal.ToShortDateString
        Else
            lblRenewDate.Text = ""
        End If
        If objA.Expiration <> #12:00:00 AM# Then
            lblExpireDate.Text = objA.Expiration.ToShortDateString
        Else
            lblExpireDate.Text = ""
        End If
        If objA.OriginalContract <> #12:00:00 AM# Then
            lblContractDate.Text = objA.OriginalContract.ToShortDateString
        Else
            lblContractDate.Text = ""
        End If

        If objA.Expiration <> #12:00:00 AM# Then
            ' The expired flag appears when the item falls on or after the expiration date.
            If objS.NextDate >= objA.Expiration Then
                lblExpired.Visible = True
            Else
                lblExpired.Visible = False
            End If
        Else
            lblExpired.Visible = False
        End If
        dePromDate.Value = objS.NextDate
        txtPromTime.Text = objS.ScheduleTime
        ctlAddress.SetConnection(m_objProperties.ConnectionObject)
        ctlAddress.Fill(objA.Customer, objA.Location, ctlAddressFrame.eDisplayType.NameAndLoc)
        ' Setting the row count to 1 clears the grid but keeps the header row.
        fgContacts.Rows.Count = 1
        If m_objCustomer.Locations.FindLocation(objA.Location) Then
            With m_objCustomer.Location
                ' Exactly six contact rows are always added, even when some contact slots are
                ' empty.
                For iContact As Integer = 0 To 5
                    Dim r As C1.Win.C1FlexGrid.Row = fgContacts.Rows.Add
                    r.Item("Contact") = .Contacts(iContact).Name
                    r.Item("Phone") = .Contacts(iContact).Phone
                    r.Item("Extension") = .Contacts(iContact).Extension
                    r.Item("EMail") = .Contacts(iContact).Email
                Next
                txtNotes.Text = .Notes
            End With
        End If
        lblShortDesc.Text = objS.TaskDescription
        txtLongDesc.Text = objTask.LongDesc
        m_szTaskTime = CStr(objTask.TaskTime)
        m_szTaskSkill = objTask.Skill
        Return True
    End Function
    ''' <summary>
    ''' Builds an AgreementPostDispatch from the current indexes and from the values the user may
    ''' have edited, namely the promise date, promise time and long description. Val turns
    ''' non-numeric task time text into 0. On failure the message is added to m_errors and kept in
    ''' m_error.
    ''' </summary>
    Public Function Post() As AgreementPostDispatch.PostResults
        Dim objPost As New AgreementPostDispatch

        With objPost
            .LogonName = m_szLogonName
            .LogonDate = m_dtLogonDate
            .SetProperties(m_objProperties)
            .Agreement = m_Agreements.Item(m_AgreementCount)
            .Customer = m_objCustomer
            .PromiseDate = CDate(dePromDate.Value)
            .PromiseTime = txtPromTime.Text
            .RecurScheduleIndex = m_ScheduleItemCount
            .TaskTime = CInt(Val(m_szTaskTime))
            .Notes = txtLongDesc.Text
            .Skill = m_szTaskSkill
            .StatusCode = m_szStatusCode
            Post = .Post
            If Post = AgreementPostDispatch.PostResults.Failed Then
                m_errors.Add("Customer " & m_objCustomer.Customer & " Location " & m_Agreements.Item(m_AgreementCount).Location & " Agreement " & m_Agreements.Item(m_AgreementCount).AgreementNumber & " " & .ErrorMessage)
                m_error = .ErrorMessage
            End If
        End With
    End Function
End Class
