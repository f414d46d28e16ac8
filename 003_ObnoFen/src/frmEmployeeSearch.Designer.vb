<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents vsBrowse As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
    Friend WithEvents pnlBrowse As System.Windows.Forms.Panel
    Friend WithEvents chkShowInactive As System.Windows.Forms.CheckBox
    Friend WithEvents txtKeys As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmployeeSearch))
        Me.vsBrowse = New Infragistics.Win.UltraWinScrollBar.UltraScrollBar()
        Me.pnlBrowse = New System.Windows.Forms.Panel()
        Me.chkShowInactive = New System.Windows.Forms.CheckBox()
        Me.txtKeys = New System.Windows.Forms.TextBox()
        CType(Me.vsBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vsBrowse
        '
        Me.vsBrowse.Location = New System.Drawing.Point(400, 0)
        Me.vsBrowse.Name = "vsBrowse"
        Me.vsBrowse.NonAutoSize = New System.Drawing.Size(16, 432)
        Me.vsBrowse.ScrollBarInfo.Enabled = True
        Me.vsBrowse.ScrollBarInfo.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.vsBrowse.ScrollBarInfo.SetFocusOnClick = True
        Me.vsBrowse.Size = New System.Drawing.Size(16, 328)
        Me.vsBrowse.TabIndex = 13
        '
        'pnlBrowse
        '
        Me.pnlBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBrowse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBrowse.Location = New System.Drawing.Point(0, 0)
        Me.pnlBrowse.Name = "pnlBrowse"
        Me.pnlBrowse.Size = New System.Drawing.Size(400, 328)
        Me.pnlBrowse.TabIndex = 12
        '
        'chkShowInactive
        '
        Me.chkShowInactive.Location = New System.Drawing.Point(8, 344)
        Me.chkShowInactive.Name = "chkShowInactive"
        Me.chkShowInactive.Size = New System.Drawing.Size(160, 16)
        Me.chkShowInactive.TabIndex = 14
        Me.chkShowInactive.Text = "Show Inactive Employees"
        '
        'txtKeys
        '
        Me.txtKeys.Location = New System.Drawing.Point(344, 344)
        Me.txtKeys.Name = "txtKeys"
        Me.txtKeys.Size = New System.Drawing.Size(72, 20)
        Me.txtKeys.TabIndex = 15
        '
        'frmEmployeeSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 368)
        Me.Controls.Add(Me.chkShowInactive)
        Me.Controls.Add(Me.vsBrowse)
        Me.Controls.Add(Me.pnlBrowse)
        Me.Controls.Add(Me.txtKeys)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmEmployeeSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employees"
        CType(Me.vsBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
