<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRouteOptimizer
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblJob = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lvTechs = New System.Windows.Forms.ListView()
        Me.chTech = New System.Windows.Forms.ColumnHeader()
        Me.chCalls = New System.Windows.Forms.ColumnHeader()
        Me.chHours = New System.Windows.Forms.ColumnHeader()
        Me.chFree = New System.Windows.Forms.ColumnHeader()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblJob
        '
        Me.lblJob.Location = New System.Drawing.Point(12, 9)
        Me.lblJob.Name = "lblJob"
        Me.lblJob.Size = New System.Drawing.Size(456, 42)
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 60)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Text = "Date:"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(60, 56)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpDate.TabIndex = 0
        '
        'lvTechs
        '
        Me.lvTechs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chTech, Me.chCalls, Me.chHours, Me.chFree})
        Me.lvTechs.FullRowSelect = True
        Me.lvTechs.HideSelection = False
        Me.lvTechs.Location = New System.Drawing.Point(12, 84)
        Me.lvTechs.MultiSelect = False
        Me.lvTechs.Name = "lvTechs"
        Me.lvTechs.Size = New System.Drawing.Size(456, 220)
        Me.lvTechs.TabIndex = 1
        Me.lvTechs.View = System.Windows.Forms.View.Details
        '
        'chTech
        '
        Me.chTech.Text = "Technician"
        Me.chTech.Width = 200
        '
        'chCalls
        '
        Me.chCalls.Text = "Calls"
        Me.chCalls.Width = 60
        '
        'chHours
        '
        Me.chHours.Text = "Hours"
        Me.chHours.Width = 70
        '
        'chFree
        '
        Me.chFree.Text = "Next free"
        Me.chFree.Width = 100
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(312, 312)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "Assign"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(393, 312)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'frmRouteOptimizer
        '
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(480, 345)
        Me.Controls.Add(Me.lblJob)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lvTechs)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRouteOptimizer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Route Assist"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblJob As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lvTechs As System.Windows.Forms.ListView
    Friend WithEvents chTech As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCalls As System.Windows.Forms.ColumnHeader
    Friend WithEvents chHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFree As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

End Class
