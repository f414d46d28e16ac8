<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupMobile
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbAuthorizeContractTitle = New System.Windows.Forms.TextBox
        Me.tbAuthorizeContract = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbAcceptanceContract = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbAcceptanceContractTitle = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Authorization Contract Title"
        '
        'tbAuthorizeContractTitle
        '
        Me.tbAuthorizeContractTitle.Location = New System.Drawing.Point(18, 49)
        Me.tbAuthorizeContractTitle.MaxLength = 10000
        Me.tbAuthorizeContractTitle.Name = "tbAuthorizeContractTitle"
        Me.tbAuthorizeContractTitle.Size = New System.Drawing.Size(466, 20)
        Me.tbAuthorizeContractTitle.TabIndex = 0
        '
        'tbAuthorizeContract
        '
        Me.tbAuthorizeContract.Location = New System.Drawing.Point(18, 95)
        Me.tbAuthorizeContract.MaxLength = 10000
        Me.tbAuthorizeContract.Multiline = True
        Me.tbAuthorizeContract.Name = "tbAuthorizeContract"
        Me.tbAuthorizeContract.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbAuthorizeContract.Size = New System.Drawing.Size(466, 68)
        Me.tbAuthorizeContract.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 13)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Authorization Contract Text"
        '
        'tbAcceptanceContract
        '
        Me.tbAcceptanceContract.Location = New System.Drawing.Point(18, 246)
        Me.tbAcceptanceContract.MaxLength = 10000
        Me.tbAcceptanceContract.Multiline = True
        Me.tbAcceptanceContract.Name = "tbAcceptanceContract"
        Me.tbAcceptanceContract.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbAcceptanceContract.Size = New System.Drawing.Size(466, 68)
        Me.tbAcceptanceContract.TabIndex = 40
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 230)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 13)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Work Acceptance Contract Text"
        '
        'tbAcceptanceContractTitle
        '
        Me.tbAcceptanceContractTitle.Location = New System.Drawing.Point(18, 200)
        Me.tbAcceptanceContractTitle.MaxLength = 10000
        Me.tbAcceptanceContractTitle.Name = "tbAcceptanceContractTitle"
        Me.tbAcceptanceContractTitle.Size = New System.Drawing.Size(466, 20)
        Me.tbAcceptanceContractTitle.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 13)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Work Acceptance Contract Title"
        '
        'ctlSetupMobile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.tbAcceptanceContract)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbAcceptanceContractTitle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbAuthorizeContract)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbAuthorizeContractTitle)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ctlSetupMobile"
        Me.Size = New System.Drawing.Size(501, 355)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbAuthorizeContractTitle As System.Windows.Forms.TextBox
    Friend WithEvents tbAuthorizeContract As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbAcceptanceContract As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbAcceptanceContractTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
