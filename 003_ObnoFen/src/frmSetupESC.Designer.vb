<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupESC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupESC))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.tc = New System.Windows.Forms.TabControl()
        Me.tabCompanyInfo = New System.Windows.Forms.TabPage()
        Me.ctlCompany = New ObnoFen.ctlSetupCompany()
        Me.tabSystemAccounts = New System.Windows.Forms.TabPage()
        Me.ctlSystemAccounts = New ObnoFen.ctlSetupSystemAccounts()
        Me.tabCustomerDefaults = New System.Windows.Forms.TabPage()
        Me.ctlCustomer = New ObnoFen.ctlSetupCustomer()
        Me.tabDispatch = New System.Windows.Forms.TabPage()
        Me.ctlDispatch = New ObnoFen.ctlSetupDispatch()
        Me.tabServiceAgreements = New System.Windows.Forms.TabPage()
        Me.ctlAgreements = New ObnoFen.ctlSetupAgreements()
        Me.tabAccountsReceivable = New System.Windows.Forms.TabPage()
        Me.ctlReceivables = New ObnoFen.ctlSetupReceivables()
        Me.tabInventory = New System.Windows.Forms.TabPage()
        Me.ctlInventory = New ObnoFen.ctlSetupInventory()
        Me.tabFileMaintenance = New System.Windows.Forms.TabPage()
        Me.ctlFileMaintenance = New ObnoFen.ctlSetupFileMaintenance()
        Me.tabSetupEmailForms = New System.Windows.Forms.TabPage()
        Me.ctlEmail = New ObnoFen.ctlSetupEmail()
        Me.tabSetupTechEmails = New System.Windows.Forms.TabPage()
        Me.ctlPaging = New ObnoFen.ctlSetupPaging()
        Me.tabCallerID = New System.Windows.Forms.TabPage()
        Me.ctlCallerID = New ObnoFen.ctlSetupCallerID()
        Me.tabIntegrations = New System.Windows.Forms.TabPage()
        Me.ctlIntegrations = New ObnoFen.ctlSetupIntegrations()
        Me.tabDirectDeposit = New System.Windows.Forms.TabPage()
        Me.ctlDirectDeposit = New ObnoFen.ctlSetupDirectDeposit()
        Me.tabProgressiveBilling = New System.Windows.Forms.TabPage()
        Me.ctlProgressiveBilling = New ObnoFen.ctlSetupProgressiveBilling()
        Me.tabAccounting = New System.Windows.Forms.TabPage()
        Me.ctlAccounting = New ObnoFen.ctlSetupAccounting()
        Me.tabMobile = New System.Windows.Forms.TabPage()
        Me.ctlMobile = New ObnoFen.ctlSetupMobile()
        Me.tab1099 = New System.Windows.Forms.TabPage()
        Me.ctl1099Host = New System.Windows.Forms.Integration.ElementHost()
        Me.Setup1099 = New ValvaRio.ctlSetup1099()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tc.SuspendLayout()
        Me.tabCompanyInfo.SuspendLayout()
        Me.tabSystemAccounts.SuspendLayout()
        Me.tabCustomerDefaults.SuspendLayout()
        Me.tabDispatch.SuspendLayout()
        Me.tabServiceAgreements.SuspendLayout()
        Me.tabAccountsReceivable.SuspendLayout()
        Me.tabInventory.SuspendLayout()
        Me.tabFileMaintenance.SuspendLayout()
        Me.tabSetupEmailForms.SuspendLayout()
        Me.tabSetupTechEmails.SuspendLayout()
        Me.tabCallerID.SuspendLayout()
        Me.tabIntegrations.SuspendLayout()
        Me.tabDirectDeposit.SuspendLayout()
        Me.tabProgressiveBilling.SuspendLayout()
        Me.tabAccounting.SuspendLayout()
        Me.tabMobile.SuspendLayout()
        Me.tab1099.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdHelp)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 478)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(509, 38)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdExit)
        Me.Panel2.Controls.Add(Me.cmdSave)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(344, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(165, 38)
        Me.Panel2.TabIndex = 1
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(78, 8)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "Cancel"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(1, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(12, 8)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 0
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'tc
        '
        Me.tc.Controls.Add(Me.tabCompanyInfo)
        Me.tc.Controls.Add(Me.tabSystemAccounts)
        Me.tc.Controls.Add(Me.tabCustomerDefaults)
        Me.tc.Controls.Add(Me.tabDispatch)
        Me.tc.Controls.Add(Me.tabServiceAgreements)
        Me.tc.Controls.Add(Me.tabAccountsReceivable)
        Me.tc.Controls.Add(Me.tabInventory)
        Me.tc.Controls.Add(Me.tabFileMaintenance)
        Me.tc.Controls.Add(Me.tabSetupEmailForms)
        Me.tc.Controls.Add(Me.tabSetupTechEmails)
        Me.tc.Controls.Add(Me.tabCallerID)
        Me.tc.Controls.Add(Me.tabIntegrations)
        Me.tc.Controls.Add(Me.tabDirectDeposit)
        Me.tc.Controls.Add(Me.tabProgressiveBilling)
        Me.tc.Controls.Add(Me.tabAccounting)
        Me.tc.Controls.Add(Me.tabMobile)
        Me.tc.Controls.Add(Me.tab1099)
        Me.tc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc.Location = New System.Drawing.Point(0, 0)
        Me.tc.Multiline = True
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(509, 478)
        Me.tc.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tc.TabIndex = 0
        '
        'tabCompanyInfo
        '
        Me.tabCompanyInfo.Controls.Add(Me.ctlCompany)
        Me.tabCompanyInfo.Location = New System.Drawing.Point(4, 58)
        Me.tabCompanyInfo.Name = "tabCompanyInfo"
        Me.tabCompanyInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCompanyInfo.Size = New System.Drawing.Size(501, 416)
        Me.tabCompanyInfo.TabIndex = 0
        Me.tabCompanyInfo.Text = "Company information"
        Me.tabCompanyInfo.UseVisualStyleBackColor = True
        '
        'ctlCompany
        '
        Me.ctlCompany.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlCompany.Location = New System.Drawing.Point(3, 3)
        Me.ctlCompany.LogonName = Nothing
        Me.ctlCompany.Name = "ctlCompany"
        Me.ctlCompany.Size = New System.Drawing.Size(495, 410)
        Me.ctlCompany.TabIndex = 0
        '
        'tabSystemAccounts
        '
        Me.tabSystemAccounts.Controls.Add(Me.ctlSystemAccounts)
        Me.tabSystemAccounts.Location = New System.Drawing.Point(4, 22)
        Me.tabSystemAccounts.Name = "tabSystemAccounts"
        Me.tabSystemAccounts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSystemAccounts.Size = New System.Drawing.Size(501, 452)
        Me.tabSystemAccounts.TabIndex = 1
        Me.tabSystemAccounts.Text = "System accounts"
        Me.tabSystemAccounts.UseVisualStyleBackColor = True
        '
        'ctlSystemAccounts
        '
        Me.ctlSystemAccounts.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlSystemAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlSystemAccounts.Location = New System.Drawing.Point(3, 3)
        Me.ctlSystemAccounts.Name = "ctlSystemAccounts"
        Me.ctlSystemAccounts.Size = New System.Drawing.Size(495, 446)
        Me.ctlSystemAccounts.TabIndex = 0
        '
        'tabCustomerDefaults
        '
        Me.tabCustomerDefaults.Controls.Add(Me.ctlCustomer)
        Me.tabCustomerDefaults.Location = New System.Drawing.Point(4, 22)
        Me.tabCustomerDefaults.Name = "tabCustomerDefaults"
        Me.tabCustomerDefaults.Size = New System.Drawing.Size(501, 452)
        Me.tabCustomerDefaults.TabIndex = 2
        Me.tabCustomerDefaults.Text = "Customer"
        Me.tabCustomerDefaults.UseVisualStyleBackColor = True
        '
        'ctlCustomer
        '
        Me.ctlCustomer.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlCustomer.Location = New System.Drawing.Point(0, 0)
        Me.ctlCustomer.LogonName = Nothing
        Me.ctlCustomer.Name = "ctlCustomer"
        Me.ctlCustomer.Size = New System.Drawing.Size(501, 452)
        Me.ctlCustomer.TabIndex = 0
        '
        'tabDispatch
        '
        Me.tabDispatch.Controls.Add(Me.ctlDispatch)
        Me.tabDispatch.Location = New System.Drawing.Point(4, 22)
        Me.tabDispatch.Name = "tabDispatch"
        Me.tabDispatch.Size = New System.Drawing.Size(501, 452)
        Me.tabDispatch.TabIndex = 3
        Me.tabDispatch.Text = "Dispatch"
        Me.tabDispatch.UseVisualStyleBackColor = True
        '
        'ctlDispatch
        '
        Me.ctlDispatch.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlDispatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlDispatch.Location = New System.Drawing.Point(0, 0)
        Me.ctlDispatch.Name = "ctlDispatch"
        Me.ctlDispatch.Size = New System.Drawing.Size(501, 452)
        Me.ctlDispatch.TabIndex = 0
        '
        'tabServiceAgreements
        '
        Me.tabServiceAgreements.Controls.Add(Me.ctlAgreements)
        Me.tabServiceAgreements.Location = New System.Drawing.Point(4, 22)
        Me.tabServiceAgreements.Name = "tabServiceAgreements"
        Me.tabServiceAgreements.Size = New System.Drawing.Size(501, 452)
        Me.tabServiceAgreements.TabIndex = 4
        Me.tabServiceAgreements.Text = "Agreements"
        Me.tabServiceAgreements.UseVisualStyleBackColor = True
        '
        'ctlAgreements
        '
        Me.ctlAgreements.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlAgreements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlAgreements.Location = New System.Drawing.Point(0, 0)
        Me.ctlAgreements.LogonName = Nothing
        Me.ctlAgreements.Name = "ctlAgreements"
        Me.ctlAgreements.Size = New System.Drawing.Size(501, 452)
        Me.ctlAgreements.TabIndex = 0
        '
        'tabAccountsReceivable
        '
        Me.tabAccountsReceivable.Controls.Add(Me.ctlReceivables)
        Me.tabAccountsReceivable.Location = New System.Drawing.Point(4, 22)
        Me.tabAccountsReceivable.Name = "tabAccountsReceivable"
        Me.tabAccountsReceivable.Size = New System.Drawing.Size(501, 452)
        Me.tabAccountsReceivable.TabIndex = 5
        Me.tabAccountsReceivable.Text = "Receivables"
        Me.tabAccountsReceivable.UseVisualStyleBackColor = True
        '
        'ctlReceivables
        '
        Me.ctlReceivables.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlReceivables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlReceivables.Location = New System.Drawing.Point(0, 0)
        Me.ctlReceivables.Name = "ctlReceivables"
        Me.ctlReceivables.Size = New System.Drawing.Size(501, 452)
        Me.ctlReceivables.TabIndex = 0
        '
        'tabInventory
        '
        Me.tabInventory.Controls.Add(Me.ctlInventory)
        Me.tabInventory.Location = New System.Drawing.Point(4, 40)
        Me.tabInventory.Name = "tabInventory"
        Me.tabInventory.Size = New System.Drawing.Size(501, 434)
        Me.tabInventory.TabIndex = 6
        Me.tabInventory.Text = "Inventory"
        Me.tabInventory.UseVisualStyleBackColor = True
        '
        'ctlInventory
        '
        Me.ctlInventory.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInventory.Location = New System.Drawing.Point(0, 0)
        Me.ctlInventory.Name = "ctlInventory"
        Me.ctlInventory.Size = New System.Drawing.Size(501, 434)
        Me.ctlInventory.TabIndex = 0
        '
        'tabFileMaintenance
        '
        Me.tabFileMaintenance.Controls.Add(Me.ctlFileMaintenance)
        Me.tabFileMaintenance.Location = New System.Drawing.Point(4, 40)
        Me.tabFileMaintenance.Name = "tabFileMaintenance"
        Me.tabFileMaintenance.Size = New System.Drawing.Size(501, 434)
        Me.tabFileMaintenance.TabIndex = 7
        Me.tabFileMaintenance.Text = "File maintenance"
        Me.tabFileMaintenance.UseVisualStyleBackColor = True
        '
        'ctlFileMaintenance
        '
        Me.ctlFileMaintenance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlFileMaintenance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlFileMaintenance.Location = New System.Drawing.Point(0, 0)
        Me.ctlFileMaintenance.Name = "ctlFileMaintenance"
        Me.ctlFileMaintenance.Size = New System.Drawing.Size(501, 434)
        Me.ctlFileMaintenance.TabIndex = 0
        '
        'tabSetupEmailForms
        '
        Me.tabSetupEmailForms.Controls.Add(Me.ctlEmail)
        Me.tabSetupEmailForms.Location = New System.Drawing.Point(4, 40)
        Me.tabSetupEmailForms.Name = "tabSetupEmailForms"
        Me.tabSetupEmailForms.Size = New System.Drawing.Size(501, 434)
        Me.tabSetupEmailForms.TabIndex = 9
        Me.tabSetupEmailForms.Text = "Email"
        Me.tabSetupEmailForms.UseVisualStyleBackColor = True
        '
        'ctlEmail
        '
        Me.ctlEmail.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlEmail.Location = New System.Drawing.Point(0, 0)
        Me.ctlEmail.Name = "ctlEmail"
        Me.ctlEmail.Size = New System.Drawing.Size(501, 434)
        Me.ctlEmail.TabIndex = 0
        '
        'tabSetupTechEmails
        '
        Me.tabSetupTechEmails.Controls.Add(Me.ctlPaging)
        Me.tabSetupTechEmails.Location = New System.Drawing.Point(4, 40)
        Me.tabSetupTechEmails.Name = "tabSetupTechEmails"
        Me.tabSetupTechEmails.Size = New System.Drawing.Size(501, 434)
        Me.tabSetupTechEmails.TabIndex = 8
        Me.tabSetupTechEmails.Text = "Tech Emails"
        Me.tabSetupTechEmails.UseVisualStyleBackColor = True
        '
        'ctlPaging
        '
        Me.ctlPaging.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlPaging.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlPaging.Location = New System.Drawing.Point(0, 0)
        Me.ctlPaging.Name = "ctlPaging"
        Me.ctlPaging.Size = New System.Drawing.Size(501, 434)
        Me.ctlPaging.TabIndex = 0
        '
        'tabCallerID
        '
        Me.tabCallerID.Controls.Add(Me.ctlCallerID)
        Me.tabCallerID.Location = New System.Drawing.Point(4, 40)
        Me.tabCallerID.Name = "tabCallerID"
        Me.tabCallerID.Size = New System.Drawing.Size(501, 434)
        Me.tabCallerID.TabIndex = 10
        Me.tabCallerID.Text = "Caller ID"
        Me.tabCallerID.UseVisualStyleBackColor = True
        '
        'ctlCallerID
        '
        Me.ctlCallerID.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlCallerID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlCallerID.Location = New System.Drawing.Point(0, 0)
        Me.ctlCallerID.Name = "ctlCallerID"
        Me.ctlCallerID.Size = New System.Drawing.Size(501, 434)
        Me.ctlCallerID.TabIndex = 0
        '
        'tabIntegrations
        '
        Me.tabIntegrations.Controls.Add(Me.ctlIntegrations)
        Me.tabIntegrations.Location = New System.Drawing.Point(4, 40)
        Me.tabIntegrations.Name = "tabIntegrations"
        Me.tabIntegrations.Size = New System.Drawing.Size(501, 434)
        Me.tabIntegrations.TabIndex = 11
        Me.tabIntegrations.Text = "Integrations"
        Me.tabIntegrations.UseVisualStyleBackColor = True
        '
        'ctlIntegrations
        '
        Me.ctlIntegrations.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlIntegrations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlIntegrations.Location = New System.Drawing.Point(0, 0)
        Me.ctlIntegrations.Name = "ctlIntegrations"
        Me.ctlIntegrations.Size = New System.Drawing.Size(501, 434)
        Me.ctlIntegrations.TabIndex = 0
        '
        'tabDirectDeposit
        '
        Me.tabDirectDeposit.Controls.Add(Me.ctlDirectDeposit)
        Me.tabDirectDeposit.Location = New System.Drawing.Point(4, 40)
        Me.tabDirectDeposit.Name = "tabDirectDeposit"
        Me.tabDirectDeposit.Size = New System.Drawing.Size(501, 434)
        Me.tabDirectDeposit.TabIndex = 12
        Me.tabDirectDeposit.Text = "Direct deposit"
        Me.tabDirectDeposit.UseVisualStyleBackColor = True
        '
        'ctlDirectDeposit
        '
        Me.ctlDirectDeposit.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlDirectDeposit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlDirectDeposit.Location = New System.Drawing.Point(0, 0)
        Me.ctlDirectDeposit.Name = "ctlDirectDeposit"
        Me.ctlDirectDeposit.Size = New System.Drawing.Size(501, 434)
        Me.ctlDirectDeposit.TabIndex = 0
        '
        'tabProgressiveBilling
        '
        Me.tabProgressiveBilling.Controls.Add(Me.ctlProgressiveBilling)
        Me.tabProgressiveBilling.Location = New System.Drawing.Point(4, 58)
        Me.tabProgressiveBilling.Name = "tabProgressiveBilling"
        Me.tabProgressiveBilling.Size = New System.Drawing.Size(501, 416)
        Me.tabProgressiveBilling.TabIndex = 13
        Me.tabProgressiveBilling.Text = "Progressive billing"
        Me.tabProgressiveBilling.UseVisualStyleBackColor = True
        '
        'ctlProgressiveBilling
        '
        Me.ctlProgressiveBilling.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlProgressiveBilling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlProgressiveBilling.Location = New System.Drawing.Point(0, 0)
        Me.ctlProgressiveBilling.Name = "ctlProgressiveBilling"
        Me.ctlProgressiveBilling.Size = New System.Drawing.Size(501, 416)
        Me.ctlProgressiveBilling.TabIndex = 0
        '
        'tabAccounting
        '
        Me.tabAccounting.Controls.Add(Me.ctlAccounting)
        Me.tabAccounting.Location = New System.Drawing.Point(4, 58)
        Me.tabAccounting.Name = "tabAccounting"
        Me.tabAccounting.Size = New System.Drawing.Size(501, 416)
        Me.tabAccounting.TabIndex = 15
        Me.tabAccounting.Text = "Accounting"
        Me.tabAccounting.UseVisualStyleBackColor = True
        '
        'ctlAccounting
        '
        Me.ctlAccounting.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlAccounting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlAccounting.Location = New System.Drawing.Point(0, 0)
        Me.ctlAccounting.LogonName = Nothing
        Me.ctlAccounting.Name = "ctlAccounting"
        Me.ctlAccounting.Size = New System.Drawing.Size(501, 416)
        Me.ctlAccounting.TabIndex = 0
        '
        'tabMobile
        '
        Me.tabMobile.Controls.Add(Me.ctlMobile)
        Me.tabMobile.Location = New System.Drawing.Point(4, 58)
        Me.tabMobile.Name = "tabMobile"
        Me.tabMobile.Size = New System.Drawing.Size(501, 416)
        Me.tabMobile.TabIndex = 16
        Me.tabMobile.Text = "Mobile"
        Me.tabMobile.UseVisualStyleBackColor = True
        '
        'ctlMobile
        '
        Me.ctlMobile.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlMobile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMobile.Location = New System.Drawing.Point(0, 0)
        Me.ctlMobile.Name = "ctlMobile"
        Me.ctlMobile.Size = New System.Drawing.Size(501, 416)
        Me.ctlMobile.TabIndex = 0
        '
        'tab1099
        '
        Me.tab1099.Controls.Add(Me.ctl1099Host)
        Me.tab1099.Location = New System.Drawing.Point(4, 58)
        Me.tab1099.Name = "tab1099"
        Me.tab1099.Size = New System.Drawing.Size(501, 416)
        Me.tab1099.TabIndex = 17
        Me.tab1099.Text = "1099"
        Me.tab1099.UseVisualStyleBackColor = True
        '
        'ctl1099Host
        '
        Me.ctl1099Host.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctl1099Host.Location = New System.Drawing.Point(0, 0)
        Me.ctl1099Host.Name = "ctl1099Host"
        Me.ctl1099Host.Size = New System.Drawing.Size(501, 416)
        Me.ctl1099Host.TabIndex = 0
        Me.ctl1099Host.Text = "ElementHost1"
        Me.ctl1099Host.Child = Me.Setup1099
        '
        'frmSetupESC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(509, 516)
        Me.Controls.Add(Me.tc)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetupESC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Setup"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tc.ResumeLayout(False)
        Me.tabCompanyInfo.ResumeLayout(False)
        Me.tabSystemAccounts.ResumeLayout(False)
        Me.tabCustomerDefaults.ResumeLayout(False)
        Me.tabDispatch.ResumeLayout(False)
        Me.tabServiceAgreements.ResumeLayout(False)
        Me.tabAccountsReceivable.ResumeLayout(False)
        Me.tabInventory.ResumeLayout(False)
        Me.tabFileMaintenance.ResumeLayout(False)
        Me.tabSetupEmailForms.ResumeLayout(False)
        Me.tabSetupTechEmails.ResumeLayout(False)
        Me.tabCallerID.ResumeLayout(False)
        Me.tabIntegrations.ResumeLayout(False)
        Me.tabDirectDeposit.ResumeLayout(False)
        Me.tabProgressiveBilling.ResumeLayout(False)
        Me.tabAccounting.ResumeLayout(False)
        Me.tabMobile.ResumeLayout(False)
        Me.tab1099.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents tabCompanyInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabSystemAccounts As System.Windows.Forms.TabPage
    Friend WithEvents tabCustomerDefaults As System.Windows.Forms.TabPage
    Friend WithEvents tabDispatch As System.Windows.Forms.TabPage
    Friend WithEvents tabServiceAgreements As System.Windows.Forms.TabPage
    Friend WithEvents tabAccountsReceivable As System.Windows.Forms.TabPage
    Friend WithEvents tabInventory As System.Windows.Forms.TabPage
    Friend WithEvents tabFileMaintenance As System.Windows.Forms.TabPage
    Friend WithEvents tabSetupTechEmails As System.Windows.Forms.TabPage
    Friend WithEvents tabSetupEmailForms As System.Windows.Forms.TabPage
    Friend WithEvents tabCallerID As System.Windows.Forms.TabPage
    Friend WithEvents tabIntegrations As System.Windows.Forms.TabPage
    Friend WithEvents tabDirectDeposit As System.Windows.Forms.TabPage
    Friend WithEvents tabProgressiveBilling As System.Windows.Forms.TabPage
    Friend WithEvents tabAccounting As System.Windows.Forms.TabPage
    Friend WithEvents ctlCompany As ctlSetupCompany
    Friend WithEvents ctlSystemAccounts As ctlSetupSystemAccounts
    Friend WithEvents ctlCustomer As ctlSetupCustomer
    Friend WithEvents ctlDispatch As ctlSetupDispatch
    Friend WithEvents ctlAgreements As ctlSetupAgreements
    Friend WithEvents ctlIntegrations As ctlSetupIntegrations
    Friend WithEvents ctlDirectDeposit As ctlSetupDirectDeposit
    Friend WithEvents ctlProgressiveBilling As ctlSetupProgressiveBilling
    Friend WithEvents ctlAccounting As ctlSetupAccounting
    Friend WithEvents ctlReceivables As ctlSetupReceivables
    Friend WithEvents ctlInventory As ctlSetupInventory
    Friend WithEvents ctlFileMaintenance As ctlSetupFileMaintenance
    Friend WithEvents ctlPaging As ctlSetupPaging
    Friend WithEvents ctlEmail As ctlSetupEmail
    Friend WithEvents ctlCallerID As ctlSetupCallerID
    Friend WithEvents tabMobile As System.Windows.Forms.TabPage
    Friend WithEvents ctlMobile As ctlSetupMobile
    Friend WithEvents tab1099 As System.Windows.Forms.TabPage
    Friend WithEvents ctl1099Host As System.Windows.Forms.Integration.ElementHost
    Friend Setup1099 As ValvaRio.ctlSetup1099
End Class
