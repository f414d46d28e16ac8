<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmSetupFrontOffice
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Messages As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAMMsgReason As System.Windows.Forms.TextBox
    Friend WithEvents txtAMMsgAvail As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAMMsgConfirm As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabSetup As System.Windows.Forms.TabControl
    Friend WithEvents ScheduleTimes As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAMPrefTime1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPrefTime2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPrefTime3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPrefTime4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPrefTime5 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPrefTime6 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPrefTime7 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMPrefTime8 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMActTime1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMActTime2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMActTime3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMActTime4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMActTime5 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMActTime6 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMActTime7 As System.Windows.Forms.TextBox
    Friend WithEvents txtAMActTime8 As System.Windows.Forms.TextBox
    Friend WithEvents PayPal As System.Windows.Forms.TabPage
    Friend WithEvents txtPayPalAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPayPalLogoURL As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Email As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBody As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lstEmail As System.Windows.Forms.ListBox
    Friend WithEvents txtEmailTo As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblEmailTo As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtEmailFromName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmDate As System.Windows.Forms.MenuItem
    Friend WithEvents cmTime As System.Windows.Forms.MenuItem
    Friend WithEvents cmRequestDate As System.Windows.Forms.MenuItem
    Friend WithEvents cmRequestTime As System.Windows.Forms.MenuItem
    Friend WithEvents cmRequestReason As System.Windows.Forms.MenuItem
    Friend WithEvents cmCustomerNumber As System.Windows.Forms.MenuItem
    Friend WithEvents cmLocationNumber As System.Windows.Forms.MenuItem
    Friend WithEvents cmDispatch As System.Windows.Forms.MenuItem
    Friend WithEvents cmUserEmail As System.Windows.Forms.MenuItem
    Friend WithEvents cmUserPassword As System.Windows.Forms.MenuItem
    Friend WithEvents cmErrorMessage As System.Windows.Forms.MenuItem
    Friend WithEvents cmRequestAddress As System.Windows.Forms.MenuItem
    Friend WithEvents CMBody As System.Windows.Forms.ContextMenu
    Friend WithEvents Options As System.Windows.Forms.TabPage
    Friend WithEvents cbReqService As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbInvoiceHistory As System.Windows.Forms.CheckBox
    Friend WithEvents cbCustomerInfo As System.Windows.Forms.CheckBox
    Friend WithEvents cbAgreements As System.Windows.Forms.CheckBox
    Friend WithEvents cbEquipmentInfo As System.Windows.Forms.CheckBox
    Friend WithEvents cbEnableSilverlight As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupFrontOffice))
        Me.tabSetup = New System.Windows.Forms.TabControl()
        Me.Messages = New System.Windows.Forms.TabPage()
        Me.txtAMMsgConfirm = New System.Windows.Forms.TextBox()
        Me.CMBody = New System.Windows.Forms.ContextMenu()
        Me.cmDate = New System.Windows.Forms.MenuItem()
        Me.cmTime = New System.Windows.Forms.MenuItem()
        Me.cmRequestDate = New System.Windows.Forms.MenuItem()
        Me.cmRequestTime = New System.Windows.Forms.MenuItem()
        Me.cmRequestReason = New System.Windows.Forms.MenuItem()
        Me.cmCustomerNumber = New System.Windows.Forms.MenuItem()
        Me.cmLocationNumber = New System.Windows.Forms.MenuItem()
        Me.cmDispatch = New System.Windows.Forms.MenuItem()
        Me.cmUserEmail = New System.Windows.Forms.MenuItem()
        Me.cmUserPassword = New System.Windows.Forms.MenuItem()
        Me.cmErrorMessage = New System.Windows.Forms.MenuItem()
        Me.cmRequestAddress = New System.Windows.Forms.MenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAMMsgAvail = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAMMsgReason = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PayPal = New System.Windows.Forms.TabPage()
        Me.txtPayPalLogoURL = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPayPalAccount = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ScheduleTimes = New System.Windows.Forms.TabPage()
        Me.txtAMActTime8 = New System.Windows.Forms.TextBox()
        Me.txtAMPrefTime8 = New System.Windows.Forms.TextBox()
        Me.txtAMActTime7 = New System.Windows.Forms.TextBox()
        Me.txtAMPrefTime7 = New System.Windows.Forms.TextBox()
        Me.txtAMActTime6 = New System.Windows.Forms.TextBox()
        Me.txtAMPrefTime6 = New System.Windows.Forms.TextBox()
        Me.txtAMActTime5 = New System.Windows.Forms.TextBox()
        Me.txtAMPrefTime5 = New System.Windows.Forms.TextBox()
        Me.txtAMActTime4 = New System.Windows.Forms.TextBox()
        Me.txtAMPrefTime4 = New System.Windows.Forms.TextBox()
        Me.txtAMActTime3 = New System.Windows.Forms.TextBox()
        Me.txtAMPrefTime3 = New System.Windows.Forms.TextBox()
        Me.txtAMActTime2 = New System.Windows.Forms.TextBox()
        Me.txtAMPrefTime2 = New System.Windows.Forms.TextBox()
        Me.txtAMActTime1 = New System.Windows.Forms.TextBox()
        Me.txtAMPrefTime1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Email = New System.Windows.Forms.TabPage()
        Me.txtEmailFromName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEmailTo = New System.Windows.Forms.TextBox()
        Me.lblEmailTo = New System.Windows.Forms.Label()
        Me.txtBody = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEmailFrom = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lstEmail = New System.Windows.Forms.ListBox()
        Me.Options = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbEnableSilverlight = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbEquipmentInfo = New System.Windows.Forms.CheckBox()
        Me.cbAgreements = New System.Windows.Forms.CheckBox()
        Me.cbCustomerInfo = New System.Windows.Forms.CheckBox()
        Me.cbInvoiceHistory = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbReqService = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.tabSetup.SuspendLayout()
        Me.Messages.SuspendLayout()
        Me.PayPal.SuspendLayout()
        Me.ScheduleTimes.SuspendLayout()
        Me.Email.SuspendLayout()
        Me.Options.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSetup
        '
        Me.tabSetup.Controls.Add(Me.Messages)
        Me.tabSetup.Controls.Add(Me.PayPal)
        Me.tabSetup.Controls.Add(Me.ScheduleTimes)
        Me.tabSetup.Controls.Add(Me.Email)
        Me.tabSetup.Controls.Add(Me.Options)
        Me.tabSetup.Location = New System.Drawing.Point(8, 8)
        Me.tabSetup.Name = "tabSetup"
        Me.tabSetup.SelectedIndex = 0
        Me.tabSetup.Size = New System.Drawing.Size(528, 392)
        Me.tabSetup.TabIndex = 0
        '
        'Messages
        '
        Me.Messages.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Messages.Controls.Add(Me.txtAMMsgConfirm)
        Me.Messages.Controls.Add(Me.Label3)
        Me.Messages.Controls.Add(Me.txtAMMsgAvail)
        Me.Messages.Controls.Add(Me.Label2)
        Me.Messages.Controls.Add(Me.txtAMMsgReason)
        Me.Messages.Controls.Add(Me.Label1)
        Me.Messages.Location = New System.Drawing.Point(4, 22)
        Me.Messages.Name = "Messages"
        Me.Messages.Size = New System.Drawing.Size(520, 366)
        Me.Messages.TabIndex = 0
        Me.Messages.Text = "Messages"
        '
        'txtAMMsgConfirm
        '
        Me.txtAMMsgConfirm.ContextMenu = Me.CMBody
        Me.txtAMMsgConfirm.Location = New System.Drawing.Point(16, 224)
        Me.txtAMMsgConfirm.Multiline = True
        Me.txtAMMsgConfirm.Name = "txtAMMsgConfirm"
        Me.txtAMMsgConfirm.Size = New System.Drawing.Size(488, 64)
        Me.txtAMMsgConfirm.TabIndex = 2
        '
        'CMBody
        '
        Me.CMBody.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmDate, Me.cmTime, Me.cmRequestDate, Me.cmRequestTime, Me.cmRequestReason, Me.cmCustomerNumber, Me.cmLocationNumber, Me.cmDispatch, Me.cmUserEmail, Me.cmUserPassword, Me.cmErrorMessage, Me.cmRequestAddress})
        '
        'cmDate
        '
        Me.cmDate.Index = 0
        Me.cmDate.Text = "Date"
        '
        'cmTime
        '
        Me.cmTime.Index = 1
        Me.cmTime.Text = "Time"
        '
        'cmRequestDate
        '
        Me.cmRequestDate.Index = 2
        Me.cmRequestDate.Text = "Request Date"
        '
        'cmRequestTime
        '
        Me.cmRequestTime.Index = 3
        Me.cmRequestTime.Text = "Request Time"
        '
        'cmRequestReason
        '
        Me.cmRequestReason.Index = 4
        Me.cmRequestReason.Text = "Request Reason"
        '
        'cmCustomerNumber
        '
        Me.cmCustomerNumber.Index = 5
        Me.cmCustomerNumber.Text = "Customer Number"
        '
        'cmLocationNumber
        '
        Me.cmLocationNumber.Index = 6
        Me.cmLocationNumber.Text = "Location Number"
        '
        'cmDispatch
        '
        Me.cmDispatch.Index = 7
        Me.cmDispatch.Text = "Dispatch"
        '
        'cmUserEmail
        '
        Me.cmUserEmail.Index = 8
        Me.cmUserEmail.Text = "User Email"
        '
        'cmUserPassword
        '
        Me.cmUserPassword.Index = 9
        Me.cmUserPassword.Text = "User Password"
        '
        'cmErrorMessage
        '
        Me.cmErrorMessage.Index = 10
        Me.cmErrorMessage.Text = "Error Message"
        '
        'cmRequestAddress
        '
        Me.cmRequestAddress.Index = 11
        Me.cmRequestAddress.Text = "Request Address"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(16, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(456, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Confirmation (right click to insert merge items)"
        '
        'txtAMMsgAvail
        '
        Me.txtAMMsgAvail.Location = New System.Drawing.Point(16, 128)
        Me.txtAMMsgAvail.Multiline = True
        Me.txtAMMsgAvail.Name = "txtAMMsgAvail"
        Me.txtAMMsgAvail.Size = New System.Drawing.Size(488, 64)
        Me.txtAMMsgAvail.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(16, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Availability"
        '
        'txtAMMsgReason
        '
        Me.txtAMMsgReason.Location = New System.Drawing.Point(16, 32)
        Me.txtAMMsgReason.Multiline = True
        Me.txtAMMsgReason.Name = "txtAMMsgReason"
        Me.txtAMMsgReason.Size = New System.Drawing.Size(488, 64)
        Me.txtAMMsgReason.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Reason for service"
        '
        'PayPal
        '
        Me.PayPal.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PayPal.Controls.Add(Me.txtPayPalLogoURL)
        Me.PayPal.Controls.Add(Me.Label7)
        Me.PayPal.Controls.Add(Me.txtPayPalAccount)
        Me.PayPal.Controls.Add(Me.Label6)
        Me.PayPal.Location = New System.Drawing.Point(4, 22)
        Me.PayPal.Name = "PayPal"
        Me.PayPal.Size = New System.Drawing.Size(520, 366)
        Me.PayPal.TabIndex = 2
        Me.PayPal.Text = "PayPal"
        '
        'txtPayPalLogoURL
        '
        Me.txtPayPalLogoURL.Location = New System.Drawing.Point(176, 120)
        Me.txtPayPalLogoURL.MaxLength = 255
        Me.txtPayPalLogoURL.Name = "txtPayPalLogoURL"
        Me.txtPayPalLogoURL.Size = New System.Drawing.Size(296, 20)
        Me.txtPayPalLogoURL.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(32, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 20)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "URL of Logo to Display"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPayPalAccount
        '
        Me.txtPayPalAccount.Location = New System.Drawing.Point(176, 80)
        Me.txtPayPalAccount.MaxLength = 127
        Me.txtPayPalAccount.Name = "txtPayPalAccount"
        Me.txtPayPalAccount.Size = New System.Drawing.Size(296, 20)
        Me.txtPayPalAccount.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(32, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 20)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Account Name"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScheduleTimes
        '
        Me.ScheduleTimes.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ScheduleTimes.Controls.Add(Me.txtAMActTime8)
        Me.ScheduleTimes.Controls.Add(Me.txtAMPrefTime8)
        Me.ScheduleTimes.Controls.Add(Me.txtAMActTime7)
        Me.ScheduleTimes.Controls.Add(Me.txtAMPrefTime7)
        Me.ScheduleTimes.Controls.Add(Me.txtAMActTime6)
        Me.ScheduleTimes.Controls.Add(Me.txtAMPrefTime6)
        Me.ScheduleTimes.Controls.Add(Me.txtAMActTime5)
        Me.ScheduleTimes.Controls.Add(Me.txtAMPrefTime5)
        Me.ScheduleTimes.Controls.Add(Me.txtAMActTime4)
        Me.ScheduleTimes.Controls.Add(Me.txtAMPrefTime4)
        Me.ScheduleTimes.Controls.Add(Me.txtAMActTime3)
        Me.ScheduleTimes.Controls.Add(Me.txtAMPrefTime3)
        Me.ScheduleTimes.Controls.Add(Me.txtAMActTime2)
        Me.ScheduleTimes.Controls.Add(Me.txtAMPrefTime2)
        Me.ScheduleTimes.Controls.Add(Me.txtAMActTime1)
        Me.ScheduleTimes.Controls.Add(Me.txtAMPrefTime1)
        Me.ScheduleTimes.Controls.Add(Me.Label5)
        Me.ScheduleTimes.Controls.Add(Me.Label4)
        Me.ScheduleTimes.Location = New System.Drawing.Point(4, 22)
        Me.ScheduleTimes.Name = "ScheduleTimes"
        Me.ScheduleTimes.Size = New System.Drawing.Size(520, 366)
        Me.ScheduleTimes.TabIndex = 1
        Me.ScheduleTimes.Text = "Schedule Times"
        '
        'txtAMActTime8
        '
        Me.txtAMActTime8.Location = New System.Drawing.Point(328, 248)
        Me.txtAMActTime8.MaxLength = 8
        Me.txtAMActTime8.Name = "txtAMActTime8"
        Me.txtAMActTime8.Size = New System.Drawing.Size(56, 20)
        Me.txtAMActTime8.TabIndex = 15
        '
        'txtAMPrefTime8
        '
        Me.txtAMPrefTime8.Location = New System.Drawing.Point(96, 248)
        Me.txtAMPrefTime8.MaxLength = 20
        Me.txtAMPrefTime8.Name = "txtAMPrefTime8"
        Me.txtAMPrefTime8.Size = New System.Drawing.Size(184, 20)
        Me.txtAMPrefTime8.TabIndex = 7
        '
        'txtAMActTime7
        '
        Me.txtAMActTime7.Location = New System.Drawing.Point(328, 224)
        Me.txtAMActTime7.MaxLength = 8
        Me.txtAMActTime7.Name = "txtAMActTime7"
        Me.txtAMActTime7.Size = New System.Drawing.Size(56, 20)
        Me.txtAMActTime7.TabIndex = 14
        '
        'txtAMPrefTime7
        '
        Me.txtAMPrefTime7.Location = New System.Drawing.Point(96, 224)
        Me.txtAMPrefTime7.MaxLength = 20
        Me.txtAMPrefTime7.Name = "txtAMPrefTime7"
        Me.txtAMPrefTime7.Size = New System.Drawing.Size(184, 20)
        Me.txtAMPrefTime7.TabIndex = 6
        '
        'txtAMActTime6
        '
        Me.txtAMActTime6.Location = New System.Drawing.Point(328, 200)
        Me.txtAMActTime6.MaxLength = 8
        Me.txtAMActTime6.Name = "txtAMActTime6"
        Me.txtAMActTime6.Size = New System.Drawing.Size(56, 20)
        Me.txtAMActTime6.TabIndex = 13
        '
        'txtAMPrefTime6
        '
        Me.txtAMPrefTime6.Location = New System.Drawing.Point(96, 200)
        Me.txtAMPrefTime6.MaxLength = 20
        Me.txtAMPrefTime6.Name = "txtAMPrefTime6"
        Me.txtAMPrefTime6.Size = New System.Drawing.Size(184, 20)
        Me.txtAMPrefTime6.TabIndex = 5
        '
        'txtAMActTime5
        '
        Me.txtAMActTime5.Location = New System.Drawing.Point(328, 176)
        Me.txtAMActTime5.MaxLength = 8
        Me.txtAMActTime5.Name = "txtAMActTime5"
        Me.txtAMActTime5.Size = New System.Drawing.Size(56, 20)
        Me.txtAMActTime5.TabIndex = 12
        '
        'txtAMPrefTime5
        '
        Me.txtAMPrefTime5.Location = New System.Drawing.Point(96, 176)
        Me.txtAMPrefTime5.MaxLength = 20
        Me.txtAMPrefTime5.Name = "txtAMPrefTime5"
        Me.txtAMPrefTime5.Size = New System.Drawing.Size(184, 20)
        Me.txtAMPrefTime5.TabIndex = 4
        '
        'txtAMActTime4
        '
        Me.txtAMActTime4.Location = New System.Drawing.Point(328, 152)
        Me.txtAMActTime4.MaxLength = 8
        Me.txtAMActTime4.Name = "txtAMActTime4"
        Me.txtAMActTime4.Size = New System.Drawing.Size(56, 20)
        Me.txtAMActTime4.TabIndex = 11
        '
        'txtAMPrefTime4
        '
        Me.txtAMPrefTime4.Location = New System.Drawing.Point(96, 152)
        Me.txtAMPrefTime4.MaxLength = 20
        Me.txtAMPrefTime4.Name = "txtAMPrefTime4"
        Me.txtAMPrefTime4.Size = New System.Drawing.Size(184, 20)
        Me.txtAMPrefTime4.TabIndex = 3
        '
        'txtAMActTime3
        '
        Me.txtAMActTime3.Location = New System.Drawing.Point(328, 128)
        Me.txtAMActTime3.MaxLength = 8
        Me.txtAMActTime3.Name = "txtAMActTime3"
        Me.txtAMActTime3.Size = New System.Drawing.Size(56, 20)
        Me.txtAMActTime3.TabIndex = 10
        '
        'txtAMPrefTime3
        '
        Me.txtAMPrefTime3.Location = New System.Drawing.Point(96, 128)
        Me.txtAMPrefTime3.MaxLength = 20
        Me.txtAMPrefTime3.Name = "txtAMPrefTime3"
        Me.txtAMPrefTime3.Size = New System.Drawing.Size(184, 20)
        Me.txtAMPrefTime3.TabIndex = 2
        '
        'txtAMActTime2
        '
        Me.txtAMActTime2.Location = New System.Drawing.Point(328, 104)
        Me.txtAMActTime2.MaxLength = 8
        Me.txtAMActTime2.Name = "txtAMActTime2"
        Me.txtAMActTime2.Size = New System.Drawing.Size(56, 20)
        Me.txtAMActTime2.TabIndex = 9
        '
        'txtAMPrefTime2
        '
        Me.txtAMPrefTime2.Location = New System.Drawing.Point(96, 104)
        Me.txtAMPrefTime2.MaxLength = 20
        Me.txtAMPrefTime2.Name = "txtAMPrefTime2"
        Me.txtAMPrefTime2.Size = New System.Drawing.Size(184, 20)
        Me.txtAMPrefTime2.TabIndex = 1
        '
        'txtAMActTime1
        '
        Me.txtAMActTime1.Location = New System.Drawing.Point(328, 80)
        Me.txtAMActTime1.MaxLength = 8
        Me.txtAMActTime1.Name = "txtAMActTime1"
        Me.txtAMActTime1.Size = New System.Drawing.Size(56, 20)
        Me.txtAMActTime1.TabIndex = 8
        '
        'txtAMPrefTime1
        '
        Me.txtAMPrefTime1.Location = New System.Drawing.Point(96, 80)
        Me.txtAMPrefTime1.MaxLength = 20
        Me.txtAMPrefTime1.Name = "txtAMPrefTime1"
        Me.txtAMPrefTime1.Size = New System.Drawing.Size(184, 20)
        Me.txtAMPrefTime1.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(296, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Actual Time Scheduled"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(96, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Preferred Time Displayed to User"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Email
        '
        Me.Email.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Email.Controls.Add(Me.txtEmailFromName)
        Me.Email.Controls.Add(Me.Label11)
        Me.Email.Controls.Add(Me.txtEmailTo)
        Me.Email.Controls.Add(Me.lblEmailTo)
        Me.Email.Controls.Add(Me.txtBody)
        Me.Email.Controls.Add(Me.Label10)
        Me.Email.Controls.Add(Me.txtSubject)
        Me.Email.Controls.Add(Me.Label9)
        Me.Email.Controls.Add(Me.txtEmailFrom)
        Me.Email.Controls.Add(Me.txtEmail)
        Me.Email.Controls.Add(Me.Label8)
        Me.Email.Controls.Add(Me.lstEmail)
        Me.Email.Location = New System.Drawing.Point(4, 22)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(520, 366)
        Me.Email.TabIndex = 3
        Me.Email.Text = "Email"
        '
        'txtEmailFromName
        '
        Me.txtEmailFromName.Location = New System.Drawing.Point(160, 114)
        Me.txtEmailFromName.MaxLength = 20
        Me.txtEmailFromName.Name = "txtEmailFromName"
        Me.txtEmailFromName.Size = New System.Drawing.Size(344, 20)
        Me.txtEmailFromName.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(16, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 20)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "FROM Email Name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmailTo
        '
        Me.txtEmailTo.Location = New System.Drawing.Point(160, 336)
        Me.txtEmailTo.MaxLength = 80
        Me.txtEmailTo.Name = "txtEmailTo"
        Me.txtEmailTo.Size = New System.Drawing.Size(344, 20)
        Me.txtEmailTo.TabIndex = 8
        '
        'lblEmailTo
        '
        Me.lblEmailTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmailTo.Location = New System.Drawing.Point(16, 336)
        Me.lblEmailTo.Name = "lblEmailTo"
        Me.lblEmailTo.Size = New System.Drawing.Size(144, 20)
        Me.lblEmailTo.TabIndex = 13
        Me.lblEmailTo.Text = "TO Email Address"
        Me.lblEmailTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBody
        '
        Me.txtBody.ContextMenu = Me.CMBody
        Me.txtBody.Location = New System.Drawing.Point(160, 186)
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBody.Size = New System.Drawing.Size(344, 144)
        Me.txtBody.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(16, 186)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 32)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Body (right click to insert merge items)"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(160, 162)
        Me.txtSubject.MaxLength = 80
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(344, 20)
        Me.txtSubject.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(16, 162)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 20)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Subject"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmailFrom
        '
        Me.txtEmailFrom.Location = New System.Drawing.Point(160, 138)
        Me.txtEmailFrom.MaxLength = 57
        Me.txtEmailFrom.Name = "txtEmailFrom"
        Me.txtEmailFrom.Size = New System.Drawing.Size(344, 20)
        Me.txtEmailFrom.TabIndex = 5
        '
        'txtEmail
        '
        Me.txtEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.txtEmail.Location = New System.Drawing.Point(16, 138)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(136, 20)
        Me.txtEmail.TabIndex = 7
        Me.txtEmail.Text = "FROM Email Address"
        Me.txtEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label8.Location = New System.Drawing.Point(16, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(488, 16)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Select the Email Setting to Configure"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstEmail
        '
        Me.lstEmail.BackColor = System.Drawing.SystemColors.Window
        Me.lstEmail.Items.AddRange(New Object() {"Request lost login/password", "Error Report - sent to owner if an error occurs", "Request Service - sent to owner upon a user requesting service", "Confirmation - sent to user to confirm an appointment request", "Send Login Information to User"})
        Me.lstEmail.Location = New System.Drawing.Point(16, 34)
        Me.lstEmail.Name = "lstEmail"
        Me.lstEmail.Size = New System.Drawing.Size(488, 69)
        Me.lstEmail.TabIndex = 3
        '
        'Options
        '
        Me.Options.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Options.Controls.Add(Me.Label13)
        Me.Options.Controls.Add(Me.cbEnableSilverlight)
        Me.Options.Controls.Add(Me.Label12)
        Me.Options.Controls.Add(Me.cbEquipmentInfo)
        Me.Options.Controls.Add(Me.cbAgreements)
        Me.Options.Controls.Add(Me.cbCustomerInfo)
        Me.Options.Controls.Add(Me.cbInvoiceHistory)
        Me.Options.Controls.Add(Me.Label15)
        Me.Options.Controls.Add(Me.cbReqService)
        Me.Options.Location = New System.Drawing.Point(4, 22)
        Me.Options.Name = "Options"
        Me.Options.Size = New System.Drawing.Size(520, 366)
        Me.Options.TabIndex = 4
        Me.Options.Text = "Options"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(56, 279)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(293, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "(Do not select if connecting through iPads or Android tablets)"
        '
        'cbEnableSilverlight
        '
        Me.cbEnableSilverlight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbEnableSilverlight.Location = New System.Drawing.Point(59, 258)
        Me.cbEnableSilverlight.Name = "cbEnableSilverlight"
        Me.cbEnableSilverlight.Size = New System.Drawing.Size(296, 16)
        Me.cbEnableSilverlight.TabIndex = 8
        Me.cbEnableSilverlight.Text = "Enable rich web interface in online dispatch board"
        '
        'Label12
        '
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label12.Location = New System.Drawing.Point(56, 228)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(392, 16)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Other options"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbEquipmentInfo
        '
        Me.cbEquipmentInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbEquipmentInfo.Location = New System.Drawing.Point(59, 196)
        Me.cbEquipmentInfo.Name = "cbEquipmentInfo"
        Me.cbEquipmentInfo.Size = New System.Drawing.Size(296, 16)
        Me.cbEquipmentInfo.TabIndex = 4
        Me.cbEquipmentInfo.Text = "Equipment Information"
        '
        'cbAgreements
        '
        Me.cbAgreements.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbAgreements.Location = New System.Drawing.Point(59, 164)
        Me.cbAgreements.Name = "cbAgreements"
        Me.cbAgreements.Size = New System.Drawing.Size(296, 16)
        Me.cbAgreements.TabIndex = 3
        Me.cbAgreements.Text = "Service Agreements"
        '
        'cbCustomerInfo
        '
        Me.cbCustomerInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbCustomerInfo.Location = New System.Drawing.Point(59, 132)
        Me.cbCustomerInfo.Name = "cbCustomerInfo"
        Me.cbCustomerInfo.Size = New System.Drawing.Size(296, 16)
        Me.cbCustomerInfo.TabIndex = 2
        Me.cbCustomerInfo.Text = "Customer Information"
        '
        'cbInvoiceHistory
        '
        Me.cbInvoiceHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbInvoiceHistory.Location = New System.Drawing.Point(59, 100)
        Me.cbInvoiceHistory.Name = "cbInvoiceHistory"
        Me.cbInvoiceHistory.Size = New System.Drawing.Size(296, 16)
        Me.cbInvoiceHistory.TabIndex = 1
        Me.cbInvoiceHistory.Text = "Payment && Invoice History"
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label15.Location = New System.Drawing.Point(56, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(392, 16)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Select the options that will be available in the Account Manager"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbReqService
        '
        Me.cbReqService.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbReqService.Location = New System.Drawing.Point(59, 68)
        Me.cbReqService.Name = "cbReqService"
        Me.cbReqService.Size = New System.Drawing.Size(296, 16)
        Me.cbReqService.TabIndex = 0
        Me.cbReqService.Text = "Request Service"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(368, 408)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(456, 408)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(8, 408)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(80, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'frmSetupFrontOffice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(546, 440)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabSetup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetupFrontOffice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Front Office Preferences"
        Me.tabSetup.ResumeLayout(False)
        Me.Messages.ResumeLayout(False)
        Me.Messages.PerformLayout()
        Me.PayPal.ResumeLayout(False)
        Me.PayPal.PerformLayout()
        Me.ScheduleTimes.ResumeLayout(False)
        Me.ScheduleTimes.PerformLayout()
        Me.Email.ResumeLayout(False)
        Me.Email.PerformLayout()
        Me.Options.ResumeLayout(False)
        Me.Options.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
