<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDesignInvImage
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesignInvImage))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbLeft = New System.Windows.Forms.NumericUpDown
        Me.tbTop = New System.Windows.Forms.NumericUpDown
        Me.tbRight = New System.Windows.Forms.NumericUpDown
        Me.tbBottom = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.tbLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(225, 37)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(225, 13)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Trim Left"
        '
        'tbLeft
        '
        Me.tbLeft.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.tbLeft.Location = New System.Drawing.Point(91, 13)
        Me.tbLeft.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.tbLeft.Name = "tbLeft"
        Me.tbLeft.Size = New System.Drawing.Size(56, 20)
        Me.tbLeft.TabIndex = 9
        '
        'tbTop
        '
        Me.tbTop.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.tbTop.Location = New System.Drawing.Point(91, 39)
        Me.tbTop.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.tbTop.Name = "tbTop"
        Me.tbTop.Size = New System.Drawing.Size(56, 20)
        Me.tbTop.TabIndex = 10
        '
        'tbRight
        '
        Me.tbRight.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.tbRight.Location = New System.Drawing.Point(91, 65)
        Me.tbRight.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.tbRight.Name = "tbRight"
        Me.tbRight.Size = New System.Drawing.Size(56, 20)
        Me.tbRight.TabIndex = 11
        '
        'tbBottom
        '
        Me.tbBottom.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.tbBottom.Location = New System.Drawing.Point(91, 91)
        Me.tbBottom.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.tbBottom.Name = "tbBottom"
        Me.tbBottom.Size = New System.Drawing.Size(56, 20)
        Me.tbBottom.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Trim Top"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Trim Right"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Trim Bottom"
        '
        'frmDesignInvImage
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(312, 130)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbBottom)
        Me.Controls.Add(Me.tbRight)
        Me.Controls.Add(Me.tbTop)
        Me.Controls.Add(Me.tbLeft)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDesignInvImage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Image Properties"
        CType(Me.tbLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents tbTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents tbRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents tbBottom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
