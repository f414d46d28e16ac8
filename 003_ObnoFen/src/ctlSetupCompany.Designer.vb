<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupCompany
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

    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress2 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblFederalIdNumber As System.Windows.Forms.Label
    Friend WithEvents txtFederalIdNumber As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblAddress2 = New System.Windows.Forms.Label()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.lblZip = New System.Windows.Forms.Label()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.lblFederalIdNumber = New System.Windows.Forms.Label()
        Me.txtFederalIdNumber = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Text = "Company Name"
        Me.lblCompanyName.Location = New System.Drawing.Point(8, 13)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(140, 16)
        Me.lblCompanyName.TabIndex = 0
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(158, 10)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(160, 20)
        Me.txtCompanyName.TabIndex = 1
        '
        'lblAddress
        '
        Me.lblAddress.Text = "Address"
        Me.lblAddress.Location = New System.Drawing.Point(8, 39)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(140, 16)
        Me.lblAddress.TabIndex = 2
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(158, 36)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(160, 20)
        Me.txtAddress.TabIndex = 3
        '
        'lblAddress2
        '
        Me.lblAddress2.Text = "Address 2"
        Me.lblAddress2.Location = New System.Drawing.Point(8, 65)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(140, 16)
        Me.lblAddress2.TabIndex = 4
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(158, 62)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(160, 20)
        Me.txtAddress2.TabIndex = 5
        '
        'lblCity
        '
        Me.lblCity.Text = "City"
        Me.lblCity.Location = New System.Drawing.Point(8, 91)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(140, 16)
        Me.lblCity.TabIndex = 6
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(158, 88)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(160, 20)
        Me.txtCity.TabIndex = 7
        '
        'lblState
        '
        Me.lblState.Text = "State"
        Me.lblState.Location = New System.Drawing.Point(8, 117)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(140, 16)
        Me.lblState.TabIndex = 8
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(158, 114)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(160, 20)
        Me.txtState.TabIndex = 9
        '
        'lblZip
        '
        Me.lblZip.Text = "Zip"
        Me.lblZip.Location = New System.Drawing.Point(8, 143)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(140, 16)
        Me.lblZip.TabIndex = 10
        '
        'txtZip
        '
        Me.txtZip.Location = New System.Drawing.Point(158, 140)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(160, 20)
        Me.txtZip.TabIndex = 11
        '
        'lblPhone
        '
        Me.lblPhone.Text = "Phone"
        Me.lblPhone.Location = New System.Drawing.Point(8, 169)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(140, 16)
        Me.lblPhone.TabIndex = 12
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(158, 166)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(160, 20)
        Me.txtPhone.TabIndex = 13
        '
        'lblFax
        '
        Me.lblFax.Text = "Fax"
        Me.lblFax.Location = New System.Drawing.Point(8, 195)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(140, 16)
        Me.lblFax.TabIndex = 14
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(158, 192)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(160, 20)
        Me.txtFax.TabIndex = 15
        '
        'lblFederalIdNumber
        '
        Me.lblFederalIdNumber.Text = "Federal ID Number"
        Me.lblFederalIdNumber.Location = New System.Drawing.Point(8, 221)
        Me.lblFederalIdNumber.Name = "lblFederalIdNumber"
        Me.lblFederalIdNumber.Size = New System.Drawing.Size(140, 16)
        Me.lblFederalIdNumber.TabIndex = 16
        '
        'txtFederalIdNumber
        '
        Me.txtFederalIdNumber.Location = New System.Drawing.Point(158, 218)
        Me.txtFederalIdNumber.Name = "txtFederalIdNumber"
        Me.txtFederalIdNumber.Size = New System.Drawing.Size(160, 20)
        Me.txtFederalIdNumber.TabIndex = 17
        '
        'ctlSetupCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblCompanyName)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblAddress2)
        Me.Controls.Add(Me.txtAddress2)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.lblZip)
        Me.Controls.Add(Me.txtZip)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblFederalIdNumber)
        Me.Controls.Add(Me.txtFederalIdNumber)
        Me.Name = "ctlSetupCompany"
        Me.Size = New System.Drawing.Size(338, 254)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
