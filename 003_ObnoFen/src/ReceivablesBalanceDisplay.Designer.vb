<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReceivablesBalanceDisplay
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.pnlBalance = New System.Windows.Forms.Panel
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.pnlOver30 = New System.Windows.Forms.Panel
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lblOver30 = New System.Windows.Forms.Label
        Me.pnlOver60 = New System.Windows.Forms.Panel
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lblOver60 = New System.Windows.Forms.Label
        Me.pnlOver90 = New System.Windows.Forms.Panel
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lblOver90 = New System.Windows.Forms.Label
        Me.timerDisplay = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnGetBalances = New System.Windows.Forms.Button
        Me.pnlBalance.SuspendLayout()
        Me.pnlOver30.SuspendLayout()
        Me.pnlOver60.SuspendLayout()
        Me.pnlOver90.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBalance
        '
        Me.pnlBalance.Controls.Add(Me.lbl1)
        Me.pnlBalance.Controls.Add(Me.lblBalance)
        Me.pnlBalance.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBalance.Location = New System.Drawing.Point(0, 0)
        Me.pnlBalance.Name = "pnlBalance"
        Me.pnlBalance.Size = New System.Drawing.Size(65, 34)
        Me.pnlBalance.TabIndex = 0
        '
        'lbl1
        '
        Me.lbl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl1.Location = New System.Drawing.Point(0, 0)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(65, 20)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Balance"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBalance
        '
        Me.lblBalance.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.Location = New System.Drawing.Point(0, 20)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(65, 14)
        Me.lblBalance.TabIndex = 3
        Me.lblBalance.Text = "1320000.00"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOver30
        '
        Me.pnlOver30.Controls.Add(Me.Button1)
        Me.pnlOver30.Controls.Add(Me.lbl2)
        Me.pnlOver30.Controls.Add(Me.lblOver30)
        Me.pnlOver30.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOver30.Location = New System.Drawing.Point(65, 0)
        Me.pnlOver30.Name = "pnlOver30"
        Me.pnlOver30.Size = New System.Drawing.Size(65, 34)
        Me.pnlOver30.TabIndex = 1
        '
        'lbl2
        '
        Me.lbl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl2.Location = New System.Drawing.Point(0, 0)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(65, 18)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "Over 30"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOver30
        '
        Me.lblOver30.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblOver30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOver30.Location = New System.Drawing.Point(0, 18)
        Me.lblOver30.Name = "lblOver30"
        Me.lblOver30.Size = New System.Drawing.Size(65, 16)
        Me.lblOver30.TabIndex = 5
        Me.lblOver30.Text = "0.00"
        Me.lblOver30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOver60
        '
        Me.pnlOver60.Controls.Add(Me.lbl3)
        Me.pnlOver60.Controls.Add(Me.lblOver60)
        Me.pnlOver60.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOver60.Location = New System.Drawing.Point(130, 0)
        Me.pnlOver60.Name = "pnlOver60"
        Me.pnlOver60.Size = New System.Drawing.Size(65, 34)
        Me.pnlOver60.TabIndex = 2
        '
        'lbl3
        '
        Me.lbl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl3.Location = New System.Drawing.Point(0, 0)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(65, 18)
        Me.lbl3.TabIndex = 4
        Me.lbl3.Text = "Over 60"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOver60
        '
        Me.lblOver60.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblOver60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOver60.Location = New System.Drawing.Point(0, 18)
        Me.lblOver60.Name = "lblOver60"
        Me.lblOver60.Size = New System.Drawing.Size(65, 16)
        Me.lblOver60.TabIndex = 5
        Me.lblOver60.Text = "0.00"
        Me.lblOver60.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOver90
        '
        Me.pnlOver90.Controls.Add(Me.lbl4)
        Me.pnlOver90.Controls.Add(Me.lblOver90)
        Me.pnlOver90.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOver90.Location = New System.Drawing.Point(195, 0)
        Me.pnlOver90.Name = "pnlOver90"
        Me.pnlOver90.Size = New System.Drawing.Size(65, 34)
        Me.pnlOver90.TabIndex = 3
        '
        'lbl4
        '
        Me.lbl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl4.Location = New System.Drawing.Point(0, 0)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(65, 18)
        Me.lbl4.TabIndex = 4
        Me.lbl4.Text = "Over 90"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOver90
        '
        Me.lblOver90.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblOver90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOver90.Location = New System.Drawing.Point(0, 18)
        Me.lblOver90.Name = "lblOver90"
        Me.lblOver90.Size = New System.Drawing.Size(65, 16)
        Me.lblOver90.TabIndex = 5
        Me.lblOver90.Text = "0.00"
        Me.lblOver90.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'timerDisplay
        '
        Me.timerDisplay.Interval = 50
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(64, 27)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnGetBalances
        '
        Me.btnGetBalances.Location = New System.Drawing.Point(266, 7)
        Me.btnGetBalances.Name = "btnGetBalances"
        Me.btnGetBalances.Size = New System.Drawing.Size(134, 24)
        Me.btnGetBalances.TabIndex = 4
        Me.btnGetBalances.Text = "Get Aging Balances"
        Me.btnGetBalances.UseVisualStyleBackColor = True
        Me.btnGetBalances.Visible = False
        '
        'ReceivablesBalanceDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnGetBalances)
        Me.Controls.Add(Me.pnlOver90)
        Me.Controls.Add(Me.pnlOver60)
        Me.Controls.Add(Me.pnlOver30)
        Me.Controls.Add(Me.pnlBalance)
        Me.Name = "ReceivablesBalanceDisplay"
        Me.Size = New System.Drawing.Size(431, 34)
        Me.pnlBalance.ResumeLayout(False)
        Me.pnlOver30.ResumeLayout(False)
        Me.pnlOver60.ResumeLayout(False)
        Me.pnlOver90.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBalance As System.Windows.Forms.Panel
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents pnlOver30 As System.Windows.Forms.Panel
    Friend WithEvents pnlOver60 As System.Windows.Forms.Panel
    Friend WithEvents pnlOver90 As System.Windows.Forms.Panel
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lblOver30 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lblOver60 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lblOver90 As System.Windows.Forms.Label
    Friend WithEvents timerDisplay As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnGetBalances As System.Windows.Forms.Button

End Class
