<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoFillCustomer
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
        Me.tbName = New ctlAutoFillText
        Me.tbNumber = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'tbName
        '
        Me.tbName.AcceptsReturn = False
        Me.tbName.AcceptsTab = False
        Me.tbName.AutoFillFilter = ""
        Me.tbName.AutoFillFilterField = ""
        Me.tbName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tbName.DisconnectedMode = False
        Me.tbName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbName.GridObject = Nothing
        Me.tbName.HideSelection = True
        Me.tbName.HighlightOnMouseDown = True
        Me.tbName.Lines = New String(-1) {}
        Me.tbName.Location = New System.Drawing.Point(0, 0)
        Me.tbName.MaxLength = 32767
        Me.tbName.Name = "tbName"
        Me.tbName.ReadOnly = False
        Me.tbName.RequireListEntry = False
        Me.tbName.SelectedText = ""
        Me.tbName.SelectionLength = 0
        Me.tbName.SelectionStart = 0
        Me.tbName.Size = New System.Drawing.Size(227, 20)
        Me.tbName.TabIndex = 0
        Me.tbName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tbName.Value = Nothing
        '
        'tbNumber
        '
        Me.tbNumber.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbNumber.Location = New System.Drawing.Point(230, 0)
        Me.tbNumber.Name = "tbNumber"
        Me.tbNumber.Size = New System.Drawing.Size(57, 20)
        Me.tbNumber.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(227, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(3, 23)
        Me.Panel1.TabIndex = 2
        '
        'AutoFillCustomer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tbNumber)
        Me.Name = "AutoFillCustomer"
        Me.Size = New System.Drawing.Size(287, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbName As ctlAutoFillText
    Friend WithEvents tbNumber As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
