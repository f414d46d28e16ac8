<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmJobClass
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
        Me.lblName = New System.Windows.Forms.Label
        Me.tbName = New System.Windows.Forms.TextBox
        Me.lblWorkComp = New System.Windows.Forms.Label
        Me.cbWorkComp = New ObnoFen.ctlADOFillCombo
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(12, 14)
        Me.lblName.Size = New System.Drawing.Size(115, 20)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        Me.lblName.Name = "lblName"
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(130, 12)
        Me.tbName.Size = New System.Drawing.Size(250, 21)
        Me.tbName.TabIndex = 1
        Me.tbName.Name = "tbName"
        '
        'lblWorkComp
        '
        Me.lblWorkComp.Location = New System.Drawing.Point(12, 42)
        Me.lblWorkComp.Size = New System.Drawing.Size(115, 20)
        Me.lblWorkComp.TabIndex = 2
        Me.lblWorkComp.Text = "Workers' comp code"
        Me.lblWorkComp.Name = "lblWorkComp"
        '
        'cbWorkComp
        '
        Me.cbWorkComp.Location = New System.Drawing.Point(130, 40)
        Me.cbWorkComp.Size = New System.Drawing.Size(250, 21)
        Me.cbWorkComp.TabIndex = 3
        Me.cbWorkComp.Name = "cbWorkComp"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(130, 68)
        Me.chkActive.Size = New System.Drawing.Size(250, 20)
        Me.chkActive.TabIndex = 4
        Me.chkActive.Text = "Active"
        Me.chkActive.Name = "chkActive"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 106)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 106)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmJobClass
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 146)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.cbWorkComp)
        Me.Controls.Add(Me.lblWorkComp)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.lblName)
        Me.Name = "frmJobClass"
        Me.Text = "Job Class"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents lblWorkComp As System.Windows.Forms.Label
    Friend WithEvents cbWorkComp As ObnoFen.ctlADOFillCombo
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
