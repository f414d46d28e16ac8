<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRestoreData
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
        Dim TabPage_Main As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim TabPage_Errors As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim TabPage_Failures As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRestoreData))
        Me.tpPath = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tpSet = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lstSets = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tpFinish = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.tc = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpPath.SuspendLayout()
        Me.tpSet.SuspendLayout()
        Me.tpFinish.SuspendLayout()
        CType(Me.tc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpPath
        '
        Me.tpPath.Controls.Add(Me.txtPath)
        Me.tpPath.Controls.Add(Me.Label1)
        Me.tpPath.Controls.Add(Me.cmdCancel)
        Me.tpPath.Controls.Add(Me.cmdNext)
        Me.tpPath.Controls.Add(Me.cmdPrev)
        Me.tpPath.Controls.Add(Me.cmdHelp)
        Me.tpPath.Location = New System.Drawing.Point(0, 0)
        Me.tpPath.Name = "tpPath"
        Me.tpPath.Size = New System.Drawing.Size(342, 244)
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(3, 29)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(336, 20)
        Me.txtPath.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(0, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(219, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Path where backup data is located on server"
        '
        'tpSet
        '
        Me.tpSet.Controls.Add(Me.lstSets)
        Me.tpSet.Controls.Add(Me.Label2)
        Me.tpSet.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSet.Name = "tpSet"
        Me.tpSet.Size = New System.Drawing.Size(342, 244)
        '
        'lstSets
        '
        Me.lstSets.FormattingEnabled = True
        Me.lstSets.Location = New System.Drawing.Point(3, 29)
        Me.lstSets.Name = "lstSets"
        Me.lstSets.Size = New System.Drawing.Size(336, 173)
        Me.lstSets.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(0, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select backup set to restore"
        '
        'tpFinish
        '
        Me.tpFinish.Controls.Add(Me.Label3)
        Me.tpFinish.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpFinish.Name = "tpFinish"
        Me.tpFinish.Size = New System.Drawing.Size(342, 244)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(300, 112)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Make sure all other users are exited from the system and press Next >> to restore" & _
            " your data from the backup.  All existing data in the system will be replaced wi" & _
            "th the backed up data."
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(255, 213)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(173, 213)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 2
        Me.cmdNext.Text = "Next >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdPrev
        '
        Me.cmdPrev.Location = New System.Drawing.Point(91, 213)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrev.TabIndex = 1
        Me.cmdPrev.Text = "<< Previous"
        Me.cmdPrev.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(9, 213)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 0
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'tc
        '
        Me.tc.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tc.Controls.Add(Me.tpPath)
        Me.tc.Controls.Add(Me.tpSet)
        Me.tc.Controls.Add(Me.tpFinish)
        Me.tc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc.Location = New System.Drawing.Point(0, 0)
        Me.tc.Name = "tc"
        Me.tc.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdNext, Me.cmdPrev, Me.cmdHelp})
        Me.tc.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tc.Size = New System.Drawing.Size(342, 244)
        Me.tc.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Wizard
        Me.tc.TabIndex = 0
        TabPage_Main.TabPage = Me.tpPath
        TabPage_Main.Text = "tab1"
        TabPage_Errors.TabPage = Me.tpSet
        TabPage_Errors.Text = "tab2"
        TabPage_Failures.TabPage = Me.tpFinish
        TabPage_Failures.Text = "tab3"
        Me.tc.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {TabPage_Main, TabPage_Errors, TabPage_Failures})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.cmdCancel)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.cmdNext)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.cmdPrev)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.cmdHelp)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(342, 244)
        '
        'frmRestoreData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(342, 244)
        Me.Controls.Add(Me.tc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRestoreData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restore data from backup"
        Me.tpPath.ResumeLayout(False)
        Me.tpPath.PerformLayout()
        Me.tpSet.ResumeLayout(False)
        Me.tpSet.PerformLayout()
        Me.tpFinish.ResumeLayout(False)
        CType(Me.tc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tc As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpPath As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpSet As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpFinish As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstSets As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
End Class
