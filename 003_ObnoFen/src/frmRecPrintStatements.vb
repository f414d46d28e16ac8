''' <summary>
''' Dialog that collects statement-printing options: a customer range, a statement period, a message
''' and an aging choice. The caller must call SetPropertiesObject and set LogonDate before showing
''' it, because loading passes the properties object to both customer selectors and uses the logon
''' date for the default period. Print closes with OK only when the period box is not empty. Exit
''' closes with Cancel, and the caller then reads the read-only properties.
''' </summary>
Friend Class frmRecPrintStatements
    Private m_objProperties As RENBEDORProperties = Nothing
    Private m_dtLogonDate As DateTime = Nothing

    Property LogonDate() As DateTime
        Get
            LogonDate = m_dtLogonDate
        End Get
        Set(ByVal Value As DateTime)
            m_dtLogonDate = Value
        End Set
    End Property

    Public Sub SetPropertiesObject(ByVal objProp As RENBEDORProperties)
        m_objProperties = objProp
    End Sub

    Public ReadOnly Property CustFrom() As String
        Get
            CustFrom = Me.objCustomerFrom.Text
        End Get
    End Property
    Public ReadOnly Property CustTo() As String
        Get
            CustTo = Me.objCustomerTo.Text
        End Get
    End Property

    Public ReadOnly Property Period() As String
        Get
            Period = Me.txtStatementPeriod.Text.Trim
        End Get
    End Property

    Public ReadOnly Property Message() As String
        Get
            Message = Me.txtStatementMessage.Text.Trim
        End Get
    End Property

    Public ReadOnly Property Aging() As String
        Get
            Aging = Me.cbSelectAging.Text
        End Get
    End Property

    Private Sub frmRecPrintStatements_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    Private Sub Initialize()
        With objCustomerFrom
            .SetProperties(m_objProperties)
        End With

        With objCustomerTo
            .SetProperties(m_objProperties)
        End With

        ' The aging choice defaults to "All", and the period defaults to the logon date's month
        ' and year in MM/yyyy form.
        Me.cbSelectAging.Text = "All"
        Me.txtStatementPeriod.Text = Format(LogonDate, "MM/yyyy")
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Print Statements")
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' Only an empty box is rejected, and the form stays open so the period can be entered.
        If txtStatementPeriod.TextLength = 0 Then
            modUtilsBase.ShowMessageBox("You must select a period", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' OK tells the ShowDialog caller that the read-only properties hold the choices to print
        ' with.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtStatementPeriod_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatementPeriod.Leave
        ' When focus leaves the box, the typed period is rewritten by FormatPeriod, with the logon
        ' date's short date string as its second argument.
        txtStatementPeriod.Text = StringFormatVB.FormatPeriod(txtStatementPeriod.Text, m_dtLogonDate.ToShortDateString)
    End Sub

    Private Sub objCustomerFrom_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles objCustomerFrom.LoadCustomer
        ' The location argument is ignored, and only the customer code becomes the selector's
        ' value.
        Me.objCustomerFrom.Value = szCustomer
    End Sub

    Private Sub objCustomerTo_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles objCustomerTo.LoadCustomer
        Me.objCustomerTo.Value = szCustomer
    End Sub
End Class
