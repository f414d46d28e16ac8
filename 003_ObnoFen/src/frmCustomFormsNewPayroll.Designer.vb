<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomFormsNewPayroll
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomFormsNewPayroll))
        Me.tbName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbPayrollFormType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.optBlank = New System.Windows.Forms.RadioButton
        Me.optTemplate = New System.Windows.Forms.RadioButton
        Me.lstPayroll = New System.Windows.Forms.ListBox
        Me.optExisting = New System.Windows.Forms.RadioButton
        Me.cbBatch = New System.Windows.Forms.ComboBox
        Me.tbEmail = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbContact = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(110, 12)
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(227, 20)
        Me.tbName.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Form Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Batch"
        '
        'cbPayrollFormType
        '
        Me.cbPayrollFormType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPayrollFormType.FormattingEnabled = True
        Me.cbPayrollFormType.Items.AddRange(New Object() {"Per Company", "Per Employee"})
        Me.cbPayrollFormType.Location = New System.Drawing.Point(110, 38)
        Me.cbPayrollFormType.Name = "cbPayrollFormType"
        Me.cbPayrollFormType.Size = New System.Drawing.Size(227, 21)
        Me.cbPayrollFormType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Payroll Form Type"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(14, 346)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 9
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(262, 346)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(181, 346)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'optBlank
        '
        Me.optBlank.AutoSize = True
        Me.optBlank.Checked = True
        Me.optBlank.Location = New System.Drawing.Point(15, 307)
        Me.optBlank.Name = "optBlank"
        Me.optBlank.Size = New System.Drawing.Size(196, 17)
        Me.optBlank.TabIndex = 8
        Me.optBlank.TabStop = True
        Me.optBlank.Text = "Create payroll form from a blank form"
        Me.optBlank.UseVisualStyleBackColor = True
        '
        'optTemplate
        '
        Me.optTemplate.AutoSize = True
        Me.optTemplate.Location = New System.Drawing.Point(15, 284)
        Me.optTemplate.Name = "optTemplate"
        Me.optTemplate.Size = New System.Drawing.Size(196, 17)
        Me.optTemplate.TabIndex = 7
        Me.optTemplate.Text = "Import form from an existing template"
        Me.optTemplate.UseVisualStyleBackColor = True
        '
        'lstPayroll
        '
        Me.lstPayroll.FormattingEnabled = True
        Me.lstPayroll.Location = New System.Drawing.Point(34, 174)
        Me.lstPayroll.Name = "lstPayroll"
        Me.lstPayroll.Size = New System.Drawing.Size(304, 95)
        Me.lstPayroll.TabIndex = 6
        '
        'optExisting
        '
        Me.optExisting.AutoSize = True
        Me.optExisting.Location = New System.Drawing.Point(15, 151)
        Me.optExisting.Name = "optExisting"
        Me.optExisting.Size = New System.Drawing.Size(216, 17)
        Me.optExisting.TabIndex = 5
        Me.optExisting.Text = "Create payroll form using an existing form"
        Me.optExisting.UseVisualStyleBackColor = True
        '
        'cbBatch
        '
        Me.cbBatch.FormattingEnabled = True
        Me.cbBatch.Location = New System.Drawing.Point(110, 67)
        Me.cbBatch.Name = "cbBatch"
        Me.cbBatch.Size = New System.Drawing.Size(228, 21)
        Me.cbBatch.TabIndex = 2
        '
        'tbEmail
        '
        Me.tbEmail.Location = New System.Drawing.Point(110, 120)
        Me.tbEmail.MaxLength = 255
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.Size = New System.Drawing.Size(227, 20)
        Me.tbEmail.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Email address"
        '
        'tbContact
        '
        Me.tbContact.Location = New System.Drawing.Point(110, 94)
        Me.tbContact.MaxLength = 120
        Me.tbContact.Name = "tbContact"
        Me.tbContact.Size = New System.Drawing.Size(227, 20)
        Me.tbContact.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Contact"
        '
        'frmCustomFormsNewPayroll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 380)
        Me.Controls.Add(Me.tbEmail)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbContact)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbBatch)
        Me.Controls.Add(Me.optBlank)
        Me.Controls.Add(Me.optTemplate)
        Me.Controls.Add(Me.lstPayroll)
        Me.Controls.Add(Me.optExisting)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbPayrollFormType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustomFormsNewPayroll"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Payroll Form"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbPayrollFormType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents optBlank As System.Windows.Forms.RadioButton
    Friend WithEvents optTemplate As System.Windows.Forms.RadioButton
    Friend WithEvents lstPayroll As System.Windows.Forms.ListBox
    Friend WithEvents optExisting As System.Windows.Forms.RadioButton
    Friend WithEvents cbBatch As System.Windows.Forms.ComboBox
    Friend WithEvents tbEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbContact As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
