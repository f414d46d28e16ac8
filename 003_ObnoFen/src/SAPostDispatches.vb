''' <summary>
''' The choices for posting agreement schedules to dispatch: visits due up to a date, optionally
''' only one agreement type, task or customer, the invoice form, and whether to stop at each
''' dispatch. ShowDialog is True when the user chose OK.
''' </summary>
Public Class SAPostDispatches
    Private m_objProperties As ESCProperties

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property LogonDate As Date = Now.Date
    Public Property PauseForEach As Boolean
    Public Property EndDate As Date
    Public Property AgreementType As String = ""
    Public Property Task As String = ""
    Public Property Customer As String = ""
    Public Property InvoiceForm As String = ""

    Public Sub SetProperties(ByVal objProperties As ESCProperties)
        m_objProperties = objProperties
        For Each cb As ctlADOFillCombo In New ctlADOFillCombo() {cbType, cbTask, cbForm}
            cb.SetConnection(m_objProperties.ConnectionObject)
        Next
        cbType.FillNameValue("SELECT DISTINCT [AgrmtType] AS [Name], [AgrmtType] AS [Value], 0 AS Inactive FROM [ServAgr] WHERE [AgrmtType] > '' ORDER BY [AgrmtType]")
        cbTask.FillNameValue("SELECT DISTINCT [Task] AS [Name], [Task] AS [Value], 0 AS Inactive FROM [AgrRecur] WHERE [Task] > '' ORDER BY [Task]")
        cbForm.FillNameValue(ctlADOFillCombo.FillTypeEnum.InvoiceFormList)
        tbCustomer.SetProperties(m_objProperties)
        tbCustomer.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerOnly
    End Sub

    Public Shadows Function ShowDialog() As Boolean
        dteEndDate.Value = LogonDate
        Return MyBase.ShowDialog() = DialogResult.OK
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        EndDate = IIf(IsDate(dteEndDate.Value), CDate(dteEndDate.Value).Date, LogonDate)
        AgreementType = cbType.Value
        Task = cbTask.Value
        Customer = tbCustomer.Value & ""
        InvoiceForm = cbForm.Value
        PauseForEach = chkPause.Checked
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
