<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlRecur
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rbDaily = New System.Windows.Forms.RadioButton
        Me.rbWeekly = New System.Windows.Forms.RadioButton
        Me.rbMonthly = New System.Windows.Forms.RadioButton
        Me.rbYearly = New System.Windows.Forms.RadioButton
        Me.lblEvery = New System.Windows.Forms.Label
        Me.nudInterval = New System.Windows.Forms.NumericUpDown
        Me.lblDay = New System.Windows.Forms.Label
        Me.nudDay = New System.Windows.Forms.NumericUpDown
        Me.cbMonth = New System.Windows.Forms.ComboBox
        Me.pnlDays = New System.Windows.Forms.FlowLayoutPanel
        Me.lblDescription = New System.Windows.Forms.Label
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.rbDaily.Location = New System.Drawing.Point(4, 4)
        Me.rbDaily.Size = New System.Drawing.Size(80, 20)
        Me.rbDaily.Text = "Daily"
        Me.rbWeekly.Location = New System.Drawing.Point(4, 28)
        Me.rbWeekly.Size = New System.Drawing.Size(80, 20)
        Me.rbWeekly.Text = "Weekly"
        Me.rbMonthly.Location = New System.Drawing.Point(4, 52)
        Me.rbMonthly.Size = New System.Drawing.Size(80, 20)
        Me.rbMonthly.Text = "Monthly"
        Me.rbYearly.Location = New System.Drawing.Point(4, 76)
        Me.rbYearly.Size = New System.Drawing.Size(80, 20)
        Me.rbYearly.Text = "Yearly"
        Me.lblEvery.Location = New System.Drawing.Point(100, 6)
        Me.lblEvery.Size = New System.Drawing.Size(40, 20)
        Me.lblEvery.Text = "Every"
        Me.nudInterval.Location = New System.Drawing.Point(144, 4)
        Me.nudInterval.Minimum = 1
        Me.nudInterval.Maximum = 999
        Me.nudInterval.Size = New System.Drawing.Size(56, 20)
        Me.lblDay.Location = New System.Drawing.Point(210, 6)
        Me.lblDay.Size = New System.Drawing.Size(40, 20)
        Me.lblDay.Text = "Day"
        Me.nudDay.Location = New System.Drawing.Point(254, 4)
        Me.nudDay.Minimum = 1
        Me.nudDay.Maximum = 31
        Me.nudDay.Size = New System.Drawing.Size(48, 20)
        Me.cbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonth.Location = New System.Drawing.Point(310, 4)
        Me.cbMonth.Size = New System.Drawing.Size(100, 21)
        Me.pnlDays.Location = New System.Drawing.Point(100, 30)
        Me.pnlDays.Size = New System.Drawing.Size(410, 48)
        Me.lblDescription.Location = New System.Drawing.Point(100, 84)
        Me.lblDescription.Size = New System.Drawing.Size(410, 40)
        Me.Controls.Add(Me.rbDaily)
        Me.Controls.Add(Me.rbWeekly)
        Me.Controls.Add(Me.rbMonthly)
        Me.Controls.Add(Me.rbYearly)
        Me.Controls.Add(Me.lblEvery)
        Me.Controls.Add(Me.nudInterval)
        Me.Controls.Add(Me.lblDay)
        Me.Controls.Add(Me.nudDay)
        Me.Controls.Add(Me.cbMonth)
        Me.Controls.Add(Me.pnlDays)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "ctlRecur"
        Me.Size = New System.Drawing.Size(522, 158)
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents rbDaily As System.Windows.Forms.RadioButton
    Friend WithEvents rbWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents rbMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents rbYearly As System.Windows.Forms.RadioButton
    Friend WithEvents lblEvery As System.Windows.Forms.Label
    Friend WithEvents nudInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents nudDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents pnlDays As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDescription As System.Windows.Forms.Label
End Class
