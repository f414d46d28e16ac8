<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDatabaseConnect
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
        Me.cbDatabaseName = New System.Windows.Forms.ComboBox()
        Me.cbNetworkLibrary = New System.Windows.Forms.ComboBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblLibrary = New System.Windows.Forms.Label()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblServerName = New System.Windows.Forms.Label()
        Me.chkWindowsAuth = New System.Windows.Forms.CheckBox()
        Me.tbServerName = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'cbDatabaseName
        '
        Me.cbDatabaseName.BackColor = System.Drawing.SystemColors.Window
        Me.cbDatabaseName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbDatabaseName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDatabaseName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbDatabaseName.Location = New System.Drawing.Point(93, 127)
        Me.cbDatabaseName.Name = "cbDatabaseName"
        Me.cbDatabaseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbDatabaseName.Size = New System.Drawing.Size(195, 22)
        Me.cbDatabaseName.Sorted = True
        Me.cbDatabaseName.TabIndex = 5
        '
        'cbNetworkLibrary
        '
        Me.cbNetworkLibrary.BackColor = System.Drawing.SystemColors.Window
        Me.cbNetworkLibrary.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbNetworkLibrary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNetworkLibrary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNetworkLibrary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbNetworkLibrary.Items.AddRange(New Object() {"Named Pipes", "Winsock TCP/IP"})
        Me.cbNetworkLibrary.Location = New System.Drawing.Point(93, 27)
        Me.cbNetworkLibrary.Name = "cbNetworkLibrary"
        Me.cbNetworkLibrary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbNetworkLibrary.Size = New System.Drawing.Size(195, 22)
        Me.cbNetworkLibrary.TabIndex = 1
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.Location = New System.Drawing.Point(93, 101)
        Me.txtPassword.MaxLength = 10
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(195, 20)
        Me.txtPassword.TabIndex = 4
        '
        'txtUserName
        '
        Me.txtUserName.AcceptsReturn = True
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUserName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserName.Location = New System.Drawing.Point(93, 77)
        Me.txtUserName.MaxLength = 0
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUserName.Size = New System.Drawing.Size(195, 20)
        Me.txtUserName.TabIndex = 3
        Me.txtUserName.Text = "ADMIN"
        '
        'lblLibrary
        '
        Me.lblLibrary.BackColor = System.Drawing.Color.Transparent
        Me.lblLibrary.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLibrary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLibrary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLibrary.Location = New System.Drawing.Point(5, 30)
        Me.lblLibrary.Name = "lblLibrary"
        Me.lblLibrary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLibrary.Size = New System.Drawing.Size(108, 17)
        Me.lblLibrary.TabIndex = 21
        Me.lblLibrary.Text = "Network Library"
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabaseName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabaseName.Location = New System.Drawing.Point(5, 130)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.lblDatabaseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseName.Size = New System.Drawing.Size(92, 17)
        Me.lblDatabaseName.TabIndex = 20
        Me.lblDatabaseName.Text = "Database Name"
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(5, 104)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(109, 17)
        Me.lblPassword.TabIndex = 19
        Me.lblPassword.Text = "User Password"
        '
        'lblUserName
        '
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserName.Location = New System.Drawing.Point(5, 80)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserName.Size = New System.Drawing.Size(108, 17)
        Me.lblUserName.TabIndex = 18
        Me.lblUserName.Text = "User Name"
        '
        'lblServerName
        '
        Me.lblServerName.BackColor = System.Drawing.Color.Transparent
        Me.lblServerName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblServerName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServerName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblServerName.Location = New System.Drawing.Point(5, 6)
        Me.lblServerName.Name = "lblServerName"
        Me.lblServerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblServerName.Size = New System.Drawing.Size(108, 17)
        Me.lblServerName.TabIndex = 17
        Me.lblServerName.Text = "Server Name"
        '
        'chkWindowsAuth
        '
        Me.chkWindowsAuth.AutoSize = True
        Me.chkWindowsAuth.Location = New System.Drawing.Point(93, 54)
        Me.chkWindowsAuth.Name = "chkWindowsAuth"
        Me.chkWindowsAuth.Size = New System.Drawing.Size(197, 17)
        Me.chkWindowsAuth.TabIndex = 2
        Me.chkWindowsAuth.Text = "Login using Windows authentication"
        Me.chkWindowsAuth.UseVisualStyleBackColor = True
        '
        'tbServerName
        '
        Me.tbServerName.BackColor = System.Drawing.SystemColors.Window
        Me.tbServerName.Cursor = System.Windows.Forms.Cursors.Default
        Me.tbServerName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbServerName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbServerName.Location = New System.Drawing.Point(93, 3)
        Me.tbServerName.Name = "tbServerName"
        Me.tbServerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbServerName.Size = New System.Drawing.Size(195, 22)
        Me.tbServerName.Sorted = True
        Me.tbServerName.TabIndex = 0
        '
        'ctlDatabaseConnect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbServerName)
        Me.Controls.Add(Me.chkWindowsAuth)
        Me.Controls.Add(Me.cbDatabaseName)
        Me.Controls.Add(Me.cbNetworkLibrary)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblLibrary)
        Me.Controls.Add(Me.lblDatabaseName)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.lblServerName)
        Me.Name = "ctlDatabaseConnect"
        Me.Size = New System.Drawing.Size(299, 156)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cbDatabaseName As System.Windows.Forms.ComboBox
    Public WithEvents cbNetworkLibrary As System.Windows.Forms.ComboBox
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Public WithEvents lblLibrary As System.Windows.Forms.Label
    Public WithEvents lblDatabaseName As System.Windows.Forms.Label
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents lblUserName As System.Windows.Forms.Label
    Public WithEvents lblServerName As System.Windows.Forms.Label
    Friend WithEvents chkWindowsAuth As System.Windows.Forms.CheckBox
    Public WithEvents tbServerName As System.Windows.Forms.ComboBox
End Class
