<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatusCodes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.nudOrder = New System.Windows.Forms.NumericUpDown()
        Me.lblDispatchDate = New System.Windows.Forms.Label()
        Me.cbDispatchDate = New System.Windows.Forms.ComboBox()
        Me.lblDispatchTime = New System.Windows.Forms.Label()
        Me.cbDispatchTime = New System.Windows.Forms.ComboBox()
        Me.lblTimeOn = New System.Windows.Forms.Label()
        Me.cbTimeOn = New System.Windows.Forms.ComboBox()
        Me.lblTimeOff = New System.Windows.Forms.Label()
        Me.cbTimeOff = New System.Windows.Forms.ComboBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.cbUserName = New System.Windows.Forms.ComboBox()
        Me.lblTransferTech = New System.Windows.Forms.Label()
        Me.cbTransferTech = New ObnoFen.ctlADOFillCombo()
        Me.lblNotifySubject = New System.Windows.Forms.Label()
        Me.tbNotifySubject = New System.Windows.Forms.TextBox()
        Me.chkBillable = New System.Windows.Forms.CheckBox()
        Me.chkSetAssign = New System.Windows.Forms.CheckBox()
        Me.chkSetUnassign = New System.Windows.Forms.CheckBox()
        Me.chkLeave = New System.Windows.Forms.CheckBox()
        Me.chkMobile = New System.Windows.Forms.CheckBox()
        Me.chkNotify = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.nudOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Text = "Code"
        '
        'tbName
        '
        Me.tbName.MaxLength = 50
        Me.tbName.Location = New System.Drawing.Point(120, 12)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(180, 21)
        Me.tbName.TabIndex = 0
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Location = New System.Drawing.Point(12, 42)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Text = "Order"
        '
        'nudOrder
        '
        Me.nudOrder.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudOrder.Location = New System.Drawing.Point(120, 39)
        Me.nudOrder.Name = "nudOrder"
        Me.nudOrder.Size = New System.Drawing.Size(180, 21)
        Me.nudOrder.TabIndex = 1
        '
        'lblDispatchDate
        '
        Me.lblDispatchDate.AutoSize = True
        Me.lblDispatchDate.Location = New System.Drawing.Point(12, 69)
        Me.lblDispatchDate.Name = "lblDispatchDate"
        Me.lblDispatchDate.Text = "Date dispatched"
        '
        'cbDispatchDate
        '
        Me.cbDispatchDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispatchDate.Items.AddRange(New Object() {"Clear", "Leave as is", "Set", "Set if empty"})
        Me.cbDispatchDate.Location = New System.Drawing.Point(120, 66)
        Me.cbDispatchDate.Name = "cbDispatchDate"
        Me.cbDispatchDate.Size = New System.Drawing.Size(180, 21)
        Me.cbDispatchDate.TabIndex = 2
        '
        'lblDispatchTime
        '
        Me.lblDispatchTime.AutoSize = True
        Me.lblDispatchTime.Location = New System.Drawing.Point(12, 96)
        Me.lblDispatchTime.Name = "lblDispatchTime"
        Me.lblDispatchTime.Text = "Time dispatched"
        '
        'cbDispatchTime
        '
        Me.cbDispatchTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDispatchTime.Items.AddRange(New Object() {"Clear", "Leave as is", "Set", "Set if empty"})
        Me.cbDispatchTime.Location = New System.Drawing.Point(120, 93)
        Me.cbDispatchTime.Name = "cbDispatchTime"
        Me.cbDispatchTime.Size = New System.Drawing.Size(180, 21)
        Me.cbDispatchTime.TabIndex = 3
        '
        'lblTimeOn
        '
        Me.lblTimeOn.AutoSize = True
        Me.lblTimeOn.Location = New System.Drawing.Point(12, 123)
        Me.lblTimeOn.Name = "lblTimeOn"
        Me.lblTimeOn.Text = "Time on"
        '
        'cbTimeOn
        '
        Me.cbTimeOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimeOn.Items.AddRange(New Object() {"Clear", "Leave as is", "Set", "Set if empty"})
        Me.cbTimeOn.Location = New System.Drawing.Point(120, 120)
        Me.cbTimeOn.Name = "cbTimeOn"
        Me.cbTimeOn.Size = New System.Drawing.Size(180, 21)
        Me.cbTimeOn.TabIndex = 4
        '
        'lblTimeOff
        '
        Me.lblTimeOff.AutoSize = True
        Me.lblTimeOff.Location = New System.Drawing.Point(12, 150)
        Me.lblTimeOff.Name = "lblTimeOff"
        Me.lblTimeOff.Text = "Time off"
        '
        'cbTimeOff
        '
        Me.cbTimeOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimeOff.Items.AddRange(New Object() {"Clear", "Leave as is", "Set", "Set if empty"})
        Me.cbTimeOff.Location = New System.Drawing.Point(120, 147)
        Me.cbTimeOff.Name = "cbTimeOff"
        Me.cbTimeOff.Size = New System.Drawing.Size(180, 21)
        Me.cbTimeOff.TabIndex = 5
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(12, 177)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Text = "Dispatcher name"
        '
        'cbUserName
        '
        Me.cbUserName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUserName.Items.AddRange(New Object() {"Clear", "Leave as is", "Set", "Set if empty"})
        Me.cbUserName.Location = New System.Drawing.Point(120, 174)
        Me.cbUserName.Name = "cbUserName"
        Me.cbUserName.Size = New System.Drawing.Size(180, 21)
        Me.cbUserName.TabIndex = 6
        '
        'lblTransferTech
        '
        Me.lblTransferTech.AutoSize = True
        Me.lblTransferTech.Location = New System.Drawing.Point(12, 204)
        Me.lblTransferTech.Name = "lblTransferTech"
        Me.lblTransferTech.Text = "Transfer to tech"
        '
        'cbTransferTech
        '
        Me.cbTransferTech.Location = New System.Drawing.Point(120, 201)
        Me.cbTransferTech.Name = "cbTransferTech"
        Me.cbTransferTech.Size = New System.Drawing.Size(180, 21)
        Me.cbTransferTech.TabIndex = 7
        '
        'lblNotifySubject
        '
        Me.lblNotifySubject.AutoSize = True
        Me.lblNotifySubject.Location = New System.Drawing.Point(12, 231)
        Me.lblNotifySubject.Name = "lblNotifySubject"
        Me.lblNotifySubject.Text = "Notify subject"
        '
        'tbNotifySubject
        '
        Me.tbNotifySubject.Location = New System.Drawing.Point(120, 228)
        Me.tbNotifySubject.Name = "tbNotifySubject"
        Me.tbNotifySubject.Size = New System.Drawing.Size(180, 21)
        Me.tbNotifySubject.TabIndex = 8
        '
        'chkBillable
        '
        Me.chkBillable.AutoSize = True
        Me.chkBillable.Location = New System.Drawing.Point(120, 255)
        Me.chkBillable.Name = "chkBillable"
        Me.chkBillable.TabIndex = 9
        Me.chkBillable.Text = "Billable"
        '
        'chkSetAssign
        '
        Me.chkSetAssign.AutoSize = True
        Me.chkSetAssign.Location = New System.Drawing.Point(120, 278)
        Me.chkSetAssign.Name = "chkSetAssign"
        Me.chkSetAssign.TabIndex = 10
        Me.chkSetAssign.Text = "Sets the tech assigned"
        '
        'chkSetUnassign
        '
        Me.chkSetUnassign.AutoSize = True
        Me.chkSetUnassign.Location = New System.Drawing.Point(120, 301)
        Me.chkSetUnassign.Name = "chkSetUnassign"
        Me.chkSetUnassign.TabIndex = 11
        Me.chkSetUnassign.Text = "Sets the tech unassigned"
        '
        'chkLeave
        '
        Me.chkLeave.AutoSize = True
        Me.chkLeave.Location = New System.Drawing.Point(120, 324)
        Me.chkLeave.Name = "chkLeave"
        Me.chkLeave.TabIndex = 12
        Me.chkLeave.Text = "Tech leaves the call"
        '
        'chkMobile
        '
        Me.chkMobile.AutoSize = True
        Me.chkMobile.Location = New System.Drawing.Point(120, 347)
        Me.chkMobile.Name = "chkMobile"
        Me.chkMobile.TabIndex = 13
        Me.chkMobile.Text = "Shown on mobile devices"
        '
        'chkNotify
        '
        Me.chkNotify.AutoSize = True
        Me.chkNotify.Location = New System.Drawing.Point(120, 370)
        Me.chkNotify.Name = "chkNotify"
        Me.chkNotify.TabIndex = 14
        Me.chkNotify.Text = "Notify the customer by e-mail"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(12, 401)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 20
        Me.btnHelp.Text = "Help"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(144, 401)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 24)
        Me.cmdOK.TabIndex = 21
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(225, 401)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdCancel.TabIndex = 22
        Me.cmdCancel.Text = "Cancel"
        '
        'frmStatusCodes
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(316, 441)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.nudOrder)
        Me.Controls.Add(Me.cbDispatchDate)
        Me.Controls.Add(Me.cbDispatchTime)
        Me.Controls.Add(Me.cbTimeOn)
        Me.Controls.Add(Me.cbTimeOff)
        Me.Controls.Add(Me.cbUserName)
        Me.Controls.Add(Me.cbTransferTech)
        Me.Controls.Add(Me.tbNotifySubject)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.lblDispatchDate)
        Me.Controls.Add(Me.lblDispatchTime)
        Me.Controls.Add(Me.lblTimeOn)
        Me.Controls.Add(Me.lblTimeOff)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.lblTransferTech)
        Me.Controls.Add(Me.lblNotifySubject)
        Me.Controls.Add(Me.chkBillable)
        Me.Controls.Add(Me.chkSetAssign)
        Me.Controls.Add(Me.chkSetUnassign)
        Me.Controls.Add(Me.chkLeave)
        Me.Controls.Add(Me.chkMobile)
        Me.Controls.Add(Me.chkNotify)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStatusCodes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Status Code"
        CType(Me.nudOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents nudOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDispatchDate As System.Windows.Forms.Label
    Friend WithEvents cbDispatchDate As System.Windows.Forms.ComboBox
    Friend WithEvents lblDispatchTime As System.Windows.Forms.Label
    Friend WithEvents cbDispatchTime As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimeOn As System.Windows.Forms.Label
    Friend WithEvents cbTimeOn As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimeOff As System.Windows.Forms.Label
    Friend WithEvents cbTimeOff As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents cbUserName As System.Windows.Forms.ComboBox
    Friend WithEvents lblTransferTech As System.Windows.Forms.Label
    Friend WithEvents cbTransferTech As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblNotifySubject As System.Windows.Forms.Label
    Friend WithEvents tbNotifySubject As System.Windows.Forms.TextBox
    Friend WithEvents chkBillable As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetAssign As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetUnassign As System.Windows.Forms.CheckBox
    Friend WithEvents chkLeave As System.Windows.Forms.CheckBox
    Friend WithEvents chkMobile As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotify As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

End Class
