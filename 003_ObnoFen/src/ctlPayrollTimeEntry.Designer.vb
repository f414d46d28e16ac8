<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlPayrollTimeEntry
    Inherits System.Windows.Forms.UserControl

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
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.cbEmployee = New ObnoFen.ctlADOFillCombo
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtDate = New ObnoFen.ctlDateEditor
        Me.lblPayItem = New System.Windows.Forms.Label
        Me.cbPayItem = New ObnoFen.ctlADOFillCombo
        Me.lblHours = New System.Windows.Forms.Label
        Me.tbHours = New ObnoFen.ctlFloatingText
        Me.lblRate = New System.Windows.Forms.Label
        Me.tbRate = New ObnoFen.ctlFloatingText
        Me.lblJob = New System.Windows.Forms.Label
        Me.cbJob = New ObnoFen.ctlADOFillCombo
        Me.lblDept = New System.Windows.Forms.Label
        Me.cbDept = New ObnoFen.ctlADOFillCombo
        Me.lblWorkComp = New System.Windows.Forms.Label
        Me.cbWorkComp = New ObnoFen.ctlADOFillCombo
        Me.lblDispatch = New System.Windows.Forms.Label
        Me.tbDispatch = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.tbDesc = New System.Windows.Forms.TextBox
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEmployee
        '
        Me.lblEmployee.Location = New System.Drawing.Point(12, 14)
        Me.lblEmployee.Size = New System.Drawing.Size(115, 20)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee"
        Me.lblEmployee.Name = "lblEmployee"
        '
        'cbEmployee
        '
        Me.cbEmployee.Location = New System.Drawing.Point(130, 12)
        Me.cbEmployee.Size = New System.Drawing.Size(250, 21)
        Me.cbEmployee.TabIndex = 1
        Me.cbEmployee.Name = "cbEmployee"
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(12, 42)
        Me.lblDate.Size = New System.Drawing.Size(115, 20)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date"
        Me.lblDate.Name = "lblDate"
        '
        'dtDate
        '
        Me.dtDate.Location = New System.Drawing.Point(130, 40)
        Me.dtDate.Size = New System.Drawing.Size(110, 21)
        Me.dtDate.TabIndex = 3
        Me.dtDate.Name = "dtDate"
        '
        'lblPayItem
        '
        Me.lblPayItem.Location = New System.Drawing.Point(12, 70)
        Me.lblPayItem.Size = New System.Drawing.Size(115, 20)
        Me.lblPayItem.TabIndex = 4
        Me.lblPayItem.Text = "Wage item"
        Me.lblPayItem.Name = "lblPayItem"
        '
        'cbPayItem
        '
        Me.cbPayItem.Location = New System.Drawing.Point(130, 68)
        Me.cbPayItem.Size = New System.Drawing.Size(250, 21)
        Me.cbPayItem.TabIndex = 5
        Me.cbPayItem.Name = "cbPayItem"
        '
        'lblHours
        '
        Me.lblHours.Location = New System.Drawing.Point(12, 98)
        Me.lblHours.Size = New System.Drawing.Size(115, 20)
        Me.lblHours.TabIndex = 6
        Me.lblHours.Text = "Hours"
        Me.lblHours.Name = "lblHours"
        '
        'tbHours
        '
        Me.tbHours.Location = New System.Drawing.Point(130, 96)
        Me.tbHours.Size = New System.Drawing.Size(80, 21)
        Me.tbHours.TabIndex = 7
        Me.tbHours.Name = "tbHours"
        '
        'lblRate
        '
        Me.lblRate.Location = New System.Drawing.Point(12, 126)
        Me.lblRate.Size = New System.Drawing.Size(115, 20)
        Me.lblRate.TabIndex = 8
        Me.lblRate.Text = "Rate override"
        Me.lblRate.Name = "lblRate"
        '
        'tbRate
        '
        Me.tbRate.Location = New System.Drawing.Point(130, 124)
        Me.tbRate.Size = New System.Drawing.Size(80, 21)
        Me.tbRate.TabIndex = 9
        Me.tbRate.Name = "tbRate"
        '
        'lblJob
        '
        Me.lblJob.Location = New System.Drawing.Point(12, 154)
        Me.lblJob.Size = New System.Drawing.Size(115, 20)
        Me.lblJob.TabIndex = 10
        Me.lblJob.Text = "Job"
        Me.lblJob.Name = "lblJob"
        '
        'cbJob
        '
        Me.cbJob.Location = New System.Drawing.Point(130, 152)
        Me.cbJob.Size = New System.Drawing.Size(250, 21)
        Me.cbJob.TabIndex = 11
        Me.cbJob.Name = "cbJob"
        '
        'lblDept
        '
        Me.lblDept.Location = New System.Drawing.Point(12, 182)
        Me.lblDept.Size = New System.Drawing.Size(115, 20)
        Me.lblDept.TabIndex = 12
        Me.lblDept.Text = "Department"
        Me.lblDept.Name = "lblDept"
        '
        'cbDept
        '
        Me.cbDept.Location = New System.Drawing.Point(130, 180)
        Me.cbDept.Size = New System.Drawing.Size(250, 21)
        Me.cbDept.TabIndex = 13
        Me.cbDept.Name = "cbDept"
        '
        'lblWorkComp
        '
        Me.lblWorkComp.Location = New System.Drawing.Point(12, 210)
        Me.lblWorkComp.Size = New System.Drawing.Size(115, 20)
        Me.lblWorkComp.TabIndex = 14
        Me.lblWorkComp.Text = "Workers' comp"
        Me.lblWorkComp.Name = "lblWorkComp"
        '
        'cbWorkComp
        '
        Me.cbWorkComp.Location = New System.Drawing.Point(130, 208)
        Me.cbWorkComp.Size = New System.Drawing.Size(250, 21)
        Me.cbWorkComp.TabIndex = 15
        Me.cbWorkComp.Name = "cbWorkComp"
        '
        'lblDispatch
        '
        Me.lblDispatch.Location = New System.Drawing.Point(12, 238)
        Me.lblDispatch.Size = New System.Drawing.Size(115, 20)
        Me.lblDispatch.TabIndex = 16
        Me.lblDispatch.Text = "Dispatch"
        Me.lblDispatch.Name = "lblDispatch"
        '
        'tbDispatch
        '
        Me.tbDispatch.Location = New System.Drawing.Point(130, 236)
        Me.tbDispatch.Size = New System.Drawing.Size(110, 21)
        Me.tbDispatch.TabIndex = 17
        Me.tbDispatch.Name = "tbDispatch"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(12, 266)
        Me.lblDesc.Size = New System.Drawing.Size(115, 20)
        Me.lblDesc.TabIndex = 18
        Me.lblDesc.Text = "Description"
        Me.lblDesc.Name = "lblDesc"
        '
        'tbDesc
        '
        Me.tbDesc.Location = New System.Drawing.Point(130, 264)
        Me.tbDesc.Size = New System.Drawing.Size(250, 21)
        Me.tbDesc.TabIndex = 19
        Me.tbDesc.Name = "tbDesc"
        '
        '
        '
        '
        '
        'ctlPayrollTimeEntry
        '
        Me.Controls.Add(Me.tbDesc)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.tbDispatch)
        Me.Controls.Add(Me.lblDispatch)
        Me.Controls.Add(Me.cbWorkComp)
        Me.Controls.Add(Me.lblWorkComp)
        Me.Controls.Add(Me.cbDept)
        Me.Controls.Add(Me.lblDept)
        Me.Controls.Add(Me.cbJob)
        Me.Controls.Add(Me.lblJob)
        Me.Controls.Add(Me.tbRate)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.tbHours)
        Me.Controls.Add(Me.lblHours)
        Me.Controls.Add(Me.cbPayItem)
        Me.Controls.Add(Me.lblPayItem)
        Me.Controls.Add(Me.dtDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cbEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Name = "ctlPayrollTimeEntry"
        Me.Size = New System.Drawing.Size(480, 300)
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents cbEmployee As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtDate As ObnoFen.ctlDateEditor
    Friend WithEvents lblPayItem As System.Windows.Forms.Label
    Friend WithEvents cbPayItem As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents tbHours As ObnoFen.ctlFloatingText
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents tbRate As ObnoFen.ctlFloatingText
    Friend WithEvents lblJob As System.Windows.Forms.Label
    Friend WithEvents cbJob As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblDept As System.Windows.Forms.Label
    Friend WithEvents cbDept As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblWorkComp As System.Windows.Forms.Label
    Friend WithEvents cbWorkComp As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblDispatch As System.Windows.Forms.Label
    Friend WithEvents tbDispatch As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents tbDesc As System.Windows.Forms.TextBox
End Class
