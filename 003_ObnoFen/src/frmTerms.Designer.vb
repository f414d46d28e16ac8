<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTerms
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblTerm As System.Windows.Forms.Label
    Friend WithEvents txtTerm As System.Windows.Forms.TextBox
    Friend WithEvents optStandard As System.Windows.Forms.RadioButton
    Friend WithEvents optDateDriven As System.Windows.Forms.RadioButton
    Friend WithEvents fraStandard As System.Windows.Forms.GroupBox
    Friend WithEvents lblNetDue As System.Windows.Forms.Label
    Friend WithEvents txtNetDue As System.Windows.Forms.TextBox
    Friend WithEvents lblPaidWithin As System.Windows.Forms.Label
    Friend WithEvents txtPaidWithin As System.Windows.Forms.TextBox
    Friend WithEvents fraDateDriven As System.Windows.Forms.GroupBox
    Friend WithEvents lblNetDueDay As System.Windows.Forms.Label
    Friend WithEvents txtNetDueDay As System.Windows.Forms.TextBox
    Friend WithEvents lblNxtMoDay As System.Windows.Forms.Label
    Friend WithEvents txtNxtMoDay As System.Windows.Forms.TextBox
    Friend WithEvents lblDiscDay As System.Windows.Forms.Label
    Friend WithEvents txtDiscDay As System.Windows.Forms.TextBox
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblTerm = New System.Windows.Forms.Label()
        Me.txtTerm = New System.Windows.Forms.TextBox()
        Me.optStandard = New System.Windows.Forms.RadioButton()
        Me.optDateDriven = New System.Windows.Forms.RadioButton()
        Me.fraStandard = New System.Windows.Forms.GroupBox()
        Me.lblNetDue = New System.Windows.Forms.Label()
        Me.txtNetDue = New System.Windows.Forms.TextBox()
        Me.lblPaidWithin = New System.Windows.Forms.Label()
        Me.txtPaidWithin = New System.Windows.Forms.TextBox()
        Me.fraDateDriven = New System.Windows.Forms.GroupBox()
        Me.lblNetDueDay = New System.Windows.Forms.Label()
        Me.txtNetDueDay = New System.Windows.Forms.TextBox()
        Me.lblNxtMoDay = New System.Windows.Forms.Label()
        Me.txtNxtMoDay = New System.Windows.Forms.TextBox()
        Me.lblDiscDay = New System.Windows.Forms.Label()
        Me.txtDiscDay = New System.Windows.Forms.TextBox()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.fraStandard.SuspendLayout()
        Me.fraDateDriven.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTerm
        '
        Me.lblTerm.Location = New System.Drawing.Point(8, 12)
        Me.lblTerm.Name = "lblTerm"
        Me.lblTerm.Size = New System.Drawing.Size(64, 20)
        Me.lblTerm.TabIndex = 0
        Me.lblTerm.Text = "Terms"
        '
        'txtTerm
        '
        Me.txtTerm.Location = New System.Drawing.Point(80, 8)
        Me.txtTerm.MaxLength = 20
        Me.txtTerm.Name = "txtTerm"
        Me.txtTerm.Size = New System.Drawing.Size(200, 20)
        Me.txtTerm.TabIndex = 1
        '
        'optStandard
        '
        Me.optStandard.Checked = True
        Me.optStandard.Location = New System.Drawing.Point(8, 40)
        Me.optStandard.Name = "optStandard"
        Me.optStandard.Size = New System.Drawing.Size(150, 20)
        Me.optStandard.TabIndex = 2
        Me.optStandard.TabStop = True
        Me.optStandard.Text = "Standard"
        '
        'optDateDriven
        '
        Me.optDateDriven.Location = New System.Drawing.Point(168, 40)
        Me.optDateDriven.Name = "optDateDriven"
        Me.optDateDriven.Size = New System.Drawing.Size(150, 20)
        Me.optDateDriven.TabIndex = 3
        Me.optDateDriven.Text = "Date driven"
        '
        'fraStandard
        '
        Me.fraStandard.Controls.Add(Me.lblNetDue)
        Me.fraStandard.Controls.Add(Me.txtNetDue)
        Me.fraStandard.Controls.Add(Me.lblPaidWithin)
        Me.fraStandard.Controls.Add(Me.txtPaidWithin)
        Me.fraStandard.Location = New System.Drawing.Point(8, 64)
        Me.fraStandard.Name = "fraStandard"
        Me.fraStandard.Size = New System.Drawing.Size(376, 72)
        Me.fraStandard.TabIndex = 4
        Me.fraStandard.TabStop = False
        Me.fraStandard.Text = "Standard"
        '
        'lblNetDue
        '
        Me.lblNetDue.Location = New System.Drawing.Point(8, 20)
        Me.lblNetDue.Name = "lblNetDue"
        Me.lblNetDue.Size = New System.Drawing.Size(280, 20)
        Me.lblNetDue.TabIndex = 0
        Me.lblNetDue.Text = "Net due in days"
        '
        'txtNetDue
        '
        Me.txtNetDue.Location = New System.Drawing.Point(296, 16)
        Me.txtNetDue.Name = "txtNetDue"
        Me.txtNetDue.Size = New System.Drawing.Size(64, 20)
        Me.txtNetDue.TabIndex = 1
        Me.txtNetDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPaidWithin
        '
        Me.lblPaidWithin.Location = New System.Drawing.Point(8, 44)
        Me.lblPaidWithin.Name = "lblPaidWithin"
        Me.lblPaidWithin.Size = New System.Drawing.Size(280, 20)
        Me.lblPaidWithin.TabIndex = 2
        Me.lblPaidWithin.Text = "Discount if paid within days"
        '
        'txtPaidWithin
        '
        Me.txtPaidWithin.Location = New System.Drawing.Point(296, 40)
        Me.txtPaidWithin.Name = "txtPaidWithin"
        Me.txtPaidWithin.Size = New System.Drawing.Size(64, 20)
        Me.txtPaidWithin.TabIndex = 3
        Me.txtPaidWithin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fraDateDriven
        '
        Me.fraDateDriven.Controls.Add(Me.lblNetDueDay)
        Me.fraDateDriven.Controls.Add(Me.txtNetDueDay)
        Me.fraDateDriven.Controls.Add(Me.lblNxtMoDay)
        Me.fraDateDriven.Controls.Add(Me.txtNxtMoDay)
        Me.fraDateDriven.Controls.Add(Me.lblDiscDay)
        Me.fraDateDriven.Controls.Add(Me.txtDiscDay)
        Me.fraDateDriven.Location = New System.Drawing.Point(8, 140)
        Me.fraDateDriven.Name = "fraDateDriven"
        Me.fraDateDriven.Size = New System.Drawing.Size(376, 96)
        Me.fraDateDriven.TabIndex = 5
        Me.fraDateDriven.TabStop = False
        Me.fraDateDriven.Text = "Date driven"
        '
        'lblNetDueDay
        '
        Me.lblNetDueDay.Location = New System.Drawing.Point(8, 20)
        Me.lblNetDueDay.Name = "lblNetDueDay"
        Me.lblNetDueDay.Size = New System.Drawing.Size(280, 20)
        Me.lblNetDueDay.TabIndex = 0
        Me.lblNetDueDay.Text = "Net due before day of the month"
        '
        'txtNetDueDay
        '
        Me.txtNetDueDay.Location = New System.Drawing.Point(296, 16)
        Me.txtNetDueDay.Name = "txtNetDueDay"
        Me.txtNetDueDay.Size = New System.Drawing.Size(64, 20)
        Me.txtNetDueDay.TabIndex = 1
        Me.txtNetDueDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNxtMoDay
        '
        Me.lblNxtMoDay.Location = New System.Drawing.Point(8, 44)
        Me.lblNxtMoDay.Name = "lblNxtMoDay"
        Me.lblNxtMoDay.Size = New System.Drawing.Size(280, 20)
        Me.lblNxtMoDay.TabIndex = 2
        Me.lblNxtMoDay.Text = "Due next month if issued within days of due date"
        '
        'txtNxtMoDay
        '
        Me.txtNxtMoDay.Location = New System.Drawing.Point(296, 40)
        Me.txtNxtMoDay.Name = "txtNxtMoDay"
        Me.txtNxtMoDay.Size = New System.Drawing.Size(64, 20)
        Me.txtNxtMoDay.TabIndex = 3
        Me.txtNxtMoDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDiscDay
        '
        Me.lblDiscDay.Location = New System.Drawing.Point(8, 68)
        Me.lblDiscDay.Name = "lblDiscDay"
        Me.lblDiscDay.Size = New System.Drawing.Size(280, 20)
        Me.lblDiscDay.TabIndex = 4
        Me.lblDiscDay.Text = "Discount if paid before day of the month"
        '
        'txtDiscDay
        '
        Me.txtDiscDay.Location = New System.Drawing.Point(296, 64)
        Me.txtDiscDay.Name = "txtDiscDay"
        Me.txtDiscDay.Size = New System.Drawing.Size(64, 20)
        Me.txtDiscDay.TabIndex = 5
        Me.txtDiscDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDiscount
        '
        Me.lblDiscount.Location = New System.Drawing.Point(16, 248)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(280, 20)
        Me.lblDiscount.TabIndex = 6
        Me.lblDiscount.Text = "Discount percentage"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(304, 244)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(64, 20)
        Me.txtDiscount.TabIndex = 7
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(8, 280)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(248, 280)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(320, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'frmTerms
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(392, 312)
        Me.Controls.Add(Me.lblTerm)
        Me.Controls.Add(Me.txtTerm)
        Me.Controls.Add(Me.optStandard)
        Me.Controls.Add(Me.optDateDriven)
        Me.Controls.Add(Me.fraStandard)
        Me.Controls.Add(Me.fraDateDriven)
        Me.Controls.Add(Me.lblDiscount)
        Me.Controls.Add(Me.txtDiscount)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTerms"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Terms"
        Me.fraStandard.ResumeLayout(False)
        Me.fraStandard.PerformLayout()
        Me.fraDateDriven.ResumeLayout(False)
        Me.fraDateDriven.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
