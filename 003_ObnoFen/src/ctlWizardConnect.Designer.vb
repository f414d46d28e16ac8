<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardConnect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardConnect))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ctlDatabaseConnect = New ObnoFen.ctlDatabaseConnect()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(351, 261)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(174, 157)
        Me.PictureBox2.TabIndex = 527
        Me.PictureBox2.TabStop = False
        '
        'ctlDatabaseConnect
        '
        Me.ctlDatabaseConnect.Database = ""
        Me.ctlDatabaseConnect.Location = New System.Drawing.Point(89, 52)
        Me.ctlDatabaseConnect.Name = "ctlDatabaseConnect"
        Me.ctlDatabaseConnect.NetworkLibrary = "dbnmpntw"
        Me.ctlDatabaseConnect.Password = ""
        Me.ctlDatabaseConnect.Server = ""
        Me.ctlDatabaseConnect.Size = New System.Drawing.Size(300, 157)
        Me.ctlDatabaseConnect.TabIndex = 526
        Me.ctlDatabaseConnect.User = "ADMIN"
        Me.ctlDatabaseConnect.WindowsAuthenticate = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(5, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(500, 38)
        Me.Label2.TabIndex = 525
        Me.Label2.Text = "Setting up a new company requires some basic information about the server, networ" & _
            "k, database name, user name and password.  Enter that information here."
        '
        'ctlWizardConnect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.ctlDatabaseConnect)
        Me.Controls.Add(Me.Label2)
        Me.Name = "ctlWizardConnect"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ctlDatabaseConnect As ObnoFen.ctlDatabaseConnect
    Public WithEvents Label2 As System.Windows.Forms.Label

End Class
