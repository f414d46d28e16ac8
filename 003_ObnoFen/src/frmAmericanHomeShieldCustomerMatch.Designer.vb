<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAmericanHomeShieldCustomerMatch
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
        Me.lblWorkOrder = New System.Windows.Forms.Label()
        Me.tbWorkOrder = New System.Windows.Forms.TextBox()
        Me.lblMatch = New System.Windows.Forms.Label()
        Me.tbMatch = New System.Windows.Forms.TextBox()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdSkip = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblWorkOrder
        '
        Me.lblWorkOrder.AutoSize = True
        Me.lblWorkOrder.Location = New System.Drawing.Point(12, 12)
        Me.lblWorkOrder.Name = "lblWorkOrder"
        Me.lblWorkOrder.Text = "American Home Shield work order:"
        '
        'tbWorkOrder
        '
        Me.tbWorkOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbWorkOrder.Location = New System.Drawing.Point(12, 30)
        Me.tbWorkOrder.Multiline = True
        Me.tbWorkOrder.Name = "tbWorkOrder"
        Me.tbWorkOrder.ReadOnly = True
        Me.tbWorkOrder.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbWorkOrder.Size = New System.Drawing.Size(460, 130)
        Me.tbWorkOrder.TabIndex = 0
        '
        'lblMatch
        '
        Me.lblMatch.AutoSize = True
        Me.lblMatch.Location = New System.Drawing.Point(12, 170)
        Me.lblMatch.Name = "lblMatch"
        Me.lblMatch.Text = "Customer and location for this work order:"
        '
        'tbMatch
        '
        Me.tbMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMatch.Location = New System.Drawing.Point(12, 188)
        Me.tbMatch.Multiline = True
        Me.tbMatch.Name = "tbMatch"
        Me.tbMatch.ReadOnly = True
        Me.tbMatch.Size = New System.Drawing.Size(460, 60)
        Me.tbMatch.TabIndex = 1
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(12, 256)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(120, 23)
        Me.cmdFind.TabIndex = 2
        Me.cmdFind.Text = "Find customer..."
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(138, 256)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(120, 23)
        Me.cmdNew.TabIndex = 3
        Me.cmdNew.Text = "New customer"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Enabled = False
        Me.cmdOK.Location = New System.Drawing.Point(316, 296)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'cmdSkip
        '
        Me.cmdSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSkip.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSkip.Location = New System.Drawing.Point(397, 296)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.Size = New System.Drawing.Size(75, 23)
        Me.cmdSkip.TabIndex = 5
        Me.cmdSkip.Text = "Skip"
        '
        'frmAmericanHomeShieldCustomerMatch
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdSkip
        Me.ClientSize = New System.Drawing.Size(484, 331)
        Me.Controls.Add(Me.lblWorkOrder)
        Me.Controls.Add(Me.tbWorkOrder)
        Me.Controls.Add(Me.lblMatch)
        Me.Controls.Add(Me.tbMatch)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSkip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAmericanHomeShieldCustomerMatch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Match Customer"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblWorkOrder As System.Windows.Forms.Label
    Friend WithEvents tbWorkOrder As System.Windows.Forms.TextBox
    Friend WithEvents lblMatch As System.Windows.Forms.Label
    Friend WithEvents tbMatch As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdSkip As System.Windows.Forms.Button
End Class
