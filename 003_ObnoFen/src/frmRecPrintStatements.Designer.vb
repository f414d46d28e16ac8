<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecPrintStatements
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecPrintStatements))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtStatementMessage = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStatementPeriod = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbSelectAging = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.objCustomerFrom = New AutoFillCustomer()
        Me.objCustomerTo = New AutoFillCustomer()
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Statement Message"
        '
        'txtStatementMessage
        '
        Me.txtStatementMessage.Location = New System.Drawing.Point(121, 6)
        Me.txtStatementMessage.Name = "txtStatementMessage"
        Me.txtStatementMessage.Size = New System.Drawing.Size(373, 20)
        Me.txtStatementMessage.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Statement Period"
        '
        'txtStatementPeriod
        '
        Me.txtStatementPeriod.Location = New System.Drawing.Point(121, 32)
        Me.txtStatementPeriod.MaxLength = 7
        Me.txtStatementPeriod.Name = "txtStatementPeriod"
        Me.txtStatementPeriod.Size = New System.Drawing.Size(76, 20)
        Me.txtStatementPeriod.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Select Aging"
        '
        'cbSelectAging
        '
        Me.cbSelectAging.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSelectAging.FormattingEnabled = True
        Me.cbSelectAging.Items.AddRange(New Object() {"All", "Over 30", "Over 60", "Over 90"})
        Me.cbSelectAging.Location = New System.Drawing.Point(121, 58)
        Me.cbSelectAging.Name = "cbSelectAging"
        Me.cbSelectAging.Size = New System.Drawing.Size(121, 21)
        Me.cbSelectAging.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Customer Name"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(79, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "to"
        '
        'objCustomerFrom
        '
        Me.objCustomerFrom.AcceptsReturn = False
        Me.objCustomerFrom.AcceptsTab = False
        Me.objCustomerFrom.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation
        Me.objCustomerFrom.AutoLockNumber = False
        Me.objCustomerFrom.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.objCustomerFrom.DefaultSearch = 2
        Me.objCustomerFrom.DisconnectedMode = False
        Me.objCustomerFrom.HideSelection = True
        Me.objCustomerFrom.Lines = New String(-1) {}
        Me.objCustomerFrom.Location = New System.Drawing.Point(121, 85)
        Me.objCustomerFrom.MaxLength = 32767
        Me.objCustomerFrom.Name = "objCustomerFrom"
        Me.objCustomerFrom.Number = ""
        Me.objCustomerFrom.ReadOnly = False
        Me.objCustomerFrom.SelectedText = ""
        Me.objCustomerFrom.SelectionLength = 0
        Me.objCustomerFrom.SelectionStart = 0
        Me.objCustomerFrom.Size = New System.Drawing.Size(373, 20)
        Me.objCustomerFrom.TabIndex = 10
        Me.objCustomerFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.objCustomerFrom.Value = Nothing
        '
        'objCustomerTo
        '
        Me.objCustomerTo.AcceptsReturn = False
        Me.objCustomerTo.AcceptsTab = False
        Me.objCustomerTo.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation
        Me.objCustomerTo.AutoLockNumber = False
        Me.objCustomerTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.objCustomerTo.DefaultSearch = 2
        Me.objCustomerTo.DisconnectedMode = False
        Me.objCustomerTo.HideSelection = True
        Me.objCustomerTo.Lines = New String(-1) {}
        Me.objCustomerTo.Location = New System.Drawing.Point(121, 111)
        Me.objCustomerTo.MaxLength = 32767
        Me.objCustomerTo.Name = "objCustomerTo"
        Me.objCustomerTo.Number = ""
        Me.objCustomerTo.ReadOnly = False
        Me.objCustomerTo.SelectedText = ""
        Me.objCustomerTo.SelectionLength = 0
        Me.objCustomerTo.SelectionStart = 0
        Me.objCustomerTo.Size = New System.Drawing.Size(373, 20)
        Me.objCustomerTo.TabIndex = 11
        Me.objCustomerTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.objCustomerTo.Value = Nothing
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(16, 154)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 12
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(338, 154)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 13
        Me.cmdPrint.Text = "Next"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(419, 154)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 14
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'frmRecPrintStatements
        '
        Me.AcceptButton = Me.cmdPrint
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(505, 183)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.objCustomerTo)
        Me.Controls.Add(Me.objCustomerFrom)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbSelectAging)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtStatementPeriod)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtStatementMessage)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRecPrintStatements"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generate Statements"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtStatementMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStatementPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbSelectAging As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents objCustomerFrom As AutoFillCustomer
    Friend WithEvents objCustomerTo As AutoFillCustomer
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
End Class
