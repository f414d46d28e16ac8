<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeachtreePost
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeachtreePost))
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtToInvoice = New System.Windows.Forms.TextBox()
        Me.txtFromInvoice = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFinPeriod = New System.Windows.Forms.TextBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pnlBackup = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFinPeriodTo = New System.Windows.Forms.TextBox()
        Me.pnlBackup.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 181)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Post From Invoice Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(254, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "To"
        '
        'txtToInvoice
        '
        Me.txtToInvoice.Location = New System.Drawing.Point(282, 178)
        Me.txtToInvoice.Name = "txtToInvoice"
        Me.txtToInvoice.Size = New System.Drawing.Size(91, 20)
        Me.txtToInvoice.TabIndex = 4
        '
        'txtFromInvoice
        '
        Me.txtFromInvoice.Location = New System.Drawing.Point(157, 178)
        Me.txtFromInvoice.Name = "txtFromInvoice"
        Me.txtFromInvoice.Size = New System.Drawing.Size(91, 20)
        Me.txtFromInvoice.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Financial Period to Post"
        '
        'txtFinPeriod
        '
        Me.txtFinPeriod.Location = New System.Drawing.Point(157, 152)
        Me.txtFinPeriod.Name = "txtFinPeriod"
        Me.txtFinPeriod.Size = New System.Drawing.Size(91, 20)
        Me.txtFinPeriod.TabIndex = 1
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblWarning.Location = New System.Drawing.Point(5, 112)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(314, 13)
        Me.lblWarning.TabIndex = 19
        Me.lblWarning.Text = "Warning: there are unposted invoices from last month."
        Me.lblWarning.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(385, 39)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Please select the accounting period and/or invoice range you wish to post to Peac" & _
            "htree."
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(8, 8)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(315, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(234, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "Post"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'pnlBackup
        '
        Me.pnlBackup.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBackup.Controls.Add(Me.Label1)
        Me.pnlBackup.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBackup.Location = New System.Drawing.Point(0, 0)
        Me.pnlBackup.Name = "pnlBackup"
        Me.pnlBackup.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlBackup.Size = New System.Drawing.Size(392, 46)
        Me.pnlBackup.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(5)
        Me.Label1.Size = New System.Drawing.Size(382, 36)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "If you have not made a backup of your ESC and Peachtree data, please press Cancel" & _
            " Now."
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnHelp)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 276)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(392, 40)
        Me.Panel1.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(254, 155)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "To"
        '
        'txtFinPeriodTo
        '
        Me.txtFinPeriodTo.Location = New System.Drawing.Point(282, 152)
        Me.txtFinPeriodTo.Name = "txtFinPeriodTo"
        Me.txtFinPeriodTo.Size = New System.Drawing.Size(91, 20)
        Me.txtFinPeriodTo.TabIndex = 2
        '
        'frmPeachtreePost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 316)
        Me.Controls.Add(Me.txtFinPeriodTo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtToInvoice)
        Me.Controls.Add(Me.txtFromInvoice)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFinPeriod)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pnlBackup)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPeachtreePost"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Post to Peachtree"
        Me.pnlBackup.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtToInvoice As System.Windows.Forms.TextBox
    Friend WithEvents txtFromInvoice As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFinPeriod As System.Windows.Forms.TextBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents pnlBackup As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFinPeriodTo As System.Windows.Forms.TextBox
End Class
