''' <summary>
''' Dialog that asks for a split amount and accepts it only when it is above zero and below
''' MaxAmount. The caller sets MaxAmount, shows the dialog, and reads Amount after an OK result.
''' Load resets the control to zero, which overwrites any Amount set before the form is shown.
''' </summary>
Friend Class frmPayrollTimeEntryFlowSplit


    Public Property Amount() As Double
        Get
            Amount = ctlAmount.Value
        End Get
        Set(ByVal Value As Double)
            ctlAmount.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' With the default of zero, OK rejects every entry: zero or more fails the first check.
    ''' </summary>
    Private m_dblMaxAmount As Double = 0

    Public Property MaxAmount() As Double
        Get
            Return m_dblMaxAmount
        End Get
        Set(ByVal dblValue As Double)
            m_dblMaxAmount = dblValue
        End Set
    End Property

    Private Sub frmPayrollTimeEntryFlowSplit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ctlAmount.Value = 0

    End Sub


    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        ShowHelp("")
    End Sub


    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' The upper bound is exclusive and is checked first. With MaxAmount 8, an entry of 8 is
        ' rejected and 7.5 is accepted.
        If ctlAmount.Value >= m_dblMaxAmount Then
            ShowMessageBox("You must enter a value less then " & m_dblMaxAmount.ToString, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Entry Error")
        ElseIf ctlAmount.Value <= 0 Then
            ShowMessageBox("You must enter a value greater then zero", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Entry Error")
        Else
            ' Only a valid entry closes the form with OK. On an error the message shows and the
            ' form stays open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub


    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
