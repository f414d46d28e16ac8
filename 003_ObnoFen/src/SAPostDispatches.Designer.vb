<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SAPostDispatches
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.dteEndDate = New ObnoFen.ctlDateEditor
        Me.lblType = New System.Windows.Forms.Label
        Me.cbType = New ObnoFen.ctlADOFillCombo
        Me.lblTask = New System.Windows.Forms.Label
        Me.cbTask = New ObnoFen.ctlADOFillCombo
        Me.lblCustomer = New System.Windows.Forms.Label
        Me.tbCustomer = New ObnoFen.AutoFillCustomer
        Me.lblForm = New System.Windows.Forms.Label
        Me.cbForm = New ObnoFen.ctlADOFillCombo
        Me.chkPause = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dteEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblEndDate.Location = New System.Drawing.Point(12, 16)
        Me.lblEndDate.Size = New System.Drawing.Size(120, 18)
        Me.lblEndDate.Text = "Post visits due by"
        Me.dteEndDate.Location = New System.Drawing.Point(140, 12)
        Me.dteEndDate.Name = "dteEndDate"
        Me.dteEndDate.Size = New System.Drawing.Size(100, 21)
        Me.lblType.Location = New System.Drawing.Point(12, 46)
        Me.lblType.Size = New System.Drawing.Size(120, 18)
        Me.lblType.Text = "Agreement type"
        Me.cbType.Location = New System.Drawing.Point(140, 42)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(200, 21)
        Me.lblTask.Location = New System.Drawing.Point(12, 76)
        Me.lblTask.Size = New System.Drawing.Size(120, 18)
        Me.lblTask.Text = "Task"
        Me.cbTask.Location = New System.Drawing.Point(140, 72)
        Me.cbTask.Name = "cbTask"
        Me.cbTask.Size = New System.Drawing.Size(200, 21)
        Me.lblCustomer.Location = New System.Drawing.Point(12, 106)
        Me.lblCustomer.Size = New System.Drawing.Size(120, 18)
        Me.lblCustomer.Text = "Customer"
        Me.tbCustomer.Location = New System.Drawing.Point(140, 102)
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.Size = New System.Drawing.Size(260, 23)
        Me.lblForm.Location = New System.Drawing.Point(12, 136)
        Me.lblForm.Size = New System.Drawing.Size(120, 18)
        Me.lblForm.Text = "Invoice form"
        Me.cbForm.Location = New System.Drawing.Point(140, 132)
        Me.cbForm.Name = "cbForm"
        Me.cbForm.Size = New System.Drawing.Size(200, 21)
        Me.chkPause.Location = New System.Drawing.Point(140, 162)
        Me.chkPause.Name = "chkPause"
        Me.chkPause.Size = New System.Drawing.Size(260, 20)
        Me.chkPause.Text = "Pause to review each dispatch"
        Me.btnOK.Location = New System.Drawing.Point(248, 196)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(328, 196)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.Text = "Cancel"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(412, 230)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblEndDate, Me.dteEndDate, Me.lblType, Me.cbType, Me.lblTask, Me.cbTask, Me.lblCustomer, Me.tbCustomer, Me.lblForm, Me.cbForm, Me.chkPause, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SAPostDispatches"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Post Agreement Schedules"
        CType(Me.dteEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents dteEndDate As ObnoFen.ctlDateEditor
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cbType As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents cbTask As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents tbCustomer As ObnoFen.AutoFillCustomer
    Friend WithEvents lblForm As System.Windows.Forms.Label
    Friend WithEvents cbForm As ObnoFen.ctlADOFillCombo
    Friend WithEvents chkPause As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
