' Collects what a payroll run needs before its checks are calculated: the bank account, the pay
' period type, the period dates and the check date, all read back through read-only properties
' once the dialog returns true. SetConnection and SetProperties must come before ShowDialog,
' because Load fills the account list from the connection and defaults it to the payroll checking
' account property.
Option Strict Off
Option Explicit On

''' <summary>
''' What a payroll run needs before the checks are worked out: the bank account they are drawn
''' on, the pay period type and dates, and the check date (its financial period follows).
''' </summary>
Public Class PayrollChecksBegin
    Implements IPayrollChecksBegin

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties

    Public Sub SetConnection(ByRef Conn As Object) Implements IPayrollChecksBegin.SetConnection
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As Object) Implements IPayrollChecksBegin.SetProperties
        m_Prop = Prop
    End Sub

    Public ReadOnly Property BankAccount() As String Implements IPayrollChecksBegin.BankAccount
        Get
            Return CStr(cbAccount.Value)
        End Get
    End Property

    Public ReadOnly Property FromDate() As Date Implements IPayrollChecksBegin.FromDate
        Get
            Return CDate(dtFrom.Value)
        End Get
    End Property

    Public ReadOnly Property ToDate() As Date Implements IPayrollChecksBegin.ToDate
        Get
            Return CDate(dtTo.Value)
        End Get
    End Property

    Public ReadOnly Property PayPeriod() As PRPayPeriodType Implements IPayrollChecksBegin.PayPeriod
        Get
            ' Under Option Strict Off, the selected combo item is converted to PRPayPeriodType on
            ' return.
            Return cbPayPeriod.SelectedItem
        End Get
    End Property

    Public ReadOnly Property CheckDate() As Date Implements IPayrollChecksBegin.CheckDate
        Get
            Return CDate(dtCheck.Value)
        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new JournalEntry and maps the current check date to its financial period,
    ''' so it needs the connection to be set.
    ''' </summary>
    Public ReadOnly Property FinPeriod() As String Implements IPayrollChecksBegin.FinPeriod
        Get
            Dim je As New JournalEntry
            je.SetConnection(m_Conn)
            Return je.PeriodFromDate(CheckDate)
        End Get
    End Property

    ''' <summary>
    ''' Returns true only when the user confirmed with OK; closing the window any other way gives
    ''' false.
    ''' </summary>
    Public Overloads Function ShowDialog() As Boolean Implements IPayrollChecksBegin.ShowDialog
        Return MyBase.ShowDialog() = System.Windows.Forms.DialogResult.OK
    End Function

    Private Sub PayrollChecksBegin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbAccount.SetConnection(m_Conn)
        cbAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.AccountWithTotalling, "", "", False)
        Dim nv As New JournalRelationalNameValue
        nv.SetConnection(m_Conn, "Payroll")
        cbAccount.Value = nv.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propPayrollCheckingAcct))
        ' Every PRPayPeriodType value is offered, and the first one is selected by default.
        For Each p As PRPayPeriodType In [Enum].GetValues(GetType(PRPayPeriodType))
            cbPayPeriod.Items.Add(p)
        Next
        cbPayPeriod.SelectedIndex = 0
        ' The defaults cover the seven days ending yesterday. A run on a Wednesday, for example,
        ' covers last Wednesday to this Tuesday, with the check dated today.
        dtFrom.Value = Today.AddDays(-7)
        dtTo.Value = Today.AddDays(-1)
        dtCheck.Value = Today
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Len(cbAccount.Value) = 0 Or Not IsDate(dtFrom.Value) Or Not IsDate(dtTo.Value) Or Not IsDate(dtCheck.Value) Then
            ShowMessageBox("Please choose the bank account and enter the period and the check date.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' The dialog stays open until the start date is on or before the end date.
        If FromDate > ToDate Then
            ShowMessageBox("The period ends before it begins.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
