<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupProgressiveBilling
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

    Friend WithEvents lblContractDrawItem As System.Windows.Forms.Label
    Friend WithEvents txtContractDrawItem As System.Windows.Forms.TextBox
    Friend WithEvents lblLaborDrawItem As System.Windows.Forms.Label
    Friend WithEvents txtLaborDrawItem As System.Windows.Forms.TextBox
    Friend WithEvents lblMaterialDrawItem As System.Windows.Forms.Label
    Friend WithEvents txtMaterialDrawItem As System.Windows.Forms.TextBox
    Friend WithEvents lblOtherDrawItem As System.Windows.Forms.Label
    Friend WithEvents txtOtherDrawItem As System.Windows.Forms.TextBox
    Friend WithEvents lblRetainageItem As System.Windows.Forms.Label
    Friend WithEvents txtRetainageItem As System.Windows.Forms.TextBox
    Friend WithEvents lblChangeOrderLaborItem As System.Windows.Forms.Label
    Friend WithEvents txtChangeOrderLaborItem As System.Windows.Forms.TextBox
    Friend WithEvents lblChangeOrderMaterialItem As System.Windows.Forms.Label
    Friend WithEvents txtChangeOrderMaterialItem As System.Windows.Forms.TextBox
    Friend WithEvents lblChangeOrderOtherItem As System.Windows.Forms.Label
    Friend WithEvents txtChangeOrderOtherItem As System.Windows.Forms.TextBox
    Friend WithEvents lblDrawDescription As System.Windows.Forms.Label
    Friend WithEvents txtDrawDescription As System.Windows.Forms.TextBox
    Friend WithEvents chkDetailOnDrawInvoices As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblContractDrawItem = New System.Windows.Forms.Label()
        Me.txtContractDrawItem = New System.Windows.Forms.TextBox()
        Me.lblLaborDrawItem = New System.Windows.Forms.Label()
        Me.txtLaborDrawItem = New System.Windows.Forms.TextBox()
        Me.lblMaterialDrawItem = New System.Windows.Forms.Label()
        Me.txtMaterialDrawItem = New System.Windows.Forms.TextBox()
        Me.lblOtherDrawItem = New System.Windows.Forms.Label()
        Me.txtOtherDrawItem = New System.Windows.Forms.TextBox()
        Me.lblRetainageItem = New System.Windows.Forms.Label()
        Me.txtRetainageItem = New System.Windows.Forms.TextBox()
        Me.lblChangeOrderLaborItem = New System.Windows.Forms.Label()
        Me.txtChangeOrderLaborItem = New System.Windows.Forms.TextBox()
        Me.lblChangeOrderMaterialItem = New System.Windows.Forms.Label()
        Me.txtChangeOrderMaterialItem = New System.Windows.Forms.TextBox()
        Me.lblChangeOrderOtherItem = New System.Windows.Forms.Label()
        Me.txtChangeOrderOtherItem = New System.Windows.Forms.TextBox()
        Me.lblDrawDescription = New System.Windows.Forms.Label()
        Me.txtDrawDescription = New System.Windows.Forms.TextBox()
        Me.chkDetailOnDrawInvoices = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblContractDrawItem
        '
        Me.lblContractDrawItem.Text = "Contract Draw Item"
        Me.lblContractDrawItem.Location = New System.Drawing.Point(8, 13)
        Me.lblContractDrawItem.Name = "lblContractDrawItem"
        Me.lblContractDrawItem.Size = New System.Drawing.Size(140, 16)
        Me.lblContractDrawItem.TabIndex = 0
        '
        'txtContractDrawItem
        '
        Me.txtContractDrawItem.Location = New System.Drawing.Point(158, 10)
        Me.txtContractDrawItem.Name = "txtContractDrawItem"
        Me.txtContractDrawItem.Size = New System.Drawing.Size(160, 20)
        Me.txtContractDrawItem.TabIndex = 1
        '
        'lblLaborDrawItem
        '
        Me.lblLaborDrawItem.Text = "Labor Draw Item"
        Me.lblLaborDrawItem.Location = New System.Drawing.Point(8, 39)
        Me.lblLaborDrawItem.Name = "lblLaborDrawItem"
        Me.lblLaborDrawItem.Size = New System.Drawing.Size(140, 16)
        Me.lblLaborDrawItem.TabIndex = 2
        '
        'txtLaborDrawItem
        '
        Me.txtLaborDrawItem.Location = New System.Drawing.Point(158, 36)
        Me.txtLaborDrawItem.Name = "txtLaborDrawItem"
        Me.txtLaborDrawItem.Size = New System.Drawing.Size(160, 20)
        Me.txtLaborDrawItem.TabIndex = 3
        '
        'lblMaterialDrawItem
        '
        Me.lblMaterialDrawItem.Text = "Material Draw Item"
        Me.lblMaterialDrawItem.Location = New System.Drawing.Point(8, 65)
        Me.lblMaterialDrawItem.Name = "lblMaterialDrawItem"
        Me.lblMaterialDrawItem.Size = New System.Drawing.Size(140, 16)
        Me.lblMaterialDrawItem.TabIndex = 4
        '
        'txtMaterialDrawItem
        '
        Me.txtMaterialDrawItem.Location = New System.Drawing.Point(158, 62)
        Me.txtMaterialDrawItem.Name = "txtMaterialDrawItem"
        Me.txtMaterialDrawItem.Size = New System.Drawing.Size(160, 20)
        Me.txtMaterialDrawItem.TabIndex = 5
        '
        'lblOtherDrawItem
        '
        Me.lblOtherDrawItem.Text = "Other Draw Item"
        Me.lblOtherDrawItem.Location = New System.Drawing.Point(8, 91)
        Me.lblOtherDrawItem.Name = "lblOtherDrawItem"
        Me.lblOtherDrawItem.Size = New System.Drawing.Size(140, 16)
        Me.lblOtherDrawItem.TabIndex = 6
        '
        'txtOtherDrawItem
        '
        Me.txtOtherDrawItem.Location = New System.Drawing.Point(158, 88)
        Me.txtOtherDrawItem.Name = "txtOtherDrawItem"
        Me.txtOtherDrawItem.Size = New System.Drawing.Size(160, 20)
        Me.txtOtherDrawItem.TabIndex = 7
        '
        'lblRetainageItem
        '
        Me.lblRetainageItem.Text = "Retainage Item"
        Me.lblRetainageItem.Location = New System.Drawing.Point(8, 117)
        Me.lblRetainageItem.Name = "lblRetainageItem"
        Me.lblRetainageItem.Size = New System.Drawing.Size(140, 16)
        Me.lblRetainageItem.TabIndex = 8
        '
        'txtRetainageItem
        '
        Me.txtRetainageItem.Location = New System.Drawing.Point(158, 114)
        Me.txtRetainageItem.Name = "txtRetainageItem"
        Me.txtRetainageItem.Size = New System.Drawing.Size(160, 20)
        Me.txtRetainageItem.TabIndex = 9
        '
        'lblChangeOrderLaborItem
        '
        Me.lblChangeOrderLaborItem.Text = "Change Order Labor Item"
        Me.lblChangeOrderLaborItem.Location = New System.Drawing.Point(8, 143)
        Me.lblChangeOrderLaborItem.Name = "lblChangeOrderLaborItem"
        Me.lblChangeOrderLaborItem.Size = New System.Drawing.Size(140, 16)
        Me.lblChangeOrderLaborItem.TabIndex = 10
        '
        'txtChangeOrderLaborItem
        '
        Me.txtChangeOrderLaborItem.Location = New System.Drawing.Point(158, 140)
        Me.txtChangeOrderLaborItem.Name = "txtChangeOrderLaborItem"
        Me.txtChangeOrderLaborItem.Size = New System.Drawing.Size(160, 20)
        Me.txtChangeOrderLaborItem.TabIndex = 11
        '
        'lblChangeOrderMaterialItem
        '
        Me.lblChangeOrderMaterialItem.Text = "Change Order Material Item"
        Me.lblChangeOrderMaterialItem.Location = New System.Drawing.Point(8, 169)
        Me.lblChangeOrderMaterialItem.Name = "lblChangeOrderMaterialItem"
        Me.lblChangeOrderMaterialItem.Size = New System.Drawing.Size(140, 16)
        Me.lblChangeOrderMaterialItem.TabIndex = 12
        '
        'txtChangeOrderMaterialItem
        '
        Me.txtChangeOrderMaterialItem.Location = New System.Drawing.Point(158, 166)
        Me.txtChangeOrderMaterialItem.Name = "txtChangeOrderMaterialItem"
        Me.txtChangeOrderMaterialItem.Size = New System.Drawing.Size(160, 20)
        Me.txtChangeOrderMaterialItem.TabIndex = 13
        '
        'lblChangeOrderOtherItem
        '
        Me.lblChangeOrderOtherItem.Text = "Change Order Other Item"
        Me.lblChangeOrderOtherItem.Location = New System.Drawing.Point(8, 195)
        Me.lblChangeOrderOtherItem.Name = "lblChangeOrderOtherItem"
        Me.lblChangeOrderOtherItem.Size = New System.Drawing.Size(140, 16)
        Me.lblChangeOrderOtherItem.TabIndex = 14
        '
        'txtChangeOrderOtherItem
        '
        Me.txtChangeOrderOtherItem.Location = New System.Drawing.Point(158, 192)
        Me.txtChangeOrderOtherItem.Name = "txtChangeOrderOtherItem"
        Me.txtChangeOrderOtherItem.Size = New System.Drawing.Size(160, 20)
        Me.txtChangeOrderOtherItem.TabIndex = 15
        '
        'lblDrawDescription
        '
        Me.lblDrawDescription.Text = "Draw Description"
        Me.lblDrawDescription.Location = New System.Drawing.Point(8, 221)
        Me.lblDrawDescription.Name = "lblDrawDescription"
        Me.lblDrawDescription.Size = New System.Drawing.Size(140, 16)
        Me.lblDrawDescription.TabIndex = 16
        '
        'txtDrawDescription
        '
        Me.txtDrawDescription.Location = New System.Drawing.Point(158, 218)
        Me.txtDrawDescription.Name = "txtDrawDescription"
        Me.txtDrawDescription.Size = New System.Drawing.Size(160, 20)
        Me.txtDrawDescription.TabIndex = 17
        '
        'chkDetailOnDrawInvoices
        '
        Me.chkDetailOnDrawInvoices.Text = "Detail On Draw Invoices"
        Me.chkDetailOnDrawInvoices.Location = New System.Drawing.Point(8, 244)
        Me.chkDetailOnDrawInvoices.Name = "chkDetailOnDrawInvoices"
        Me.chkDetailOnDrawInvoices.Size = New System.Drawing.Size(300, 20)
        Me.chkDetailOnDrawInvoices.TabIndex = 18
        '
        'ctlSetupProgressiveBilling
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblContractDrawItem)
        Me.Controls.Add(Me.txtContractDrawItem)
        Me.Controls.Add(Me.lblLaborDrawItem)
        Me.Controls.Add(Me.txtLaborDrawItem)
        Me.Controls.Add(Me.lblMaterialDrawItem)
        Me.Controls.Add(Me.txtMaterialDrawItem)
        Me.Controls.Add(Me.lblOtherDrawItem)
        Me.Controls.Add(Me.txtOtherDrawItem)
        Me.Controls.Add(Me.lblRetainageItem)
        Me.Controls.Add(Me.txtRetainageItem)
        Me.Controls.Add(Me.lblChangeOrderLaborItem)
        Me.Controls.Add(Me.txtChangeOrderLaborItem)
        Me.Controls.Add(Me.lblChangeOrderMaterialItem)
        Me.Controls.Add(Me.txtChangeOrderMaterialItem)
        Me.Controls.Add(Me.lblChangeOrderOtherItem)
        Me.Controls.Add(Me.txtChangeOrderOtherItem)
        Me.Controls.Add(Me.lblDrawDescription)
        Me.Controls.Add(Me.txtDrawDescription)
        Me.Controls.Add(Me.chkDetailOnDrawInvoices)
        Me.Name = "ctlSetupProgressiveBilling"
        Me.Size = New System.Drawing.Size(338, 280)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
