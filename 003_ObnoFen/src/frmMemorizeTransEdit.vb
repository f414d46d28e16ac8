' Dialog for editing a memorized transaction's name, balance, active flag and recurrence schedule,
' working directly on the object assigned through the MemorizedTransaction property. On load it
' copies the object's values into the controls, and on OK it validates and writes them back. The
' embedded recurrence control is given the same RecurObject. Start-date and schedule changes
' refresh the next-occurrence box by recomputing from that shared object. The form grows or
' shrinks vertically as the recurring checkbox toggles the recurrence panel.
Imports Infragistics.Win.UltraWinEditors

<Global.System.Serializable()> _
Public Class frmMemorizeTransEdit

    ''' <summary>
    ''' Must be set by the caller before the form loads. LoadScreen and SaveScreen do nothing when
    ''' it is Nothing, and the values are edited in place rather than on a copy.
    ''' </summary>
    Private m_objMemorizedTransaction As MemorizedTransaction = Nothing

    ''' <summary>
    ''' Designer height of pnlRecur, captured once so the form can be resized to fit it while the
    ''' panel is hidden.
    ''' </summary>
    Private m_iPanelRecurInitialSize As Integer = 0
    ''' <summary>
    ''' Height of the window frame and title bar, so stacked panel heights can be turned into a
    ''' total window height.
    ''' </summary>
    Private m_iBorderHeight As Integer = 0

    ''' <summary>
    ''' Shows the agreement reserve panel and makes the balance read-only. Callers invoke it in
    ''' addition to the normal load path.
    ''' </summary>
    Public Sub EnableAgreementReserve()
        pnlAgrReserve.Visible = True
        tbBalance.ReadOnly = True
        Me.Text = "Agreement Reserve"

    End Sub

    ''' ****************************************************************
    ''' <summary>
    ''' The updated properties of the Recur object coming in on this form
    ''' </summary>
    ''' ****************************************************************
    Public Property MemorizedTransaction() As MemorizedTransaction
        Get
            Return m_objMemorizedTransaction
        End Get
        Set(ByVal Value As MemorizedTransaction)
            m_objMemorizedTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Initialize must run before LoadScreen: setting chkRecurring there raises CheckedChanged,
    ''' which calls SizeScreen and needs the captured sizes.
    ''' </summary>
    Private Sub frmMemorizeTransEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Initialize()

        LoadScreen()

    End Sub

    Private Sub Initialize()

        m_iPanelRecurInitialSize = pnlRecur.Size.Height
        m_iBorderHeight = Me.Height - Me.ClientRectangle.Size.Height

        SizeScreen()

    End Sub

    Private Sub SizeScreen()

        If chkRecurring.Checked Then
            pnlRecur.Visible = True
            ' For example, a top of 100, a recurrence panel of 200, a bottom of 50 and a border of
            ' 30 give a window 380 high; unchecked it would be 180.
            Me.Height = pnlTop.Height + m_iPanelRecurInitialSize + pnlBottom.Height + m_iBorderHeight
        Else
            pnlRecur.Visible = False
            Me.Height = pnlTop.Height + pnlBottom.Height + m_iBorderHeight
        End If

    End Sub

    Private Sub LoadScreen()

        If m_objMemorizedTransaction IsNot Nothing Then
            txtName.Text = m_objMemorizedTransaction.TransactionName
            ' Always shown with two decimals, for example 5 becomes 5.00.
            tbBalance.Text = Format(m_objMemorizedTransaction.RecurObject.Balance, "0.00")
            ' DateTime.MinValue stands for no date and is shown as an empty editor by assigning
            ' DBNull.
            If m_objMemorizedTransaction.RecurObject.EndDate = DateTime.MinValue Then
                dteEndDate.Value = System.DBNull.Value
            Else
                dteEndDate.Value = m_objMemorizedTransaction.RecurObject.EndDate
            End If
            If m_objMemorizedTransaction.RecurObject.StartDate = DateTime.MinValue Then
                dteStart.Value = System.DBNull.Value
            Else
                dteStart.Value = m_objMemorizedTransaction.RecurObject.StartDate
            End If
            tbOccurrances.Text = m_objMemorizedTransaction.RecurObject.MaxOccurances.ToString
            ' The checkbox shows the inverse of the Inactive flag.
            chkActive.Checked = IIf(m_objMemorizedTransaction.Inactive, False, True)
            chkRecurring.Checked = m_objMemorizedTransaction.Scheduled
            ctlMemRecur.RecurObject = m_objMemorizedTransaction.RecurObject
            ' A range value not matched here leaves all four radio buttons as designed.
            Select Case m_objMemorizedTransaction.RecurObject.RecurRange
                Case ObnoFen.Recur.RecurRangeType.DecliningBalance
                    rbDeclining.Checked = True
                Case ObnoFen.Recur.RecurRangeType.EndAfterXOccurances
                    rbNOccurrances.Checked = True
                Case ObnoFen.Recur.RecurRangeType.EndDate
                    rbEndDate.Checked = True
                Case ObnoFen.Recur.RecurRangeType.NoEndDate
                    rbNoEnd.Checked = True
            End Select

            'Get next occurance
            UpdateNextOccurance()

        End If

    End Sub

    ''' <summary>
    ''' Writes control values back into the shared object. Radio buttons are tested in a fixed
    ''' order, and if none is checked the range falls back to NoEndDate.
    ''' </summary>
    Private Sub SaveScreen()

        If m_objMemorizedTransaction IsNot Nothing Then

            m_objMemorizedTransaction.TransactionName = txtName.Text

            ' Val reads the leading number, so "12.5x" saves 12.5 and text with no number saves 0.
            m_objMemorizedTransaction.RecurObject.Balance = Val(tbBalance.Text)
            m_objMemorizedTransaction.RecurObject.EndDate = dteEndDate.Value
            m_objMemorizedTransaction.RecurObject.StartDate = dteStart.Value
            m_objMemorizedTransaction.RecurObject.MaxOccurances = Val(tbOccurrances.Text)
            m_objMemorizedTransaction.Inactive = IIf(chkActive.Checked, False, True)
            m_objMemorizedTransaction.Scheduled = chkRecurring.Checked
            ctlMemRecur.SaveScreen()
            If rbDeclining.Checked Then
                m_objMemorizedTransaction.RecurObject.RecurRange = ObnoFen.Recur.RecurRangeType.DecliningBalance
            ElseIf rbNOccurrances.Checked Then
                m_objMemorizedTransaction.RecurObject.RecurRange = ObnoFen.Recur.RecurRangeType.EndAfterXOccurances
            ElseIf rbEndDate.Checked Then
                m_objMemorizedTransaction.RecurObject.RecurRange = ObnoFen.Recur.RecurRangeType.EndDate
            Else
                m_objMemorizedTransaction.RecurObject.RecurRange = ObnoFen.Recur.RecurRangeType.NoEndDate
            End If
        End If

    End Sub

    ''' <summary>
    ''' Validation order is name first, then balance; only when both pass is the object updated and
    ''' the dialog closed with OK.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If txtName.Text.Trim = "" Then
            ShowMessageBox("You must fill in a name for this transaction", vbCritical, "Name Error")
            txtName.Focus()
        ElseIf Val(tbBalance.Text) < 0.0# Then
            ShowMessageBox("You must fill in a balance greather then or equal to zero for this transaction", vbCritical, "Balance Error")
            tbBalance.Focus()
        Else
            SaveScreen()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Errors raised while recalculating are ignored here, so a change in the recurrence control
    ''' never interrupts the user.
    ''' </summary>
    Private Sub ctlMemRecur_NextOccuranceChanged(ByVal szNextOccurance As String) Handles ctlMemRecur.NextOccuranceChanged

        Try

            UpdateNextOccurance()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Computes the next date from the shared RecurObject after pushing the on-screen start date
    ''' into it. That write happens even if the dialog is later cancelled.
    ''' </summary>
    Private Sub UpdateNextOccurance()
        Dim dteNext As DateTime

        Try

            m_objMemorizedTransaction.RecurObject.StartDate = dteStart.Value
            'Get next occurance
            dteNext = m_objMemorizedTransaction.RecurObject.GetNextOccurance
            ' MinValue is how GetNextOccurance reports no computable date, and it gets the same
            ' text as an exception.
            If dteNext = DateTime.MinValue Then
                tbNext.Text = "Unable to calculate"
            Else
                tbNext.Text = dteNext.ToShortDateString
            End If

        Catch ex As Exception
            tbNext.Text = "Unable to calculate"
        End Try


    End Sub

    ''' ****************************************************************
    ''' <summary>
    ''' Recalculate the next occurance date
    ''' </summary>
    ''' ****************************************************************
    Private Sub dteStart_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteStart.AfterCloseUp

        ' The recurrence control's SaveScreen runs before the recalculation, both here and on
        ' Leave, so a picked date and a typed date refresh the same way.
        ctlMemRecur.SaveScreen()

        'Recalculate next occurance
        UpdateNextOccurance()

    End Sub

    ''' ****************************************************************
    ''' <summary>
    ''' Recalculate the next occurance date
    ''' </summary>
    ''' ****************************************************************
    Private Sub dteStart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteStart.Leave

        ctlMemRecur.SaveScreen()

        'Recalculate next occurance
        UpdateNextOccurance()

    End Sub

    ''' <summary>
    ''' Reads and writes the amortization editor directly. It is not stored in the memorized
    ''' transaction by SaveScreen.
    ''' </summary>
    Public Property AmortAmount() As Double
        Get
            Return tbAmortAmount.Value
        End Get
        Set(ByVal Value As Double)
            tbAmortAmount.Value = Value

        End Set

    End Property

    Private Sub cmdSaveDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveDefaults.Click


    End Sub

    ''' <summary>
    ''' Fires both when the user toggles the box and when LoadScreen sets it, keeping the window
    ''' height in step.
    ''' </summary>
    Private Sub chkRecurring_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRecurring.CheckedChanged

        SizeScreen()

    End Sub

End Class
