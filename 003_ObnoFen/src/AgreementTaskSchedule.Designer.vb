<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AgreementTaskSchedule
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
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AgreementTaskSchedule))
        Me.ctlMonthView = New Infragistics.Win.UltraWinSchedule.UltraMonthViewMulti()
        Me.ctlInfo = New Infragistics.Win.UltraWinSchedule.UltraCalendarInfo(Me.components)
        Me.fgSchedule = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.ctlMonthView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlMonthView
        '
        Me.ctlMonthView.AllowFocus = False
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.FontData.BoldAsString = "False"
        Appearance1.FontData.SizeInPoints = 9.0!
        Appearance1.ForeColor = System.Drawing.Color.Black
        Me.ctlMonthView.Appearance = Appearance1
        Me.ctlMonthView.BackColor = System.Drawing.Color.White
        Me.ctlMonthView.CalendarInfo = Me.ctlInfo
        Me.ctlMonthView.Dock = System.Windows.Forms.DockStyle.Right
        Me.ctlMonthView.Location = New System.Drawing.Point(593, 0)
        Me.ctlMonthView.MonthDimensions = New System.Drawing.Size(1, 3)
        Me.ctlMonthView.Name = "ctlMonthView"
        Me.ctlMonthView.ResizeMode = Infragistics.Win.UltraWinSchedule.ResizeMode.FontBased
        Me.ctlMonthView.Size = New System.Drawing.Size(179, 395)
        Me.ctlMonthView.TabIndex = 1
        Me.ctlMonthView.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ctlInfo
        '
        Me.ctlInfo.DataBindingsForAppointments.BindingContextControl = Me
        Me.ctlInfo.DataBindingsForOwners.BindingContextControl = Me
        '
        'fgSchedule
        '
        Me.fgSchedule.AllowEditing = False
        Me.fgSchedule.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgSchedule.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgSchedule.ColumnInfo = resources.GetString("fgSchedule.ColumnInfo")
        Me.fgSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgSchedule.ExtendLastCol = True
        Me.fgSchedule.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgSchedule.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgSchedule.Location = New System.Drawing.Point(0, 0)
        Me.fgSchedule.Name = "fgSchedule"
        Me.fgSchedule.Rows.Count = 1
        Me.fgSchedule.Rows.DefaultSize = 17
        Me.fgSchedule.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.fgSchedule.Size = New System.Drawing.Size(593, 395)
        Me.fgSchedule.StyleInfo = resources.GetString("fgSchedule.StyleInfo")
        Me.fgSchedule.TabIndex = 0
        '
        'AgreementTaskSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fgSchedule)
        Me.Controls.Add(Me.ctlMonthView)
        Me.Name = "AgreementTaskSchedule"
        Me.Size = New System.Drawing.Size(772, 395)
        CType(Me.ctlMonthView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlMonthView As Infragistics.Win.UltraWinSchedule.UltraMonthViewMulti
    Friend WithEvents ctlInfo As Infragistics.Win.UltraWinSchedule.UltraCalendarInfo
    Friend WithEvents fgSchedule As C1.Win.C1FlexGrid.C1FlexGrid

End Class
