<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardDatabase
    Inherits ObnoFen.DashboardPanel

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
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.linkSampleCompany = New ObnoFen.ActiveLabel()
        Me.linkNewCompany = New ObnoFen.ActiveLabel()
        Me.linkOpenCompany = New ObnoFen.ActiveLabel()
        Me.pnlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.White
        Me.pnlContainer.Controls.Add(Me.linkSampleCompany)
        Me.pnlContainer.Controls.Add(Me.linkNewCompany)
        Me.pnlContainer.Controls.Add(Me.linkOpenCompany)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(15, 31)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(574, 251)
        Me.pnlContainer.TabIndex = 9
        '
        'linkSampleCompany
        '
        Me.linkSampleCompany.AutoSize = True
        Me.linkSampleCompany.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkSampleCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.linkSampleCompany.ForeColor = System.Drawing.Color.Blue
        Me.linkSampleCompany.HoverColor = System.Drawing.Color.DarkBlue
        Me.linkSampleCompany.Location = New System.Drawing.Point(3, 38)
        Me.linkSampleCompany.Name = "linkSampleCompany"
        Me.linkSampleCompany.Size = New System.Drawing.Size(136, 13)
        Me.linkSampleCompany.TabIndex = 5
        Me.linkSampleCompany.Text = "Open the Sample Company"
        '
        'linkNewCompany
        '
        Me.linkNewCompany.AutoSize = True
        Me.linkNewCompany.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkNewCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.linkNewCompany.ForeColor = System.Drawing.Color.Blue
        Me.linkNewCompany.HoverColor = System.Drawing.Color.DarkBlue
        Me.linkNewCompany.Location = New System.Drawing.Point(3, 19)
        Me.linkNewCompany.Name = "linkNewCompany"
        Me.linkNewCompany.Size = New System.Drawing.Size(119, 13)
        Me.linkNewCompany.TabIndex = 4
        Me.linkNewCompany.Text = "Create a New Company"
        '
        'linkOpenCompany
        '
        Me.linkOpenCompany.AutoSize = True
        Me.linkOpenCompany.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkOpenCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.linkOpenCompany.ForeColor = System.Drawing.Color.Blue
        Me.linkOpenCompany.HoverColor = System.Drawing.Color.DarkBlue
        Me.linkOpenCompany.Location = New System.Drawing.Point(3, 0)
        Me.linkOpenCompany.Name = "linkOpenCompany"
        Me.linkOpenCompany.Size = New System.Drawing.Size(89, 13)
        Me.linkOpenCompany.TabIndex = 3
        Me.linkOpenCompany.Text = "Open a Company"
        '
        'DashboardDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "DashboardDatabase"
        Me.Controls.SetChildIndex(Me.pnlContainer, 0)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents linkOpenCompany As ObnoFen.ActiveLabel
    Friend WithEvents linkNewCompany As ObnoFen.ActiveLabel
    Friend WithEvents linkSampleCompany As ObnoFen.ActiveLabel

End Class
