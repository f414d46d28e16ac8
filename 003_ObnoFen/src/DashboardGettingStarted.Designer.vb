<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardGettingStarted
    Inherits ObnoFen.DashboardPanel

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
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.llDispatching = New ObnoFen.ActiveLabel()
        Me.llGettingStartedGuide = New ObnoFen.ActiveLabel()
        Me.pnlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.White
        Me.pnlContainer.Controls.Add(Me.llDispatching)
        Me.pnlContainer.Controls.Add(Me.llGettingStartedGuide)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(15, 31)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(574, 251)
        Me.pnlContainer.TabIndex = 9
        '
        'llDispatching
        '
        Me.llDispatching.AutoSize = True
        Me.llDispatching.Cursor = System.Windows.Forms.Cursors.Hand
        Me.llDispatching.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.llDispatching.ForeColor = System.Drawing.Color.Blue
        Me.llDispatching.HoverColor = System.Drawing.Color.DarkBlue
        Me.llDispatching.Location = New System.Drawing.Point(0, 31)
        Me.llDispatching.Name = "llDispatching"
        Me.llDispatching.Size = New System.Drawing.Size(162, 13)
        Me.llDispatching.TabIndex = 3
        Me.llDispatching.Text = "Getting Started With Dispatching"
        '
        'llGettingStartedGuide
        '
        Me.llGettingStartedGuide.AutoSize = True
        Me.llGettingStartedGuide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.llGettingStartedGuide.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.llGettingStartedGuide.ForeColor = System.Drawing.Color.Blue
        Me.llGettingStartedGuide.HoverColor = System.Drawing.Color.DarkBlue
        Me.llGettingStartedGuide.Location = New System.Drawing.Point(0, 6)
        Me.llGettingStartedGuide.Name = "llGettingStartedGuide"
        Me.llGettingStartedGuide.Size = New System.Drawing.Size(109, 13)
        Me.llGettingStartedGuide.TabIndex = 2
        Me.llGettingStartedGuide.Text = "Getting Started Guide"
        '
        'DashboardGettingStarted
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "DashboardGettingStarted"
        Me.Controls.SetChildIndex(Me.pnlContainer, 0)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents llDispatching As ObnoFen.ActiveLabel
    Friend WithEvents llGettingStartedGuide As ObnoFen.ActiveLabel

End Class
