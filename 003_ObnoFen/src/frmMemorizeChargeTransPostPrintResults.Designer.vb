<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemorizeChargeTransPostPrintResults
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemorizeChargeTransPostPrintResults))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.rbPrintError = New System.Windows.Forms.RadioButton()
        Me.rbPrintAll = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(84, 67)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 402
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(3, 67)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 401
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'rbPrintError
        '
        Me.rbPrintError.AutoSize = True
        Me.rbPrintError.Checked = True
        Me.rbPrintError.Location = New System.Drawing.Point(27, 12)
        Me.rbPrintError.Name = "rbPrintError"
        Me.rbPrintError.Size = New System.Drawing.Size(109, 17)
        Me.rbPrintError.TabIndex = 403
        Me.rbPrintError.TabStop = True
        Me.rbPrintError.Text = "Print Error Results"
        Me.rbPrintError.UseVisualStyleBackColor = True
        '
        'rbPrintAll
        '
        Me.rbPrintAll.AutoSize = True
        Me.rbPrintAll.Location = New System.Drawing.Point(27, 35)
        Me.rbPrintAll.Name = "rbPrintAll"
        Me.rbPrintAll.Size = New System.Drawing.Size(98, 17)
        Me.rbPrintAll.TabIndex = 404
        Me.rbPrintAll.Text = "Print All Results"
        Me.rbPrintAll.UseVisualStyleBackColor = True
        '
        'frmMemorizeChargeTransPostPrintResults
        '
        Me.AcceptButton = Me.cmdPrint
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(163, 95)
        Me.Controls.Add(Me.rbPrintAll)
        Me.Controls.Add(Me.rbPrintError)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMemorizeChargeTransPostPrintResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Charge Post Results"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents rbPrintError As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintAll As System.Windows.Forms.RadioButton
End Class
