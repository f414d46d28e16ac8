''' <summary>
''' Start dialog for a reconciliation that collects the account, statement date, beginning balance
''' and ending balance. Create stores the properties and user, and Load uses that connection to fill
''' the account list from the chart of accounts. The StatementDate and balance setters write only to
''' the controls, while every getter returns a field that btnBegin_Click fills. The getters
''' therefore reflect the user's entries only after Begin passes validation. Leaving the account box
''' looks up the account's last reconciled ending balance and shows it as the beginning balance,
''' with the sign flipped for liability categories.
''' </summary>
Public Class frmLedgerReconcileBegin

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private m_Prop As ESCProperties
    Private m_Account As String = ""
    Private m_BeginBal As Double = 0
    Private m_EndBal As Double = 0
    Private m_Date As Date = Nothing
    Private m_User As String

    ''' <summary>
    ''' Load and cbAccount_Leave both read m_Prop.ConnectionObject, so m_Prop must be set through
    ''' this factory before the form loads.
    ''' </summary>
    Public Shared Function Create(ByRef Prop As ESCProperties, ByVal User As String) As frmLedgerReconcileBegin
        ' factory method
        Dim Dlg As New frmLedgerReconcileBegin

        Dlg.m_Prop = Prop
        Dlg.m_User = User
        Return Dlg
    End Function

    Public Property Account() As String
        Get
            Account = m_Account
        End Get
        Set(ByVal Value As String)
            m_Account = Value
        End Set
    End Property

    Public Property StatementDate() As Date
        Get
            StatementDate = m_Date
        End Get
        Set(ByVal Value As Date)
            ' Date.MinValue, the default for an unset Date, leaves the picker at its own current
            ' value.
            If Value <> Date.MinValue Then
                dtpDate.Value = Value
            End If
        End Set
    End Property

    Public Property BeginningBalance() As Double
        Get
            BeginningBalance = m_BeginBal
        End Get
        Set(ByVal Value As Double)
            ' A zero balance shows as an empty box, and any other value keeps two decimals. For
            ' example, 1234.5 becomes "1234.50".
            If Value <> 0# Then
                txtBeginBal.Text = Format(Value, "######0.00")
            Else
                txtBeginBal.Text = ""
            End If
        End Set
    End Property

    Public Property EndingBalance() As Double
        Get
            EndingBalance = m_EndBal
        End Get
        Set(ByVal Value As Double)
            If Value <> 0# Then
                txtEndingBal.Text = Format(Value, "######0.00")
            Else
                txtEndingBal.Text = ""
            End If
        End Set
    End Property

    Private Sub AmountValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndingBal.Validating, txtBeginBal.Validating
        ' Val reads the leading number, so "12abc" becomes "12.00" and an empty box becomes
        ' "0.00".
        sender.Text = Format(Val(sender.Text), "######0.00")
    End Sub

    Private Sub frmLedgerReconcileBegin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' fill combo boxes

        With cbAccount
            .ClearNameValue()
            .SetConnection(m_Prop.ConnectionObject)
            ' Each item shows the account number and description with AccountID as its value. Only
            ' rows of type 'S' whose ID is "01", "08" or "09" are listed.
            .FillNameValue("SELECT Account + ' ' + [Desc] AS [Name], AccountID AS [Value], Inactive FROM ViewChartOfAccounts " & _
                           "WHERE [Type] = 'S' and ([ID] = '" & Format(1, "00") & "' or [ID] = '" & Format(8, "00") & "' or [ID] = '" & _
                           Format(9, "00") & "') ORDER BY [ID], Account", True, False)

            ' The account is preselected only if it was set before the form loaded.
            If m_Account.Length > 0 Then
                .Value = m_Account
            End If
        End With
    End Sub

    Private Sub btnBegin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBegin.Click
        ' The date is checked before the account. Either failure shows a message and leaves the
        ' dialog open with the fields unchanged.
        If dtpDate.Value Is Nothing Then
            ShowMessageBox("The date is required", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

        If cbAccount.Value.Length = 0 Then
            ShowMessageBox("You must select an account to reconcile.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        m_Account = cbAccount.Value
        ' Val turns a blank box into 0.
        m_BeginBal = Val(txtBeginBal.Text)
        m_EndBal = Val(txtEndingBal.Text)
        m_Date = dtpDate.Value
        ' The fields are committed only here, and setting DialogResult closes the modal dialog
        ' with OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cbAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAccount.SelectedIndexChanged

    End Sub

    Private Sub cbAccount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAccount.Leave
        If cbAccount.Value.Length > 0 Then
            Dim beginBal As Double = 0.0
            Dim rst As New SolveTia.Recordset
            With rst
                ' Single quotes in the account ID are doubled. If no row is found, beginBal stays
                ' 0.
                .Open("SELECT ReconEndBal FROM COA WHERE AccountID = '" & Replace(cbAccount.Value, "'", "''") & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    beginBal = rst.Fields("ReconEndBal").Value
                End If
                .Close()
            End With

            Dim j As New JournalEntry()

            j.SetConnection(m_Prop.ConnectionObject)
            j.SetProperties(m_Prop)
            j.CurrentUser = m_User

            ' For liability categories the stored balance is negated, so a stored 500 shows as
            ' "-500.00".
            Select Case j.AccountCategory(cbAccount.Value)
                Case ILedger.AccountCategoryEnum.eAccountCatOtherCurrentLiab, ILedger.AccountCategoryEnum.eAccountCatLongTermLiab
                    txtBeginBal.Text = Format(-beginBal, "######0.00")
                Case Else
                    txtBeginBal.Text = Format(beginBal, "######0.00")
            End Select

            j.Dispose()
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Reconcile Account")
    End Sub
End Class
