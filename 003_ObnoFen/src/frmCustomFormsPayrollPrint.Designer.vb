<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomFormsPayrollPrint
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
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomFormsPayrollPrint))
        Me.tpFormType = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.rbPerEmployee = New System.Windows.Forms.RadioButton()
        Me.rbPerCompany = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3D1 = New ObnoFen.Label3D()
        Me.tpFormSelection = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lbForms = New System.Windows.Forms.ListBox()
        Me.cbBatch = New System.Windows.Forms.ComboBox()
        Me.rbIndividual = New System.Windows.Forms.RadioButton()
        Me.rbBatch = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3D2 = New ObnoFen.Label3D()
        Me.tpFilters = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.cbEmployee = New ObnoFen.ctlADOFillCombo()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.ctlEndDate = New ObnoFen.ctlDateEditor()
        Me.ctlStartDate = New ObnoFen.ctlDateEditor()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label3D3 = New ObnoFen.Label3D()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.tab = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.tpFormType.SuspendLayout()
        Me.tpFormSelection.SuspendLayout()
        Me.tpFilters.SuspendLayout()
        CType(Me.ctlEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpFormType
        '
        Me.tpFormType.Controls.Add(Me.rbPerEmployee)
        Me.tpFormType.Controls.Add(Me.rbPerCompany)
        Me.tpFormType.Controls.Add(Me.Label1)
        Me.tpFormType.Controls.Add(Me.Label3D1)
        Me.tpFormType.Location = New System.Drawing.Point(0, 0)
        Me.tpFormType.Name = "tpFormType"
        Me.tpFormType.Size = New System.Drawing.Size(321, 213)
        '
        'rbPerEmployee
        '
        Me.rbPerEmployee.AutoSize = True
        Me.rbPerEmployee.Location = New System.Drawing.Point(6, 86)
        Me.rbPerEmployee.Name = "rbPerEmployee"
        Me.rbPerEmployee.Size = New System.Drawing.Size(121, 17)
        Me.rbPerEmployee.TabIndex = 3
        Me.rbPerEmployee.Text = "Per Employee Forms"
        Me.rbPerEmployee.UseVisualStyleBackColor = True
        '
        'rbPerCompany
        '
        Me.rbPerCompany.AutoSize = True
        Me.rbPerCompany.Checked = True
        Me.rbPerCompany.Location = New System.Drawing.Point(6, 63)
        Me.rbPerCompany.Name = "rbPerCompany"
        Me.rbPerCompany.Size = New System.Drawing.Size(119, 17)
        Me.rbPerCompany.TabIndex = 2
        Me.rbPerCompany.TabStop = True
        Me.rbPerCompany.Text = "Per Company Forms"
        Me.rbPerCompany.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select the type of Payroll Form to Print"
        '
        'Label3D1
        '
        Me.Label3D1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3D1.Label = "Payroll Form Type"
        Me.Label3D1.Location = New System.Drawing.Point(3, 3)
        Me.Label3D1.Name = "Label3D1"
        Me.Label3D1.Size = New System.Drawing.Size(150, 22)
        Me.Label3D1.TabIndex = 0
        '
        'tpFormSelection
        '
        Me.tpFormSelection.Controls.Add(Me.lbForms)
        Me.tpFormSelection.Controls.Add(Me.cbBatch)
        Me.tpFormSelection.Controls.Add(Me.rbIndividual)
        Me.tpFormSelection.Controls.Add(Me.rbBatch)
        Me.tpFormSelection.Controls.Add(Me.Label2)
        Me.tpFormSelection.Controls.Add(Me.Label3D2)
        Me.tpFormSelection.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpFormSelection.Name = "tpFormSelection"
        Me.tpFormSelection.Size = New System.Drawing.Size(321, 213)
        '
        'lbForms
        '
        Me.lbForms.FormattingEnabled = True
        Me.lbForms.Location = New System.Drawing.Point(23, 85)
        Me.lbForms.Name = "lbForms"
        Me.lbForms.Size = New System.Drawing.Size(201, 69)
        Me.lbForms.TabIndex = 7
        '
        'cbBatch
        '
        Me.cbBatch.FormattingEnabled = True
        Me.cbBatch.Location = New System.Drawing.Point(23, 180)
        Me.cbBatch.Name = "cbBatch"
        Me.cbBatch.Size = New System.Drawing.Size(201, 21)
        Me.cbBatch.TabIndex = 6
        '
        'rbIndividual
        '
        Me.rbIndividual.AutoSize = True
        Me.rbIndividual.Checked = True
        Me.rbIndividual.Location = New System.Drawing.Point(6, 63)
        Me.rbIndividual.Name = "rbIndividual"
        Me.rbIndividual.Size = New System.Drawing.Size(131, 17)
        Me.rbIndividual.TabIndex = 5
        Me.rbIndividual.TabStop = True
        Me.rbIndividual.Text = "Print an individual form"
        Me.rbIndividual.UseVisualStyleBackColor = True
        '
        'rbBatch
        '
        Me.rbBatch.AutoSize = True
        Me.rbBatch.Location = New System.Drawing.Point(6, 160)
        Me.rbBatch.Name = "rbBatch"
        Me.rbBatch.Size = New System.Drawing.Size(112, 17)
        Me.rbBatch.TabIndex = 4
        Me.rbBatch.Text = "Print a Form Batch"
        Me.rbBatch.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(195, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Select the form or batch of forms to print"
        '
        'Label3D2
        '
        Me.Label3D2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3D2.Label = "Form Selection"
        Me.Label3D2.Location = New System.Drawing.Point(3, 3)
        Me.Label3D2.Name = "Label3D2"
        Me.Label3D2.Size = New System.Drawing.Size(150, 22)
        Me.Label3D2.TabIndex = 2
        '
        'tpFilters
        '
        Me.tpFilters.Controls.Add(Me.cbEmployee)
        Me.tpFilters.Controls.Add(Me.lblEmployee)
        Me.tpFilters.Controls.Add(Me.ctlEndDate)
        Me.tpFilters.Controls.Add(Me.ctlStartDate)
        Me.tpFilters.Controls.Add(Me.Label5)
        Me.tpFilters.Controls.Add(Me.Label4)
        Me.tpFilters.Controls.Add(Me.Label3)
        Me.tpFilters.Controls.Add(Me.Label3D3)
        Me.tpFilters.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpFilters.Name = "tpFilters"
        Me.tpFilters.Size = New System.Drawing.Size(321, 213)
        '
        'cbEmployee
        '
        Me.cbEmployee.Colors = False
        Me.cbEmployee.FormattingEnabled = True
        Me.cbEmployee.Location = New System.Drawing.Point(6, 134)
        Me.cbEmployee.Name = "cbEmployee"
        Me.cbEmployee.RequireListEntry = False
        Me.cbEmployee.Size = New System.Drawing.Size(214, 21)
        Me.cbEmployee.TabIndex = 11
        Me.cbEmployee.Value = ""
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(3, 118)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(53, 13)
        Me.lblEmployee.TabIndex = 10
        Me.lblEmployee.Text = "Employee"
        '
        'ctlEndDate
        '
        Me.ctlEndDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.ctlEndDate.GridObject = Nothing
        Me.ctlEndDate.Location = New System.Drawing.Point(119, 82)
        Me.ctlEndDate.MaskInput = ""
        Me.ctlEndDate.Name = "ctlEndDate"
        Me.ctlEndDate.Size = New System.Drawing.Size(101, 21)
        Me.ctlEndDate.TabIndex = 9
        '
        'ctlStartDate
        '
        Me.ctlStartDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.ctlStartDate.GridObject = Nothing
        Me.ctlStartDate.Location = New System.Drawing.Point(6, 82)
        Me.ctlStartDate.MaskInput = ""
        Me.ctlStartDate.Name = "ctlStartDate"
        Me.ctlStartDate.Size = New System.Drawing.Size(101, 21)
        Me.ctlStartDate.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(116, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "End Date"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Start Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Select the ranges of values used to print"
        '
        'Label3D3
        '
        Me.Label3D3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3D3.Label = "Filter Options"
        Me.Label3D3.Location = New System.Drawing.Point(3, 3)
        Me.Label3D3.Name = "Label3D3"
        Me.Label3D3.Size = New System.Drawing.Size(150, 22)
        Me.Label3D3.TabIndex = 3
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(3, 219)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 30
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(246, 219)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 29
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'tab
        '
        Me.tab.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tab.Controls.Add(Me.tpFormType)
        Me.tab.Controls.Add(Me.tpFormSelection)
        Me.tab.Controls.Add(Me.tpFilters)
        Me.tab.Location = New System.Drawing.Point(0, 0)
        Me.tab.Name = "tab"
        Me.tab.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tab.Size = New System.Drawing.Size(321, 213)
        Me.tab.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Wizard
        Me.tab.TabIndex = 31
        UltraTab1.TabPage = Me.tpFormType
        UltraTab1.Text = "tab1"
        UltraTab2.TabPage = Me.tpFormSelection
        UltraTab2.Text = "tab2"
        UltraTab3.TabPage = Me.tpFilters
        UltraTab3.Text = "tab3"
        Me.tab.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(321, 213)
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(84, 219)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrevious.TabIndex = 32
        Me.cmdPrevious.Text = "<< Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(165, 219)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 33
        Me.cmdNext.Text = "Next >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'frmCustomFormsPayrollPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 250)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.tab)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustomFormsPayrollPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payroll Form Printing"
        Me.tpFormType.ResumeLayout(False)
        Me.tpFormType.PerformLayout()
        Me.tpFormSelection.ResumeLayout(False)
        Me.tpFormSelection.PerformLayout()
        Me.tpFilters.ResumeLayout(False)
        Me.tpFilters.PerformLayout()
        CType(Me.ctlEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents tab As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpFormType As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents rbPerEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents rbPerCompany As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3D1 As ObnoFen.Label3D
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents tpFormSelection As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3D2 As ObnoFen.Label3D
    Friend WithEvents lbForms As System.Windows.Forms.ListBox
    Friend WithEvents cbBatch As System.Windows.Forms.ComboBox
    Friend WithEvents rbIndividual As System.Windows.Forms.RadioButton
    Friend WithEvents rbBatch As System.Windows.Forms.RadioButton
    Friend WithEvents tpFilters As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label3D3 As ObnoFen.Label3D
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ctlEndDate As ObnoFen.ctlDateEditor
    Friend WithEvents ctlStartDate As ObnoFen.ctlDateEditor
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents cbEmployee As ObnoFen.ctlADOFillCombo
End Class
