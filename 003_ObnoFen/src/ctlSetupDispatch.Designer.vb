<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupDispatch
    Inherits System.Windows.Forms.UserControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDefaultTechnician As System.Windows.Forms.Label
    Friend WithEvents txtDefaultTechnician As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultStatus As System.Windows.Forms.Label
    Friend WithEvents txtDefaultStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultPriority As System.Windows.Forms.Label
    Friend WithEvents txtDefaultPriority As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultDispatchType As System.Windows.Forms.Label
    Friend WithEvents txtDefaultDispatchType As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultDepartment As System.Windows.Forms.Label
    Friend WithEvents txtDefaultDepartment As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultLeadTimeHours As System.Windows.Forms.Label
    Friend WithEvents txtDefaultLeadTimeHours As System.Windows.Forms.TextBox
    Friend WithEvents chkCopyDispatchNotesToInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents lblDispatchNotesItem As System.Windows.Forms.Label
    Friend WithEvents txtDispatchNotesItem As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDefaultTechnician = New System.Windows.Forms.Label()
        Me.txtDefaultTechnician = New System.Windows.Forms.TextBox()
        Me.lblDefaultStatus = New System.Windows.Forms.Label()
        Me.txtDefaultStatus = New System.Windows.Forms.TextBox()
        Me.lblDefaultPriority = New System.Windows.Forms.Label()
        Me.txtDefaultPriority = New System.Windows.Forms.TextBox()
        Me.lblDefaultDispatchType = New System.Windows.Forms.Label()
        Me.txtDefaultDispatchType = New System.Windows.Forms.TextBox()
        Me.lblDefaultDepartment = New System.Windows.Forms.Label()
        Me.txtDefaultDepartment = New System.Windows.Forms.TextBox()
        Me.lblDefaultLeadTimeHours = New System.Windows.Forms.Label()
        Me.txtDefaultLeadTimeHours = New System.Windows.Forms.TextBox()
        Me.chkCopyDispatchNotesToInvoice = New System.Windows.Forms.CheckBox()
        Me.lblDispatchNotesItem = New System.Windows.Forms.Label()
        Me.txtDispatchNotesItem = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblDefaultTechnician
        '
        Me.lblDefaultTechnician.Text = "Default Technician"
        Me.lblDefaultTechnician.Location = New System.Drawing.Point(8, 13)
        Me.lblDefaultTechnician.Name = "lblDefaultTechnician"
        Me.lblDefaultTechnician.Size = New System.Drawing.Size(140, 16)
        Me.lblDefaultTechnician.TabIndex = 0
        '
        'txtDefaultTechnician
        '
        Me.txtDefaultTechnician.Location = New System.Drawing.Point(158, 10)
        Me.txtDefaultTechnician.Name = "txtDefaultTechnician"
        Me.txtDefaultTechnician.Size = New System.Drawing.Size(160, 20)
        Me.txtDefaultTechnician.TabIndex = 1
        '
        'lblDefaultStatus
        '
        Me.lblDefaultStatus.Text = "Default Status"
        Me.lblDefaultStatus.Location = New System.Drawing.Point(8, 39)
        Me.lblDefaultStatus.Name = "lblDefaultStatus"
        Me.lblDefaultStatus.Size = New System.Drawing.Size(140, 16)
        Me.lblDefaultStatus.TabIndex = 2
        '
        'txtDefaultStatus
        '
        Me.txtDefaultStatus.Location = New System.Drawing.Point(158, 36)
        Me.txtDefaultStatus.Name = "txtDefaultStatus"
        Me.txtDefaultStatus.Size = New System.Drawing.Size(160, 20)
        Me.txtDefaultStatus.TabIndex = 3
        '
        'lblDefaultPriority
        '
        Me.lblDefaultPriority.Text = "Default Priority"
        Me.lblDefaultPriority.Location = New System.Drawing.Point(8, 65)
        Me.lblDefaultPriority.Name = "lblDefaultPriority"
        Me.lblDefaultPriority.Size = New System.Drawing.Size(140, 16)
        Me.lblDefaultPriority.TabIndex = 4
        '
        'txtDefaultPriority
        '
        Me.txtDefaultPriority.Location = New System.Drawing.Point(158, 62)
        Me.txtDefaultPriority.Name = "txtDefaultPriority"
        Me.txtDefaultPriority.Size = New System.Drawing.Size(160, 20)
        Me.txtDefaultPriority.TabIndex = 5
        '
        'lblDefaultDispatchType
        '
        Me.lblDefaultDispatchType.Text = "Default Dispatch Type"
        Me.lblDefaultDispatchType.Location = New System.Drawing.Point(8, 91)
        Me.lblDefaultDispatchType.Name = "lblDefaultDispatchType"
        Me.lblDefaultDispatchType.Size = New System.Drawing.Size(140, 16)
        Me.lblDefaultDispatchType.TabIndex = 6
        '
        'txtDefaultDispatchType
        '
        Me.txtDefaultDispatchType.Location = New System.Drawing.Point(158, 88)
        Me.txtDefaultDispatchType.Name = "txtDefaultDispatchType"
        Me.txtDefaultDispatchType.Size = New System.Drawing.Size(160, 20)
        Me.txtDefaultDispatchType.TabIndex = 7
        '
        'lblDefaultDepartment
        '
        Me.lblDefaultDepartment.Text = "Default Department"
        Me.lblDefaultDepartment.Location = New System.Drawing.Point(8, 117)
        Me.lblDefaultDepartment.Name = "lblDefaultDepartment"
        Me.lblDefaultDepartment.Size = New System.Drawing.Size(140, 16)
        Me.lblDefaultDepartment.TabIndex = 8
        '
        'txtDefaultDepartment
        '
        Me.txtDefaultDepartment.Location = New System.Drawing.Point(158, 114)
        Me.txtDefaultDepartment.Name = "txtDefaultDepartment"
        Me.txtDefaultDepartment.Size = New System.Drawing.Size(160, 20)
        Me.txtDefaultDepartment.TabIndex = 9
        '
        'lblDefaultLeadTimeHours
        '
        Me.lblDefaultLeadTimeHours.Text = "Default Lead Time (Hours)"
        Me.lblDefaultLeadTimeHours.Location = New System.Drawing.Point(8, 143)
        Me.lblDefaultLeadTimeHours.Name = "lblDefaultLeadTimeHours"
        Me.lblDefaultLeadTimeHours.Size = New System.Drawing.Size(140, 16)
        Me.lblDefaultLeadTimeHours.TabIndex = 10
        '
        'txtDefaultLeadTimeHours
        '
        Me.txtDefaultLeadTimeHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDefaultLeadTimeHours.Location = New System.Drawing.Point(158, 140)
        Me.txtDefaultLeadTimeHours.Name = "txtDefaultLeadTimeHours"
        Me.txtDefaultLeadTimeHours.Size = New System.Drawing.Size(160, 20)
        Me.txtDefaultLeadTimeHours.TabIndex = 11
        '
        'chkCopyDispatchNotesToInvoice
        '
        Me.chkCopyDispatchNotesToInvoice.Text = "Copy Dispatch Notes To Invoice"
        Me.chkCopyDispatchNotesToInvoice.Location = New System.Drawing.Point(8, 166)
        Me.chkCopyDispatchNotesToInvoice.Name = "chkCopyDispatchNotesToInvoice"
        Me.chkCopyDispatchNotesToInvoice.Size = New System.Drawing.Size(300, 20)
        Me.chkCopyDispatchNotesToInvoice.TabIndex = 12
        '
        'lblDispatchNotesItem
        '
        Me.lblDispatchNotesItem.Text = "Dispatch Notes Item"
        Me.lblDispatchNotesItem.Location = New System.Drawing.Point(8, 195)
        Me.lblDispatchNotesItem.Name = "lblDispatchNotesItem"
        Me.lblDispatchNotesItem.Size = New System.Drawing.Size(140, 16)
        Me.lblDispatchNotesItem.TabIndex = 13
        '
        'txtDispatchNotesItem
        '
        Me.txtDispatchNotesItem.Location = New System.Drawing.Point(158, 192)
        Me.txtDispatchNotesItem.Name = "txtDispatchNotesItem"
        Me.txtDispatchNotesItem.Size = New System.Drawing.Size(160, 20)
        Me.txtDispatchNotesItem.TabIndex = 14
        '
        'ctlSetupDispatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDefaultTechnician)
        Me.Controls.Add(Me.txtDefaultTechnician)
        Me.Controls.Add(Me.lblDefaultStatus)
        Me.Controls.Add(Me.txtDefaultStatus)
        Me.Controls.Add(Me.lblDefaultPriority)
        Me.Controls.Add(Me.txtDefaultPriority)
        Me.Controls.Add(Me.lblDefaultDispatchType)
        Me.Controls.Add(Me.txtDefaultDispatchType)
        Me.Controls.Add(Me.lblDefaultDepartment)
        Me.Controls.Add(Me.txtDefaultDepartment)
        Me.Controls.Add(Me.lblDefaultLeadTimeHours)
        Me.Controls.Add(Me.txtDefaultLeadTimeHours)
        Me.Controls.Add(Me.chkCopyDispatchNotesToInvoice)
        Me.Controls.Add(Me.lblDispatchNotesItem)
        Me.Controls.Add(Me.txtDispatchNotesItem)
        Me.Name = "ctlSetupDispatch"
        Me.Size = New System.Drawing.Size(338, 228)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
