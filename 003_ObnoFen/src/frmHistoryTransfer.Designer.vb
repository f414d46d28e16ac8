<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistoryTransfer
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFromLocNo = New System.Windows.Forms.TextBox
        Me.objFromCustomerAddress = New ObnoFen.ctlAddressFrame
        Me.txtFromCustNo = New ObnoFen.ctlAutoFillText
        Me.objToCustomerAddress = New ObnoFen.ctlAddressFrame
        Me.txtToLocNo = New System.Windows.Forms.TextBox
        Me.txtToCustNo = New ObnoFen.ctlAutoFillText
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdTransfer = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Transfer History From Customer"
        '
        'txtFromLocNo
        '
        Me.txtFromLocNo.Location = New System.Drawing.Point(347, 25)
        Me.txtFromLocNo.MaxLength = 36
        Me.txtFromLocNo.Name = "txtFromLocNo"
        Me.txtFromLocNo.Size = New System.Drawing.Size(43, 20)
        Me.txtFromLocNo.TabIndex = 2
        '
        'objFromCustomerAddress
        '
        Me.objFromCustomerAddress.Location = New System.Drawing.Point(15, 51)
        Me.objFromCustomerAddress.Name = "objFromCustomerAddress"
        Me.objFromCustomerAddress.Size = New System.Drawing.Size(375, 74)
        Me.objFromCustomerAddress.TabIndex = 5
        Me.objFromCustomerAddress.TabStop = False
        '
        'txtFromCustNo
        '
        Me.txtFromCustNo.AcceptsReturn = False
        Me.txtFromCustNo.AcceptsTab = False
        Me.txtFromCustNo.AutoFillFilter = ""
        Me.txtFromCustNo.AutoFillFilterField = ""
        Me.txtFromCustNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtFromCustNo.DisconnectedMode = False
        Me.txtFromCustNo.GridObject = Nothing
        Me.txtFromCustNo.HideSelection = True
        Me.txtFromCustNo.Lines = New String(-1) {}
        Me.txtFromCustNo.Location = New System.Drawing.Point(15, 25)
        Me.txtFromCustNo.MaxLength = 32767
        Me.txtFromCustNo.Name = "txtFromCustNo"
        Me.txtFromCustNo.ReadOnly = False
        Me.txtFromCustNo.SelectedText = ""
        Me.txtFromCustNo.SelectionLength = 0
        Me.txtFromCustNo.SelectionStart = 0
        Me.txtFromCustNo.Size = New System.Drawing.Size(326, 20)
        Me.txtFromCustNo.TabIndex = 1
        Me.txtFromCustNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtFromCustNo.Value = Nothing
        '
        'objToCustomerAddress
        '
        Me.objToCustomerAddress.Location = New System.Drawing.Point(15, 177)
        Me.objToCustomerAddress.Name = "objToCustomerAddress"
        Me.objToCustomerAddress.Size = New System.Drawing.Size(375, 74)
        Me.objToCustomerAddress.TabIndex = 8
        Me.objToCustomerAddress.TabStop = False
        '
        'txtToLocNo
        '
        Me.txtToLocNo.Location = New System.Drawing.Point(347, 151)
        Me.txtToLocNo.MaxLength = 36
        Me.txtToLocNo.Name = "txtToLocNo"
        Me.txtToLocNo.Size = New System.Drawing.Size(43, 20)
        Me.txtToLocNo.TabIndex = 4
        '
        'txtToCustNo
        '
        Me.txtToCustNo.AcceptsReturn = False
        Me.txtToCustNo.AcceptsTab = False
        Me.txtToCustNo.AutoFillFilter = ""
        Me.txtToCustNo.AutoFillFilterField = ""
        Me.txtToCustNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtToCustNo.DisconnectedMode = False
        Me.txtToCustNo.GridObject = Nothing
        Me.txtToCustNo.HideSelection = True
        Me.txtToCustNo.Lines = New String(-1) {}
        Me.txtToCustNo.Location = New System.Drawing.Point(15, 151)
        Me.txtToCustNo.MaxLength = 32767
        Me.txtToCustNo.Name = "txtToCustNo"
        Me.txtToCustNo.ReadOnly = False
        Me.txtToCustNo.SelectedText = ""
        Me.txtToCustNo.SelectionLength = 0
        Me.txtToCustNo.SelectionStart = 0
        Me.txtToCustNo.Size = New System.Drawing.Size(326, 20)
        Me.txtToCustNo.TabIndex = 3
        Me.txtToCustNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtToCustNo.Value = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "To Customer"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(12, 278)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdTransfer
        '
        Me.cmdTransfer.Location = New System.Drawing.Point(234, 278)
        Me.cmdTransfer.Name = "cmdTransfer"
        Me.cmdTransfer.Size = New System.Drawing.Size(75, 23)
        Me.cmdTransfer.TabIndex = 6
        Me.cmdTransfer.Text = "Transfer"
        Me.cmdTransfer.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(315, 278)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'frmHistoryTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 316)
        Me.Controls.Add(Me.txtFromCustNo)
        Me.Controls.Add(Me.txtToLocNo)
        Me.Controls.Add(Me.txtToCustNo)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdTransfer)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.objToCustomerAddress)
        Me.Controls.Add(Me.objFromCustomerAddress)
        Me.Controls.Add(Me.txtFromLocNo)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmHistoryTransfer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transfer History"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFromCustNo As ObnoFen.ctlAutoFillText
    Friend WithEvents txtFromLocNo As System.Windows.Forms.TextBox
    Friend WithEvents objFromCustomerAddress As ObnoFen.ctlAddressFrame
    Friend WithEvents objToCustomerAddress As ObnoFen.ctlAddressFrame
    Friend WithEvents txtToLocNo As System.Windows.Forms.TextBox
    Friend WithEvents txtToCustNo As ObnoFen.ctlAutoFillText
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdTransfer As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button

End Class
