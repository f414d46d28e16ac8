''' <summary>
''' Dialog for choosing which parts to include when memorizing service agreements. Each Boolean
''' property reads or writes one check box directly, so a caller can preset the choices before
''' showing the form and read them back afterwards. OK closes the form with DialogResult.OK only
''' when at least one box is checked. Cancel closes it with DialogResult.Cancel.
''' </summary>
Friend Class frmServAgrTempOpt
  Public Property DefaultValues() As Boolean
    Get
      Return chkDefault.Checked
    End Get
    Set(ByVal value As Boolean)
      chkDefault.Checked = value
    End Set
  End Property
  Public Property TaskSched() As Boolean
    Get
      Return chkTaskSched.Checked
    End Get
    Set(ByVal value As Boolean)
      chkTaskSched.Checked = value
    End Set
  End Property
  Public Property Estimate() As Boolean
    Get
      Return chkEstimate.Checked
    End Get
    Set(ByVal value As Boolean)
      chkEstimate.Checked = value
    End Set
  End Property
  Public Property InvSched() As Boolean
    Get
      Return chkInvSched.Checked
    End Get
    Set(ByVal value As Boolean)
      chkInvSched.Checked = value
    End Set
  End Property

  Private Sub frmServAgrTempOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp("Memorizing Service Agreements")
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    'make sure something has been selected
    If chkDefault.Checked = False And chkTaskSched.Checked = False And _
    chkEstimate.Checked = False And chkInvSched.Checked = False Then
      ' The form stays open and no DialogResult is set, so the user can change the selection and
      ' press OK again.
      ShowMessageBox("You must select at least 1 option to include", MsgBoxStyle.Critical, "Selection Error")
    Else
      ' Setting DialogResult before Close lets ShowDialog report OK to the caller.
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' The caller can tell this apart from OK and ignore the check box values.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub
End Class
