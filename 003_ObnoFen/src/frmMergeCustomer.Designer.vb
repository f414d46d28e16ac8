<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeCustomer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMergeCustomer))
        Me.cbLocation = New ObnoFen.ctlADOFillCombo()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbCustomer = New ObnoFen.ctlAutoFillText()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbTargetLocation = New ObnoFen.ctlADOFillCombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbTargetCustomer = New ObnoFen.ctlAutoFillText()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cbLocation
        '
        Me.cbLocation.Colors = False
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(141, 79)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.RequireListEntry = False
        Me.cbLocation.Size = New System.Drawing.Size(295, 21)
        Me.cbLocation.TabIndex = 1
        Me.cbLocation.Value = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(35, 79)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 20)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Location"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(35, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Customer"
        '
        'tbCustomer
        '
        Me.tbCustomer.AcceptsReturn = False
        Me.tbCustomer.AcceptsTab = False
        Me.tbCustomer.AutoFillFilter = ""
        Me.tbCustomer.AutoFillFilterField = ""
        Me.tbCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tbCustomer.DisconnectedMode = False
        Me.tbCustomer.GridObject = Nothing
        Me.tbCustomer.HideSelection = True
        Me.tbCustomer.HighlightOnMouseDown = True
        Me.tbCustomer.Lines = New String(-1) {}
        Me.tbCustomer.Location = New System.Drawing.Point(141, 53)
        Me.tbCustomer.MaxLength = 32767
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.ReadOnly = False
        Me.tbCustomer.RequireListEntry = False
        Me.tbCustomer.SelectedText = ""
        Me.tbCustomer.SelectionLength = 0
        Me.tbCustomer.SelectionStart = 0
        Me.tbCustomer.Size = New System.Drawing.Size(295, 20)
        Me.tbCustomer.TabIndex = 0
        Me.tbCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tbCustomer.Value = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(138, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 13)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Select the customer to merge"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(138, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(236, 13)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Select the target customer for the merge"
        '
        'cbTargetLocation
        '
        Me.cbTargetLocation.Colors = False
        Me.cbTargetLocation.FormattingEnabled = True
        Me.cbTargetLocation.Location = New System.Drawing.Point(141, 175)
        Me.cbTargetLocation.Name = "cbTargetLocation"
        Me.cbTargetLocation.RequireListEntry = False
        Me.cbTargetLocation.Size = New System.Drawing.Size(295, 21)
        Me.cbTargetLocation.TabIndex = 3
        Me.cbTargetLocation.Value = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(35, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Location"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(35, 149)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Customer"
        '
        'tbTargetCustomer
        '
        Me.tbTargetCustomer.AcceptsReturn = False
        Me.tbTargetCustomer.AcceptsTab = False
        Me.tbTargetCustomer.AutoFillFilter = ""
        Me.tbTargetCustomer.AutoFillFilterField = ""
        Me.tbTargetCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tbTargetCustomer.DisconnectedMode = False
        Me.tbTargetCustomer.GridObject = Nothing
        Me.tbTargetCustomer.HideSelection = True
        Me.tbTargetCustomer.HighlightOnMouseDown = True
        Me.tbTargetCustomer.Lines = New String(-1) {}
        Me.tbTargetCustomer.Location = New System.Drawing.Point(141, 149)
        Me.tbTargetCustomer.MaxLength = 32767
        Me.tbTargetCustomer.Name = "tbTargetCustomer"
        Me.tbTargetCustomer.ReadOnly = False
        Me.tbTargetCustomer.RequireListEntry = False
        Me.tbTargetCustomer.SelectedText = ""
        Me.tbTargetCustomer.SelectionLength = 0
        Me.tbTargetCustomer.SelectionStart = 0
        Me.tbTargetCustomer.Size = New System.Drawing.Size(295, 20)
        Me.tbTargetCustomer.TabIndex = 2
        Me.tbTargetCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tbTargetCustomer.Value = Nothing
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(7, 273)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(395, 273)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(325, 273)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'frmMergeCustomer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 309)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbTargetLocation)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbTargetCustomer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbLocation)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbCustomer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMergeCustomer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Merge Customer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbLocation As ctlADOFillCombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbCustomer As ObnoFen.ctlAutoFillText
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbTargetLocation As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbTargetCustomer As ObnoFen.ctlAutoFillText
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
