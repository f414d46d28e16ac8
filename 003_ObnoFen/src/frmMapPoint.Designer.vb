<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMapPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMapPoint))
        Me.btnPin = New System.Windows.Forms.Button()
        Me.lblErrMsg = New System.Windows.Forms.Label()
        Me.Map = New AxMapPoint.AxMappointControl()
        CType(Me.Map, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnPin
        '
        Me.btnPin.Image = My.Resources.Resources.XP_Pin
        Me.btnPin.Location = New System.Drawing.Point(0, 0)
        Me.btnPin.Name = "btnPin"
        Me.btnPin.Size = New System.Drawing.Size(26, 26)
        Me.btnPin.TabIndex = 1
        Me.btnPin.TabStop = False
        Me.btnPin.UseVisualStyleBackColor = True
        '
        'lblErrMsg
        '
        Me.lblErrMsg.BackColor = System.Drawing.SystemColors.Info
        Me.lblErrMsg.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblErrMsg.Location = New System.Drawing.Point(12, 9)
        Me.lblErrMsg.Name = "lblErrMsg"
        Me.lblErrMsg.Size = New System.Drawing.Size(173, 76)
        Me.lblErrMsg.TabIndex = 2
        Me.lblErrMsg.Visible = False
        '
        'Map
        '
        Me.Map.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Map.Enabled = True
        Me.Map.Location = New System.Drawing.Point(0, 0)
        Me.Map.Name = "Map"
        Me.Map.OcxState = CType(resources.GetObject("Map.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Map.Size = New System.Drawing.Size(327, 294)
        Me.Map.TabIndex = 3
        '
        'frmMapPoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblErrMsg)
        Me.Controls.Add(Me.btnPin)
        Me.Controls.Add(Me.Map)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMapPoint"
        Me.Text = "Map"
        CType(Me.Map, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnPin As System.Windows.Forms.Button
    Friend WithEvents lblErrMsg As System.Windows.Forms.Label
    Friend WithEvents Map As AxMapPoint.AxMappointControl
End Class
