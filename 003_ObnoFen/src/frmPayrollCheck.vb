Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' One payroll check: its earnings and the taxes and deductions held back, with gross and net pay.
''' A check of a payroll run (SetCheck) is reviewed and its amounts changed in place; on its own
''' the form works out the check of the chosen employee for the pay period up to the check date and
''' hands it to the payroll run to be written.
''' </summary>
Friend Class frmPayrollCheck

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_Check As PayrollCalculateCheck
    Private m_szUser As String = ""
    Private m_szServiceLogin As String = ""
    Private m_LogonDate As Date = Today
    Private m_CheckDate As Date = Today
    Private m_eMode As IPayrollCheck.PayrollCheckMode = IPayrollCheck.PayrollCheckMode.Normal

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub SetCheck(ByVal Check As PayrollCalculateCheck)
        m_Check = Check
    End Sub

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Property ServiceLogin() As String
        Get
            Return m_szServiceLogin
        End Get
        Set(ByVal Value As String)
            m_szServiceLogin = Value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
            m_CheckDate = Value
        End Set
    End Property

    Public Property CheckDate() As Date
        Get
            Return m_CheckDate
        End Get
        Set(ByVal Value As Date)
            m_CheckDate = Value
        End Set
    End Property

    ''' <summary>Normal, or Backload (a check paid outside the program, entered for the records).</summary>
    Public Property CheckMode() As IPayrollCheck.PayrollCheckMode
        Get
            Return m_eMode
        End Get
        Set(ByVal Value As IPayrollCheck.PayrollCheckMode)
            m_eMode = Value
        End Set
    End Property

    ''' <summary>Shows the check handed in, or the employee and period to work one out.</summary>
    Public Sub InitializeInterface()
        cbEmployee.SetConnection(m_Conn)
        cbEmployee.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee, "", "", False)
        dtFrom.Value = m_CheckDate.AddDays(-7)
        If m_Check IsNot Nothing Then
            cbEmployee.Value = m_Check.EmployeeNumber
            cbEmployee.Enabled = False
            dtFrom.Enabled = False
        End If
        Me.Text = IIf(m_eMode = IPayrollCheck.PayrollCheckMode.Backload, "Payroll Check (entered for the records)", "Payroll Check") & " " & m_CheckDate.ToShortDateString
        FillCheck()
    End Sub

    Private Sub FillCheck()
        fgEarnings.Rows.Count = 1
        fgTaxes.Rows.Count = 1
        If m_Check Is Nothing Then
            lblTotals.Text = ""
            Exit Sub
        End If
        For Each e As PayrollEarning In m_Check.Earnings
            Dim r As Row = fgEarnings.Rows.Add()
            r("PayItemName") = e.PayItemName
            r("Quantity") = e.Quantity
            r("Rate") = e.Rate
            r("Amount") = e.Amount
        Next
        For Each t As PayrollTax In m_Check.Taxes
            Dim r As Row = fgTaxes.Rows.Add()
            r("PayItemName") = t.PayItemName
            r("Amount") = t.Amount
        Next
        lblTotals.Text = "Gross " & Format(m_Check.GrossAmount, "#,##0.00") & "    Net " & Format(m_Check.NetAmount, "#,##0.00")
    End Sub

    ''' <summary>An amount changed goes into the check; hours or rate work out an earning again.</summary>
    Private Sub fgEarnings_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgEarnings.AfterEdit, fgTaxes.AfterEdit
        If m_Check Is Nothing Then Exit Sub
        Dim grid As C1FlexGrid = sender
        Dim r As Row = grid.Rows(e.Row)
        ' Grid lines follow the check's earnings and taxes in order.
        If grid Is fgEarnings And e.Row <= m_Check.Earnings.Count Then
            Dim pe As PayrollEarning = m_Check.Earnings(e.Row - 1)
            pe.Quantity = Val(r("Quantity") & "")
            pe.Rate = Val(r("Rate") & "")
            If grid.Cols(e.Col).Name <> "Amount" Then r("Amount") = Math.Round(pe.Quantity * pe.Rate, 2)
            pe.Amount = Val(r("Amount") & "")
        ElseIf grid Is fgTaxes And e.Row <= m_Check.Taxes.Count Then
            CType(m_Check.Taxes(e.Row - 1), PayrollTax).Amount = Val(r("Amount") & "")
        End If
        FillCheck()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        fgEarnings.FinishEditing()
        fgTaxes.FinishEditing()
        If m_Check Is Nothing Then
            ' On its own: the employee's check of the period goes to a payroll run to be written.
            If Len(cbEmployee.Value) = 0 Or Not IsDate(dtFrom.Value) Then
                ShowMessageBox("Please choose the employee and the start of the pay period.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            Dim run As New frmPayrollProcessChecks
            run.SetConnection(m_Conn)
            run.SetProperties(m_Prop)
            run.CurrentUser = m_szUser
            run.ServiceLogin = m_szServiceLogin
            run.DateStart = CDate(dtFrom.Value)
            run.DateEnd = m_CheckDate
            run.CheckDate = m_CheckDate
            Dim nv As New JournalRelationalNameValue
            nv.SetConnection(m_Conn, "Payroll check")
            run.BankAccount = nv.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propPayrollCheckingAcct))
            Dim je As New JournalEntry
            je.SetConnection(m_Conn)
            run.FinPeriod = je.PeriodFromDate(m_CheckDate)
            run.PeriodType = CInt(Val(CStr(ScalarParams(m_Conn, 0, "SELECT [PayPeriodType] FROM [Employee] WHERE [EmpNo] = ?", CStr(cbEmployee.Value)))))
            If Not run.ProcessEmployee(CStr(cbEmployee.Value)) Then
                run.Dispose()
                Exit Sub
            End If
            run.Show()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
