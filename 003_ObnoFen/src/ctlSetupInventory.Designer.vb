<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupInventory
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

    Friend WithEvents lblDefaultWarehouse As System.Windows.Forms.Label
    Friend WithEvents txtDefaultWarehouse As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultVendor As System.Windows.Forms.Label
    Friend WithEvents txtDefaultVendor As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountType As System.Windows.Forms.Label
    Friend WithEvents txtAccountType As System.Windows.Forms.TextBox
    Friend WithEvents lblBarcodeLabelsPerItem As System.Windows.Forms.Label
    Friend WithEvents txtBarcodeLabelsPerItem As System.Windows.Forms.TextBox
    Friend WithEvents chkTransferPartsToJobsAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtendedPriceDecimals As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintEquipmentOnInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents lblFlatRateLaborRate As System.Windows.Forms.Label
    Friend WithEvents txtFlatRateLaborRate As System.Windows.Forms.TextBox
    Friend WithEvents lblFlatRateMaterialAdder As System.Windows.Forms.Label
    Friend WithEvents txtFlatRateMaterialAdder As System.Windows.Forms.TextBox
    Friend WithEvents lblFlatRateTripCharge As System.Windows.Forms.Label
    Friend WithEvents txtFlatRateTripCharge As System.Windows.Forms.TextBox
    Friend WithEvents chkAdditionalTripCharges As System.Windows.Forms.CheckBox
    Friend WithEvents lblRepairDiscount As System.Windows.Forms.Label
    Friend WithEvents txtRepairDiscount As System.Windows.Forms.TextBox
    Friend WithEvents chkDiscountMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents chkRoundFlatRatePrices As System.Windows.Forms.CheckBox
    Friend WithEvents lblAgreementDiscountPercent As System.Windows.Forms.Label
    Friend WithEvents txtAgreementDiscountPercent As System.Windows.Forms.TextBox
    Friend WithEvents lblAgreementDiscountType As System.Windows.Forms.Label
    Friend WithEvents txtAgreementDiscountType As System.Windows.Forms.TextBox
    Friend WithEvents lblApplyDiscountTo As System.Windows.Forms.Label
    Friend WithEvents txtApplyDiscountTo As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDefaultWarehouse = New System.Windows.Forms.Label()
        Me.txtDefaultWarehouse = New System.Windows.Forms.TextBox()
        Me.lblDefaultVendor = New System.Windows.Forms.Label()
        Me.txtDefaultVendor = New System.Windows.Forms.TextBox()
        Me.lblAccountType = New System.Windows.Forms.Label()
        Me.txtAccountType = New System.Windows.Forms.TextBox()
        Me.lblBarcodeLabelsPerItem = New System.Windows.Forms.Label()
        Me.txtBarcodeLabelsPerItem = New System.Windows.Forms.TextBox()
        Me.chkTransferPartsToJobsAutomatically = New System.Windows.Forms.CheckBox()
        Me.chkExtendedPriceDecimals = New System.Windows.Forms.CheckBox()
        Me.chkPrintEquipmentOnInvoices = New System.Windows.Forms.CheckBox()
        Me.lblFlatRateLaborRate = New System.Windows.Forms.Label()
        Me.txtFlatRateLaborRate = New System.Windows.Forms.TextBox()
        Me.lblFlatRateMaterialAdder = New System.Windows.Forms.Label()
        Me.txtFlatRateMaterialAdder = New System.Windows.Forms.TextBox()
        Me.lblFlatRateTripCharge = New System.Windows.Forms.Label()
        Me.txtFlatRateTripCharge = New System.Windows.Forms.TextBox()
        Me.chkAdditionalTripCharges = New System.Windows.Forms.CheckBox()
        Me.lblRepairDiscount = New System.Windows.Forms.Label()
        Me.txtRepairDiscount = New System.Windows.Forms.TextBox()
        Me.chkDiscountMaterial = New System.Windows.Forms.CheckBox()
        Me.chkRoundFlatRatePrices = New System.Windows.Forms.CheckBox()
        Me.lblAgreementDiscountPercent = New System.Windows.Forms.Label()
        Me.txtAgreementDiscountPercent = New System.Windows.Forms.TextBox()
        Me.lblAgreementDiscountType = New System.Windows.Forms.Label()
        Me.txtAgreementDiscountType = New System.Windows.Forms.TextBox()
        Me.lblApplyDiscountTo = New System.Windows.Forms.Label()
        Me.txtApplyDiscountTo = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblDefaultWarehouse
        '
        Me.lblDefaultWarehouse.Text = "Default Warehouse"
        Me.lblDefaultWarehouse.Location = New System.Drawing.Point(8, 13)
        Me.lblDefaultWarehouse.Name = "lblDefaultWarehouse"
        Me.lblDefaultWarehouse.Size = New System.Drawing.Size(140, 16)
        Me.lblDefaultWarehouse.TabIndex = 0
        '
        'txtDefaultWarehouse
        '
        Me.txtDefaultWarehouse.Location = New System.Drawing.Point(158, 10)
        Me.txtDefaultWarehouse.Name = "txtDefaultWarehouse"
        Me.txtDefaultWarehouse.Size = New System.Drawing.Size(160, 20)
        Me.txtDefaultWarehouse.TabIndex = 1
        '
        'lblDefaultVendor
        '
        Me.lblDefaultVendor.Text = "Default Vendor"
        Me.lblDefaultVendor.Location = New System.Drawing.Point(8, 39)
        Me.lblDefaultVendor.Name = "lblDefaultVendor"
        Me.lblDefaultVendor.Size = New System.Drawing.Size(140, 16)
        Me.lblDefaultVendor.TabIndex = 2
        '
        'txtDefaultVendor
        '
        Me.txtDefaultVendor.Location = New System.Drawing.Point(158, 36)
        Me.txtDefaultVendor.Name = "txtDefaultVendor"
        Me.txtDefaultVendor.Size = New System.Drawing.Size(160, 20)
        Me.txtDefaultVendor.TabIndex = 3
        '
        'lblAccountType
        '
        Me.lblAccountType.Text = "Account Type"
        Me.lblAccountType.Location = New System.Drawing.Point(8, 65)
        Me.lblAccountType.Name = "lblAccountType"
        Me.lblAccountType.Size = New System.Drawing.Size(140, 16)
        Me.lblAccountType.TabIndex = 4
        '
        'txtAccountType
        '
        Me.txtAccountType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAccountType.Location = New System.Drawing.Point(158, 62)
        Me.txtAccountType.Name = "txtAccountType"
        Me.txtAccountType.Size = New System.Drawing.Size(160, 20)
        Me.txtAccountType.TabIndex = 5
        '
        'lblBarcodeLabelsPerItem
        '
        Me.lblBarcodeLabelsPerItem.Text = "Barcode Labels Per Item"
        Me.lblBarcodeLabelsPerItem.Location = New System.Drawing.Point(8, 91)
        Me.lblBarcodeLabelsPerItem.Name = "lblBarcodeLabelsPerItem"
        Me.lblBarcodeLabelsPerItem.Size = New System.Drawing.Size(140, 16)
        Me.lblBarcodeLabelsPerItem.TabIndex = 6
        '
        'txtBarcodeLabelsPerItem
        '
        Me.txtBarcodeLabelsPerItem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBarcodeLabelsPerItem.Location = New System.Drawing.Point(158, 88)
        Me.txtBarcodeLabelsPerItem.Name = "txtBarcodeLabelsPerItem"
        Me.txtBarcodeLabelsPerItem.Size = New System.Drawing.Size(160, 20)
        Me.txtBarcodeLabelsPerItem.TabIndex = 7
        '
        'chkTransferPartsToJobsAutomatically
        '
        Me.chkTransferPartsToJobsAutomatically.Text = "Transfer Parts To Jobs Automatically"
        Me.chkTransferPartsToJobsAutomatically.Location = New System.Drawing.Point(8, 114)
        Me.chkTransferPartsToJobsAutomatically.Name = "chkTransferPartsToJobsAutomatically"
        Me.chkTransferPartsToJobsAutomatically.Size = New System.Drawing.Size(300, 20)
        Me.chkTransferPartsToJobsAutomatically.TabIndex = 8
        '
        'chkExtendedPriceDecimals
        '
        Me.chkExtendedPriceDecimals.Text = "Extended Price Decimals"
        Me.chkExtendedPriceDecimals.Location = New System.Drawing.Point(8, 140)
        Me.chkExtendedPriceDecimals.Name = "chkExtendedPriceDecimals"
        Me.chkExtendedPriceDecimals.Size = New System.Drawing.Size(300, 20)
        Me.chkExtendedPriceDecimals.TabIndex = 9
        '
        'chkPrintEquipmentOnInvoices
        '
        Me.chkPrintEquipmentOnInvoices.Text = "Print Equipment On Invoices"
        Me.chkPrintEquipmentOnInvoices.Location = New System.Drawing.Point(8, 166)
        Me.chkPrintEquipmentOnInvoices.Name = "chkPrintEquipmentOnInvoices"
        Me.chkPrintEquipmentOnInvoices.Size = New System.Drawing.Size(300, 20)
        Me.chkPrintEquipmentOnInvoices.TabIndex = 10
        '
        'lblFlatRateLaborRate
        '
        Me.lblFlatRateLaborRate.Text = "Flat Rate Labor Rate"
        Me.lblFlatRateLaborRate.Location = New System.Drawing.Point(8, 195)
        Me.lblFlatRateLaborRate.Name = "lblFlatRateLaborRate"
        Me.lblFlatRateLaborRate.Size = New System.Drawing.Size(140, 16)
        Me.lblFlatRateLaborRate.TabIndex = 11
        '
        'txtFlatRateLaborRate
        '
        Me.txtFlatRateLaborRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFlatRateLaborRate.Location = New System.Drawing.Point(158, 192)
        Me.txtFlatRateLaborRate.Name = "txtFlatRateLaborRate"
        Me.txtFlatRateLaborRate.Size = New System.Drawing.Size(160, 20)
        Me.txtFlatRateLaborRate.TabIndex = 12
        '
        'lblFlatRateMaterialAdder
        '
        Me.lblFlatRateMaterialAdder.Text = "Flat Rate Material Adder"
        Me.lblFlatRateMaterialAdder.Location = New System.Drawing.Point(8, 221)
        Me.lblFlatRateMaterialAdder.Name = "lblFlatRateMaterialAdder"
        Me.lblFlatRateMaterialAdder.Size = New System.Drawing.Size(140, 16)
        Me.lblFlatRateMaterialAdder.TabIndex = 13
        '
        'txtFlatRateMaterialAdder
        '
        Me.txtFlatRateMaterialAdder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFlatRateMaterialAdder.Location = New System.Drawing.Point(158, 218)
        Me.txtFlatRateMaterialAdder.Name = "txtFlatRateMaterialAdder"
        Me.txtFlatRateMaterialAdder.Size = New System.Drawing.Size(160, 20)
        Me.txtFlatRateMaterialAdder.TabIndex = 14
        '
        'lblFlatRateTripCharge
        '
        Me.lblFlatRateTripCharge.Text = "Flat Rate Trip Charge"
        Me.lblFlatRateTripCharge.Location = New System.Drawing.Point(338, 13)
        Me.lblFlatRateTripCharge.Name = "lblFlatRateTripCharge"
        Me.lblFlatRateTripCharge.Size = New System.Drawing.Size(140, 16)
        Me.lblFlatRateTripCharge.TabIndex = 15
        '
        'txtFlatRateTripCharge
        '
        Me.txtFlatRateTripCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFlatRateTripCharge.Location = New System.Drawing.Point(488, 10)
        Me.txtFlatRateTripCharge.Name = "txtFlatRateTripCharge"
        Me.txtFlatRateTripCharge.Size = New System.Drawing.Size(160, 20)
        Me.txtFlatRateTripCharge.TabIndex = 16
        '
        'chkAdditionalTripCharges
        '
        Me.chkAdditionalTripCharges.Text = "Additional Trip Charges"
        Me.chkAdditionalTripCharges.Location = New System.Drawing.Point(338, 36)
        Me.chkAdditionalTripCharges.Name = "chkAdditionalTripCharges"
        Me.chkAdditionalTripCharges.Size = New System.Drawing.Size(300, 20)
        Me.chkAdditionalTripCharges.TabIndex = 17
        '
        'lblRepairDiscount
        '
        Me.lblRepairDiscount.Text = "Repair Discount"
        Me.lblRepairDiscount.Location = New System.Drawing.Point(338, 65)
        Me.lblRepairDiscount.Name = "lblRepairDiscount"
        Me.lblRepairDiscount.Size = New System.Drawing.Size(140, 16)
        Me.lblRepairDiscount.TabIndex = 18
        '
        'txtRepairDiscount
        '
        Me.txtRepairDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRepairDiscount.Location = New System.Drawing.Point(488, 62)
        Me.txtRepairDiscount.Name = "txtRepairDiscount"
        Me.txtRepairDiscount.Size = New System.Drawing.Size(160, 20)
        Me.txtRepairDiscount.TabIndex = 19
        '
        'chkDiscountMaterial
        '
        Me.chkDiscountMaterial.Text = "Discount Material"
        Me.chkDiscountMaterial.Location = New System.Drawing.Point(338, 88)
        Me.chkDiscountMaterial.Name = "chkDiscountMaterial"
        Me.chkDiscountMaterial.Size = New System.Drawing.Size(300, 20)
        Me.chkDiscountMaterial.TabIndex = 20
        '
        'chkRoundFlatRatePrices
        '
        Me.chkRoundFlatRatePrices.Text = "Round Flat Rate Prices"
        Me.chkRoundFlatRatePrices.Location = New System.Drawing.Point(338, 114)
        Me.chkRoundFlatRatePrices.Name = "chkRoundFlatRatePrices"
        Me.chkRoundFlatRatePrices.Size = New System.Drawing.Size(300, 20)
        Me.chkRoundFlatRatePrices.TabIndex = 21
        '
        'lblAgreementDiscountPercent
        '
        Me.lblAgreementDiscountPercent.Text = "Agreement Discount Percent"
        Me.lblAgreementDiscountPercent.Location = New System.Drawing.Point(338, 143)
        Me.lblAgreementDiscountPercent.Name = "lblAgreementDiscountPercent"
        Me.lblAgreementDiscountPercent.Size = New System.Drawing.Size(140, 16)
        Me.lblAgreementDiscountPercent.TabIndex = 22
        '
        'txtAgreementDiscountPercent
        '
        Me.txtAgreementDiscountPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAgreementDiscountPercent.Location = New System.Drawing.Point(488, 140)
        Me.txtAgreementDiscountPercent.Name = "txtAgreementDiscountPercent"
        Me.txtAgreementDiscountPercent.Size = New System.Drawing.Size(160, 20)
        Me.txtAgreementDiscountPercent.TabIndex = 23
        '
        'lblAgreementDiscountType
        '
        Me.lblAgreementDiscountType.Text = "Agreement Discount Type"
        Me.lblAgreementDiscountType.Location = New System.Drawing.Point(338, 169)
        Me.lblAgreementDiscountType.Name = "lblAgreementDiscountType"
        Me.lblAgreementDiscountType.Size = New System.Drawing.Size(140, 16)
        Me.lblAgreementDiscountType.TabIndex = 24
        '
        'txtAgreementDiscountType
        '
        Me.txtAgreementDiscountType.Location = New System.Drawing.Point(488, 166)
        Me.txtAgreementDiscountType.Name = "txtAgreementDiscountType"
        Me.txtAgreementDiscountType.Size = New System.Drawing.Size(160, 20)
        Me.txtAgreementDiscountType.TabIndex = 25
        '
        'lblApplyDiscountTo
        '
        Me.lblApplyDiscountTo.Text = "Apply Discount To"
        Me.lblApplyDiscountTo.Location = New System.Drawing.Point(338, 195)
        Me.lblApplyDiscountTo.Name = "lblApplyDiscountTo"
        Me.lblApplyDiscountTo.Size = New System.Drawing.Size(140, 16)
        Me.lblApplyDiscountTo.TabIndex = 26
        '
        'txtApplyDiscountTo
        '
        Me.txtApplyDiscountTo.Location = New System.Drawing.Point(488, 192)
        Me.txtApplyDiscountTo.Name = "txtApplyDiscountTo"
        Me.txtApplyDiscountTo.Size = New System.Drawing.Size(160, 20)
        Me.txtApplyDiscountTo.TabIndex = 27
        '
        'ctlSetupInventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDefaultWarehouse)
        Me.Controls.Add(Me.txtDefaultWarehouse)
        Me.Controls.Add(Me.lblDefaultVendor)
        Me.Controls.Add(Me.txtDefaultVendor)
        Me.Controls.Add(Me.lblAccountType)
        Me.Controls.Add(Me.txtAccountType)
        Me.Controls.Add(Me.lblBarcodeLabelsPerItem)
        Me.Controls.Add(Me.txtBarcodeLabelsPerItem)
        Me.Controls.Add(Me.chkTransferPartsToJobsAutomatically)
        Me.Controls.Add(Me.chkExtendedPriceDecimals)
        Me.Controls.Add(Me.chkPrintEquipmentOnInvoices)
        Me.Controls.Add(Me.lblFlatRateLaborRate)
        Me.Controls.Add(Me.txtFlatRateLaborRate)
        Me.Controls.Add(Me.lblFlatRateMaterialAdder)
        Me.Controls.Add(Me.txtFlatRateMaterialAdder)
        Me.Controls.Add(Me.lblFlatRateTripCharge)
        Me.Controls.Add(Me.txtFlatRateTripCharge)
        Me.Controls.Add(Me.chkAdditionalTripCharges)
        Me.Controls.Add(Me.lblRepairDiscount)
        Me.Controls.Add(Me.txtRepairDiscount)
        Me.Controls.Add(Me.chkDiscountMaterial)
        Me.Controls.Add(Me.chkRoundFlatRatePrices)
        Me.Controls.Add(Me.lblAgreementDiscountPercent)
        Me.Controls.Add(Me.txtAgreementDiscountPercent)
        Me.Controls.Add(Me.lblAgreementDiscountType)
        Me.Controls.Add(Me.txtAgreementDiscountType)
        Me.Controls.Add(Me.lblApplyDiscountTo)
        Me.Controls.Add(Me.txtApplyDiscountTo)
        Me.Name = "ctlSetupInventory"
        Me.Size = New System.Drawing.Size(668, 254)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
