<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlAutoFillText
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.tbText = New ObnoFen.ctlTextBoxAutoFillText()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'tbText
        '
        Me.tbText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbText.GridBehavior = False
        Me.tbText.Location = New System.Drawing.Point(0, 0)
        Me.tbText.Name = "tbText"
        Me.tbText.Size = New System.Drawing.Size(313, 20)
        Me.tbText.TabIndex = 0
        '
        'pnlButton
        '
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlButton.Location = New System.Drawing.Point(313, 0)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(18, 21)
        Me.pnlButton.TabIndex = 1
        '
        'ctlAutoFillText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbText)
        Me.Controls.Add(Me.pnlButton)
        Me.Name = "ctlAutoFillText"
        Me.Size = New System.Drawing.Size(331, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pnlButton As System.Windows.Forms.Panel
    Private WithEvents tbText As ObnoFen.ctlTextBoxAutoFillText
End Class
