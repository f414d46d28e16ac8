<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallerIDTAPI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCallerIDTAPI))
        Me.AxetLine1 = New AxetTT37.AxetLine()
        Me.etLine1 = New AxetTT37.AxetLine()
        CType(Me.AxetLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.etLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxetLine1
        '
        Me.AxetLine1.Location = New System.Drawing.Point(0, 0)
        Me.AxetLine1.Name = "AxetLine1"
        Me.AxetLine1.Size = New System.Drawing.Size(75, 23)
        Me.AxetLine1.TabIndex = 0
        '
        'etLine1
        '
        Me.etLine1.Location = New System.Drawing.Point(12, 2)
        Me.etLine1.Name = "etLine1"
        Me.etLine1.OcxState = CType(resources.GetObject("etLine1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.etLine1.Size = New System.Drawing.Size(24, 24)
        Me.etLine1.TabIndex = 0
        '
        'frmCallerIDTAPI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(208, 72)
        Me.Controls.Add(Me.etLine1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCallerIDTAPI"
        Me.Text = "frmCallerIDTAPI"
        CType(Me.AxetLine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.etLine1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents etLine1 As AxetTT37.AxetLine
    Private WithEvents AxetLine1 As AxetTT37.AxetLine
End Class
