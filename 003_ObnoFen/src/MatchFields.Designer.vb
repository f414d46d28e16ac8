<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MatchFields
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
        Me.ctlMatch = New MatchFieldsPanel()
        Me.SuspendLayout()
        '
        'ctlMatch
        '
        Me.ctlMatch.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlMatch.Location = New System.Drawing.Point(0, 0)
        Me.ctlMatch.Name = "ctlMatch"
        Me.ctlMatch.Size = New System.Drawing.Size(338, 58)
        Me.ctlMatch.TabIndex = 0
        '
        'MatchFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.ctlMatch)
        Me.Name = "MatchFields"
        Me.Size = New System.Drawing.Size(338, 324)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlMatch As MatchFieldsPanel

End Class
