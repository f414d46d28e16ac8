''' <summary>
''' Displays a customer's receivable statement by handing logon details, the accounting-system
''' objects and the shared properties to the embedded statement control, then refilling it. Each
''' path that changes what is shown ends in LoadCustomer: picking a customer, stepping a month,
''' toggling history, or Initialize. SetProperties passes the connection to the address frame, so it
''' has to run before a load fills that frame. The statement control's Period string drives both the
''' period label and month navigation.
''' </summary>
Friend Class frmReceivablesDispStatement

    Private m_Prop As ESCProperties
    Private m_objPT As PeachtreeInt = Nothing
    Private m_objQB As QBInterface = Nothing
    Private m_LogonDate As Date
    Private m_LogonName As String = ""

    Public Sub DisableDrillDown()
        ctlStatement.DisableDrillDown()
    End Sub

    Public Property LogonName() As String
        Set(ByVal Value As String)
            m_LogonName = Value
            ' The value is kept here and also copied into the statement control, so the control
            ' shows it without asking the form.
            ctlStatement.LogonName = Value
        End Set
        Get
            LogonName = m_LogonName
        End Get
    End Property

    Public Property LogonDate() As Date
        Set(ByVal Value As Date)
            m_LogonDate = Value
            ctlStatement.LogonDate = m_LogonDate
        End Set
        Get
            LogonDate = m_LogonDate
        End Get
    End Property

    Public Property CustNo() As String
        Set(ByVal Value As String)
            txtCustNo.Value = Value
        End Set
        Get
            CustNo = txtCustNo.Value
        End Get
    End Property

    Public Sub LoadCustomer()

        ' With no customer number nothing is refilled, and the period label keeps whatever text it
        ' already had.
        If Not String.IsNullOrEmpty(txtCustNo.Value) Then
            ctlStatement.Customer = txtCustNo.Value

            ctlStatement.Fill()
            objAddressFrame.Fill(txtCustNo.Value, True)
            ' The label is updated after Fill, so it reflects the Period and history mode the
            ' control holds after reloading.
            DisplayCurMonth()
        End If
    End Sub

    Sub SetQuickBooksObject(ByRef QB As QBInterface)
        m_objQB = QB
        ctlStatement.SetQuickBooksObject(m_objQB)
    End Sub

    Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        m_objPT = PT
        ctlStatement.SetPeachtreeObject(m_objPT)
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)

        m_Prop = Prop
        ctlStatement.SetProperties(m_Prop)

        txtCustNo.SetProperties(m_Prop)
        'Set searchtype to customeronly
        txtCustNo.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerOnly

        ' The address frame is given its connection here, which is why SetProperties must come
        ' before any load.
        objAddressFrame.SetConnection(m_Prop.ConnectionObject)

    End Sub

    Public Sub Initialize()
        ' Clearing the label first means it stays blank if no customer is set yet and LoadCustomer
        ' skips the fill.
        lblPeriodDisplay.Text = ""
        ctlStatement.Initialize()

        LoadCustomer()
    End Sub

    Private Sub txtCustNo_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles txtCustNo.LoadCustomer
        ' The customer from the search event is written back into the box first, because
        ' LoadCustomer reads the box and not the event argument.
        txtCustNo.Value = szCustomer

        LoadCustomer()

    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        ctlStatement.Email()
    End Sub

    Private Sub DisplayCurMonth()

        If Not ctlStatement.DisplayHistory Then
            ' Period holds the year in its first four characters and the month after them, so the
            ' label reads month/year.
            lblPeriodDisplay.Text = "Statement for " & Mid$(ctlStatement.Period, 5) & "/" & Mid$(ctlStatement.Period, 1, 4)
        Else
            lblPeriodDisplay.Text = "Receivable History"
        End If


    End Sub
    Private Sub btnEntireHist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntireHist.Click

        ' The month buttons are disabled in history mode, since stepping a month only matters for
        ' a single-month statement.
        If Not ctlStatement.DisplayHistory Then
            ctlStatement.DisplayHistory = True
            btnEntireHist.Text = "Monthly"

            btnPreviousMonth.Enabled = False
            btnNextMonth.Enabled = False

        Else
            ctlStatement.DisplayHistory = False
            btnEntireHist.Text = "Entire History"
            btnPreviousMonth.Enabled = True
            btnNextMonth.Enabled = True
        End If

        LoadCustomer()
        txtCustNo.Focus()
    End Sub


    Private Sub btnPreviousMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviousMonth.Click
        Dim szWrk As String
        Dim dtWork As Date
        szWrk = ctlStatement.Period
        ' CInt raises an error if Period is not numeric in these positions, so the click would
        ' fail before any date is built.
        dtWork = New Date(CInt(Mid$(szWrk, 1, 4)), CInt(Mid$(szWrk, 5)), 1)
        ' AddMonths rolls the year over, so stepping back from month 1 gives month 12 of the year
        ' before.
        dtWork = dtWork.AddMonths(-1)
        ' The new month goes to the control's LogonDate, not this form's m_LogonDate, so the
        ' form's LogonDate property keeps its first value.
        ctlStatement.LogonDate = dtWork

        LoadCustomer()
        txtCustNo.Focus()
    End Sub
    Private Sub btnNextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextMonth.Click
        Dim szWrk As String
        Dim dtWork As Date
        szWrk = ctlStatement.Period
        dtWork = New Date(CInt(Mid$(szWrk, 1, 4)), CInt(Mid$(szWrk, 5)), 1)
        dtWork = dtWork.AddMonths(1)
        ctlStatement.LogonDate = dtWork

        LoadCustomer()
        txtCustNo.Focus()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Display Statements")
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ctlStatement.Print()
    End Sub

End Class
