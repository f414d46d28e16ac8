<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmToolEntry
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
        Me.lblTool = New System.Windows.Forms.Label
        Me.tbTool = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.tbDesc = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTool
        '
        Me.lblTool.Location = New System.Drawing.Point(12, 14)
        Me.lblTool.Size = New System.Drawing.Size(115, 20)
        Me.lblTool.TabIndex = 0
        Me.lblTool.Text = "Tool"
        Me.lblTool.Name = "lblTool"
        '
        'tbTool
        '
        Me.tbTool.Location = New System.Drawing.Point(130, 12)
        Me.tbTool.Size = New System.Drawing.Size(150, 21)
        Me.tbTool.TabIndex = 1
        Me.tbTool.Name = "tbTool"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(12, 42)
        Me.lblDesc.Size = New System.Drawing.Size(115, 20)
        Me.lblDesc.TabIndex = 2
        Me.lblDesc.Text = "Description"
        Me.lblDesc.Name = "lblDesc"
        '
        'tbDesc
        '
        Me.tbDesc.Location = New System.Drawing.Point(130, 40)
        Me.tbDesc.Size = New System.Drawing.Size(250, 21)
        Me.tbDesc.TabIndex = 3
        Me.tbDesc.Name = "tbDesc"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 78)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 78)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmToolEntry
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 118)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tbDesc)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.tbTool)
        Me.Controls.Add(Me.lblTool)
        Me.Name = "frmToolEntry"
        Me.Text = "Tool"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTool As System.Windows.Forms.Label
    Friend WithEvents tbTool As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents tbDesc As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
