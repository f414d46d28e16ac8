<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupDirectDeposit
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

    Friend WithEvents lblNameOfBank As System.Windows.Forms.Label
    Friend WithEvents txtNameOfBank As System.Windows.Forms.TextBox
    Friend WithEvents lblBankRoutingNumber As System.Windows.Forms.Label
    Friend WithEvents txtBankRoutingNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTransitRoutingNumber As System.Windows.Forms.Label
    Friend WithEvents txtTransitRoutingNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblOriginBankName As System.Windows.Forms.Label
    Friend WithEvents txtOriginBankName As System.Windows.Forms.TextBox
    Friend WithEvents lblReceivingDfiId As System.Windows.Forms.Label
    Friend WithEvents txtReceivingDfiId As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyTaxId As System.Windows.Forms.Label
    Friend WithEvents txtCompanyTaxId As System.Windows.Forms.TextBox
    Friend WithEvents lblFedIdLeadingCharacter As System.Windows.Forms.Label
    Friend WithEvents txtFedIdLeadingCharacter As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyEntryDescription As System.Windows.Forms.Label
    Friend WithEvents txtCompanyEntryDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceClass As System.Windows.Forms.Label
    Friend WithEvents txtServiceClass As System.Windows.Forms.TextBox
    Friend WithEvents lblEffectiveDateOffset As System.Windows.Forms.Label
    Friend WithEvents txtEffectiveDateOffset As System.Windows.Forms.TextBox
    Friend WithEvents lblOffsetBankAccount As System.Windows.Forms.Label
    Friend WithEvents txtOffsetBankAccount As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeOffsetDebit As System.Windows.Forms.CheckBox
    Friend WithEvents lblOffsetTrace As System.Windows.Forms.Label
    Friend WithEvents txtOffsetTrace As System.Windows.Forms.TextBox
    Friend WithEvents lblTraceNumber As System.Windows.Forms.Label
    Friend WithEvents txtTraceNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblDelimiter As System.Windows.Forms.Label
    Friend WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents lblInitialRecord As System.Windows.Forms.Label
    Friend WithEvents txtInitialRecord As System.Windows.Forms.TextBox
    Friend WithEvents chkExcludeSocialSecurityNo As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNameOfBank = New System.Windows.Forms.Label()
        Me.txtNameOfBank = New System.Windows.Forms.TextBox()
        Me.lblBankRoutingNumber = New System.Windows.Forms.Label()
        Me.txtBankRoutingNumber = New System.Windows.Forms.TextBox()
        Me.lblTransitRoutingNumber = New System.Windows.Forms.Label()
        Me.txtTransitRoutingNumber = New System.Windows.Forms.TextBox()
        Me.lblOriginBankName = New System.Windows.Forms.Label()
        Me.txtOriginBankName = New System.Windows.Forms.TextBox()
        Me.lblReceivingDfiId = New System.Windows.Forms.Label()
        Me.txtReceivingDfiId = New System.Windows.Forms.TextBox()
        Me.lblCompanyTaxId = New System.Windows.Forms.Label()
        Me.txtCompanyTaxId = New System.Windows.Forms.TextBox()
        Me.lblFedIdLeadingCharacter = New System.Windows.Forms.Label()
        Me.txtFedIdLeadingCharacter = New System.Windows.Forms.TextBox()
        Me.lblCompanyEntryDescription = New System.Windows.Forms.Label()
        Me.txtCompanyEntryDescription = New System.Windows.Forms.TextBox()
        Me.lblServiceClass = New System.Windows.Forms.Label()
        Me.txtServiceClass = New System.Windows.Forms.TextBox()
        Me.lblEffectiveDateOffset = New System.Windows.Forms.Label()
        Me.txtEffectiveDateOffset = New System.Windows.Forms.TextBox()
        Me.lblOffsetBankAccount = New System.Windows.Forms.Label()
        Me.txtOffsetBankAccount = New System.Windows.Forms.TextBox()
        Me.chkIncludeOffsetDebit = New System.Windows.Forms.CheckBox()
        Me.lblOffsetTrace = New System.Windows.Forms.Label()
        Me.txtOffsetTrace = New System.Windows.Forms.TextBox()
        Me.lblTraceNumber = New System.Windows.Forms.Label()
        Me.txtTraceNumber = New System.Windows.Forms.TextBox()
        Me.lblDelimiter = New System.Windows.Forms.Label()
        Me.txtDelimiter = New System.Windows.Forms.TextBox()
        Me.lblInitialRecord = New System.Windows.Forms.Label()
        Me.txtInitialRecord = New System.Windows.Forms.TextBox()
        Me.chkExcludeSocialSecurityNo = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblNameOfBank
        '
        Me.lblNameOfBank.Text = "Name Of Bank"
        Me.lblNameOfBank.Location = New System.Drawing.Point(8, 13)
        Me.lblNameOfBank.Name = "lblNameOfBank"
        Me.lblNameOfBank.Size = New System.Drawing.Size(140, 16)
        Me.lblNameOfBank.TabIndex = 0
        '
        'txtNameOfBank
        '
        Me.txtNameOfBank.Location = New System.Drawing.Point(158, 10)
        Me.txtNameOfBank.Name = "txtNameOfBank"
        Me.txtNameOfBank.Size = New System.Drawing.Size(160, 20)
        Me.txtNameOfBank.TabIndex = 1
        '
        'lblBankRoutingNumber
        '
        Me.lblBankRoutingNumber.Text = "Bank Routing Number"
        Me.lblBankRoutingNumber.Location = New System.Drawing.Point(8, 39)
        Me.lblBankRoutingNumber.Name = "lblBankRoutingNumber"
        Me.lblBankRoutingNumber.Size = New System.Drawing.Size(140, 16)
        Me.lblBankRoutingNumber.TabIndex = 2
        '
        'txtBankRoutingNumber
        '
        Me.txtBankRoutingNumber.Location = New System.Drawing.Point(158, 36)
        Me.txtBankRoutingNumber.Name = "txtBankRoutingNumber"
        Me.txtBankRoutingNumber.Size = New System.Drawing.Size(160, 20)
        Me.txtBankRoutingNumber.TabIndex = 3
        '
        'lblTransitRoutingNumber
        '
        Me.lblTransitRoutingNumber.Text = "Transit Routing Number"
        Me.lblTransitRoutingNumber.Location = New System.Drawing.Point(8, 65)
        Me.lblTransitRoutingNumber.Name = "lblTransitRoutingNumber"
        Me.lblTransitRoutingNumber.Size = New System.Drawing.Size(140, 16)
        Me.lblTransitRoutingNumber.TabIndex = 4
        '
        'txtTransitRoutingNumber
        '
        Me.txtTransitRoutingNumber.Location = New System.Drawing.Point(158, 62)
        Me.txtTransitRoutingNumber.Name = "txtTransitRoutingNumber"
        Me.txtTransitRoutingNumber.Size = New System.Drawing.Size(160, 20)
        Me.txtTransitRoutingNumber.TabIndex = 5
        '
        'lblOriginBankName
        '
        Me.lblOriginBankName.Text = "Origin Bank Name"
        Me.lblOriginBankName.Location = New System.Drawing.Point(8, 91)
        Me.lblOriginBankName.Name = "lblOriginBankName"
        Me.lblOriginBankName.Size = New System.Drawing.Size(140, 16)
        Me.lblOriginBankName.TabIndex = 6
        '
        'txtOriginBankName
        '
        Me.txtOriginBankName.Location = New System.Drawing.Point(158, 88)
        Me.txtOriginBankName.Name = "txtOriginBankName"
        Me.txtOriginBankName.Size = New System.Drawing.Size(160, 20)
        Me.txtOriginBankName.TabIndex = 7
        '
        'lblReceivingDfiId
        '
        Me.lblReceivingDfiId.Text = "Receiving DFI ID"
        Me.lblReceivingDfiId.Location = New System.Drawing.Point(8, 117)
        Me.lblReceivingDfiId.Name = "lblReceivingDfiId"
        Me.lblReceivingDfiId.Size = New System.Drawing.Size(140, 16)
        Me.lblReceivingDfiId.TabIndex = 8
        '
        'txtReceivingDfiId
        '
        Me.txtReceivingDfiId.Location = New System.Drawing.Point(158, 114)
        Me.txtReceivingDfiId.Name = "txtReceivingDfiId"
        Me.txtReceivingDfiId.Size = New System.Drawing.Size(160, 20)
        Me.txtReceivingDfiId.TabIndex = 9
        '
        'lblCompanyTaxId
        '
        Me.lblCompanyTaxId.Text = "Company Tax ID"
        Me.lblCompanyTaxId.Location = New System.Drawing.Point(8, 143)
        Me.lblCompanyTaxId.Name = "lblCompanyTaxId"
        Me.lblCompanyTaxId.Size = New System.Drawing.Size(140, 16)
        Me.lblCompanyTaxId.TabIndex = 10
        '
        'txtCompanyTaxId
        '
        Me.txtCompanyTaxId.Location = New System.Drawing.Point(158, 140)
        Me.txtCompanyTaxId.Name = "txtCompanyTaxId"
        Me.txtCompanyTaxId.Size = New System.Drawing.Size(160, 20)
        Me.txtCompanyTaxId.TabIndex = 11
        '
        'lblFedIdLeadingCharacter
        '
        Me.lblFedIdLeadingCharacter.Text = "Fed ID Leading Character"
        Me.lblFedIdLeadingCharacter.Location = New System.Drawing.Point(8, 169)
        Me.lblFedIdLeadingCharacter.Name = "lblFedIdLeadingCharacter"
        Me.lblFedIdLeadingCharacter.Size = New System.Drawing.Size(140, 16)
        Me.lblFedIdLeadingCharacter.TabIndex = 12
        '
        'txtFedIdLeadingCharacter
        '
        Me.txtFedIdLeadingCharacter.Location = New System.Drawing.Point(158, 166)
        Me.txtFedIdLeadingCharacter.Name = "txtFedIdLeadingCharacter"
        Me.txtFedIdLeadingCharacter.Size = New System.Drawing.Size(160, 20)
        Me.txtFedIdLeadingCharacter.TabIndex = 13
        '
        'lblCompanyEntryDescription
        '
        Me.lblCompanyEntryDescription.Text = "Company Entry Description"
        Me.lblCompanyEntryDescription.Location = New System.Drawing.Point(8, 195)
        Me.lblCompanyEntryDescription.Name = "lblCompanyEntryDescription"
        Me.lblCompanyEntryDescription.Size = New System.Drawing.Size(140, 16)
        Me.lblCompanyEntryDescription.TabIndex = 14
        '
        'txtCompanyEntryDescription
        '
        Me.txtCompanyEntryDescription.Location = New System.Drawing.Point(158, 192)
        Me.txtCompanyEntryDescription.Name = "txtCompanyEntryDescription"
        Me.txtCompanyEntryDescription.Size = New System.Drawing.Size(160, 20)
        Me.txtCompanyEntryDescription.TabIndex = 15
        '
        'lblServiceClass
        '
        Me.lblServiceClass.Text = "Service Class"
        Me.lblServiceClass.Location = New System.Drawing.Point(8, 221)
        Me.lblServiceClass.Name = "lblServiceClass"
        Me.lblServiceClass.Size = New System.Drawing.Size(140, 16)
        Me.lblServiceClass.TabIndex = 16
        '
        'txtServiceClass
        '
        Me.txtServiceClass.Location = New System.Drawing.Point(158, 218)
        Me.txtServiceClass.Name = "txtServiceClass"
        Me.txtServiceClass.Size = New System.Drawing.Size(160, 20)
        Me.txtServiceClass.TabIndex = 17
        '
        'lblEffectiveDateOffset
        '
        Me.lblEffectiveDateOffset.Text = "Effective Date Offset"
        Me.lblEffectiveDateOffset.Location = New System.Drawing.Point(338, 13)
        Me.lblEffectiveDateOffset.Name = "lblEffectiveDateOffset"
        Me.lblEffectiveDateOffset.Size = New System.Drawing.Size(140, 16)
        Me.lblEffectiveDateOffset.TabIndex = 18
        '
        'txtEffectiveDateOffset
        '
        Me.txtEffectiveDateOffset.Location = New System.Drawing.Point(488, 10)
        Me.txtEffectiveDateOffset.Name = "txtEffectiveDateOffset"
        Me.txtEffectiveDateOffset.Size = New System.Drawing.Size(160, 20)
        Me.txtEffectiveDateOffset.TabIndex = 19
        '
        'lblOffsetBankAccount
        '
        Me.lblOffsetBankAccount.Text = "Offset Bank Account"
        Me.lblOffsetBankAccount.Location = New System.Drawing.Point(338, 39)
        Me.lblOffsetBankAccount.Name = "lblOffsetBankAccount"
        Me.lblOffsetBankAccount.Size = New System.Drawing.Size(140, 16)
        Me.lblOffsetBankAccount.TabIndex = 20
        '
        'txtOffsetBankAccount
        '
        Me.txtOffsetBankAccount.Location = New System.Drawing.Point(488, 36)
        Me.txtOffsetBankAccount.Name = "txtOffsetBankAccount"
        Me.txtOffsetBankAccount.Size = New System.Drawing.Size(160, 20)
        Me.txtOffsetBankAccount.TabIndex = 21
        '
        'chkIncludeOffsetDebit
        '
        Me.chkIncludeOffsetDebit.Text = "Include Offset Debit"
        Me.chkIncludeOffsetDebit.Location = New System.Drawing.Point(338, 62)
        Me.chkIncludeOffsetDebit.Name = "chkIncludeOffsetDebit"
        Me.chkIncludeOffsetDebit.Size = New System.Drawing.Size(300, 20)
        Me.chkIncludeOffsetDebit.TabIndex = 22
        '
        'lblOffsetTrace
        '
        Me.lblOffsetTrace.Text = "Offset Trace"
        Me.lblOffsetTrace.Location = New System.Drawing.Point(338, 91)
        Me.lblOffsetTrace.Name = "lblOffsetTrace"
        Me.lblOffsetTrace.Size = New System.Drawing.Size(140, 16)
        Me.lblOffsetTrace.TabIndex = 23
        '
        'txtOffsetTrace
        '
        Me.txtOffsetTrace.Location = New System.Drawing.Point(488, 88)
        Me.txtOffsetTrace.Name = "txtOffsetTrace"
        Me.txtOffsetTrace.Size = New System.Drawing.Size(160, 20)
        Me.txtOffsetTrace.TabIndex = 24
        '
        'lblTraceNumber
        '
        Me.lblTraceNumber.Text = "Trace Number"
        Me.lblTraceNumber.Location = New System.Drawing.Point(338, 117)
        Me.lblTraceNumber.Name = "lblTraceNumber"
        Me.lblTraceNumber.Size = New System.Drawing.Size(140, 16)
        Me.lblTraceNumber.TabIndex = 25
        '
        'txtTraceNumber
        '
        Me.txtTraceNumber.Location = New System.Drawing.Point(488, 114)
        Me.txtTraceNumber.Name = "txtTraceNumber"
        Me.txtTraceNumber.Size = New System.Drawing.Size(160, 20)
        Me.txtTraceNumber.TabIndex = 26
        '
        'lblDelimiter
        '
        Me.lblDelimiter.Text = "Delimiter"
        Me.lblDelimiter.Location = New System.Drawing.Point(338, 143)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(140, 16)
        Me.lblDelimiter.TabIndex = 27
        '
        'txtDelimiter
        '
        Me.txtDelimiter.Location = New System.Drawing.Point(488, 140)
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.Size = New System.Drawing.Size(160, 20)
        Me.txtDelimiter.TabIndex = 28
        '
        'lblInitialRecord
        '
        Me.lblInitialRecord.Text = "Initial Record"
        Me.lblInitialRecord.Location = New System.Drawing.Point(338, 169)
        Me.lblInitialRecord.Name = "lblInitialRecord"
        Me.lblInitialRecord.Size = New System.Drawing.Size(140, 16)
        Me.lblInitialRecord.TabIndex = 29
        '
        'txtInitialRecord
        '
        Me.txtInitialRecord.Location = New System.Drawing.Point(488, 166)
        Me.txtInitialRecord.Name = "txtInitialRecord"
        Me.txtInitialRecord.Size = New System.Drawing.Size(160, 20)
        Me.txtInitialRecord.TabIndex = 30
        '
        'chkExcludeSocialSecurityNo
        '
        Me.chkExcludeSocialSecurityNo.Text = "Exclude Social Security No"
        Me.chkExcludeSocialSecurityNo.Location = New System.Drawing.Point(338, 192)
        Me.chkExcludeSocialSecurityNo.Name = "chkExcludeSocialSecurityNo"
        Me.chkExcludeSocialSecurityNo.Size = New System.Drawing.Size(300, 20)
        Me.chkExcludeSocialSecurityNo.TabIndex = 31
        '
        'ctlSetupDirectDeposit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblNameOfBank)
        Me.Controls.Add(Me.txtNameOfBank)
        Me.Controls.Add(Me.lblBankRoutingNumber)
        Me.Controls.Add(Me.txtBankRoutingNumber)
        Me.Controls.Add(Me.lblTransitRoutingNumber)
        Me.Controls.Add(Me.txtTransitRoutingNumber)
        Me.Controls.Add(Me.lblOriginBankName)
        Me.Controls.Add(Me.txtOriginBankName)
        Me.Controls.Add(Me.lblReceivingDfiId)
        Me.Controls.Add(Me.txtReceivingDfiId)
        Me.Controls.Add(Me.lblCompanyTaxId)
        Me.Controls.Add(Me.txtCompanyTaxId)
        Me.Controls.Add(Me.lblFedIdLeadingCharacter)
        Me.Controls.Add(Me.txtFedIdLeadingCharacter)
        Me.Controls.Add(Me.lblCompanyEntryDescription)
        Me.Controls.Add(Me.txtCompanyEntryDescription)
        Me.Controls.Add(Me.lblServiceClass)
        Me.Controls.Add(Me.txtServiceClass)
        Me.Controls.Add(Me.lblEffectiveDateOffset)
        Me.Controls.Add(Me.txtEffectiveDateOffset)
        Me.Controls.Add(Me.lblOffsetBankAccount)
        Me.Controls.Add(Me.txtOffsetBankAccount)
        Me.Controls.Add(Me.chkIncludeOffsetDebit)
        Me.Controls.Add(Me.lblOffsetTrace)
        Me.Controls.Add(Me.txtOffsetTrace)
        Me.Controls.Add(Me.lblTraceNumber)
        Me.Controls.Add(Me.txtTraceNumber)
        Me.Controls.Add(Me.lblDelimiter)
        Me.Controls.Add(Me.txtDelimiter)
        Me.Controls.Add(Me.lblInitialRecord)
        Me.Controls.Add(Me.txtInitialRecord)
        Me.Controls.Add(Me.chkExcludeSocialSecurityNo)
        Me.Name = "ctlSetupDirectDeposit"
        Me.Size = New System.Drawing.Size(668, 254)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
