<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailSend
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents cboTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblCC As System.Windows.Forms.Label
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents lblBCC As System.Windows.Forms.Label
    Friend WithEvents txtBCC As System.Windows.Forms.TextBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblAttachments As System.Windows.Forms.Label
    Friend WithEvents lstAttachments As System.Windows.Forms.ListBox
    Friend WithEvents btnAttach As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents txBody As TXTextControl.TextControl
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents cboTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents btnSaveTemplate As System.Windows.Forms.Button
    Friend WithEvents btnDeleteTemplate As System.Windows.Forms.Button
    Friend WithEvents chkReadReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnSendAll As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.cboTo = New System.Windows.Forms.ComboBox()
        Me.lblCC = New System.Windows.Forms.Label()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.lblBCC = New System.Windows.Forms.Label()
        Me.txtBCC = New System.Windows.Forms.TextBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.lblAttachments = New System.Windows.Forms.Label()
        Me.lstAttachments = New System.Windows.Forms.ListBox()
        Me.btnAttach = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.txBody = New TXTextControl.TextControl()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.cboTemplate = New System.Windows.Forms.ComboBox()
        Me.btnSaveTemplate = New System.Windows.Forms.Button()
        Me.btnDeleteTemplate = New System.Windows.Forms.Button()
        Me.chkReadReceipt = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnSendAll = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(8, 12)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(64, 16)
        Me.lblFrom.TabIndex = 0
        Me.lblFrom.Text = "From"
        '
        'txtFrom
        '
        Me.txtFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFrom.Location = New System.Drawing.Point(80, 8)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.ReadOnly = True
        Me.txtFrom.Size = New System.Drawing.Size(368, 20)
        Me.txtFrom.TabIndex = 1
        Me.txtFrom.TabStop = False
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(8, 36)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(64, 16)
        Me.lblTo.TabIndex = 2
        Me.lblTo.Text = "To"
        '
        'cboTo
        '
        Me.cboTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTo.Location = New System.Drawing.Point(80, 32)
        Me.cboTo.Name = "cboTo"
        Me.cboTo.Size = New System.Drawing.Size(368, 21)
        Me.cboTo.TabIndex = 3
        '
        'lblCC
        '
        Me.lblCC.Location = New System.Drawing.Point(8, 60)
        Me.lblCC.Name = "lblCC"
        Me.lblCC.Size = New System.Drawing.Size(64, 16)
        Me.lblCC.TabIndex = 4
        Me.lblCC.Text = "CC"
        '
        'txtCC
        '
        Me.txtCC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCC.Location = New System.Drawing.Point(80, 56)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(368, 20)
        Me.txtCC.TabIndex = 5
        '
        'lblBCC
        '
        Me.lblBCC.Location = New System.Drawing.Point(8, 84)
        Me.lblBCC.Name = "lblBCC"
        Me.lblBCC.Size = New System.Drawing.Size(64, 16)
        Me.lblBCC.TabIndex = 6
        Me.lblBCC.Text = "BCC"
        '
        'txtBCC
        '
        Me.txtBCC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBCC.Location = New System.Drawing.Point(80, 80)
        Me.txtBCC.Name = "txtBCC"
        Me.txtBCC.Size = New System.Drawing.Size(368, 20)
        Me.txtBCC.TabIndex = 7
        '
        'lblSubject
        '
        Me.lblSubject.Location = New System.Drawing.Point(8, 108)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(64, 16)
        Me.lblSubject.TabIndex = 8
        Me.lblSubject.Text = "Subject"
        '
        'txtSubject
        '
        Me.txtSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubject.Location = New System.Drawing.Point(80, 104)
        Me.txtSubject.MaxLength = 255
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(368, 20)
        Me.txtSubject.TabIndex = 9
        '
        'lblAttachments
        '
        Me.lblAttachments.Location = New System.Drawing.Point(8, 132)
        Me.lblAttachments.Name = "lblAttachments"
        Me.lblAttachments.Size = New System.Drawing.Size(72, 16)
        Me.lblAttachments.TabIndex = 10
        Me.lblAttachments.Text = "Attachments"
        '
        'lstAttachments
        '
        Me.lstAttachments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAttachments.Location = New System.Drawing.Point(80, 128)
        Me.lstAttachments.Name = "lstAttachments"
        Me.lstAttachments.Size = New System.Drawing.Size(296, 43)
        Me.lstAttachments.TabIndex = 11
        '
        'btnAttach
        '
        Me.btnAttach.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAttach.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAttach.Location = New System.Drawing.Point(384, 128)
        Me.btnAttach.Name = "btnAttach"
        Me.btnAttach.Size = New System.Drawing.Size(64, 20)
        Me.btnAttach.TabIndex = 12
        Me.btnAttach.Text = "Attach..."
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(384, 150)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(64, 20)
        Me.btnRemove.TabIndex = 13
        Me.btnRemove.Text = "Remove"
        '
        'txBody
        '
        Me.txBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txBody.Location = New System.Drawing.Point(8, 180)
        Me.txBody.Name = "txBody"
        Me.txBody.Size = New System.Drawing.Size(440, 200)
        Me.txBody.TabIndex = 14
        '
        'lblTemplate
        '
        Me.lblTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTemplate.Location = New System.Drawing.Point(8, 392)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(64, 16)
        Me.lblTemplate.TabIndex = 15
        Me.lblTemplate.Text = "Template"
        '
        'cboTemplate
        '
        Me.cboTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplate.Location = New System.Drawing.Point(80, 388)
        Me.cboTemplate.Name = "cboTemplate"
        Me.cboTemplate.Size = New System.Drawing.Size(160, 21)
        Me.cboTemplate.TabIndex = 16
        '
        'btnSaveTemplate
        '
        Me.btnSaveTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveTemplate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveTemplate.Location = New System.Drawing.Point(248, 388)
        Me.btnSaveTemplate.Name = "btnSaveTemplate"
        Me.btnSaveTemplate.Size = New System.Drawing.Size(64, 21)
        Me.btnSaveTemplate.TabIndex = 17
        Me.btnSaveTemplate.Text = "Save..."
        '
        'btnDeleteTemplate
        '
        Me.btnDeleteTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteTemplate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDeleteTemplate.Location = New System.Drawing.Point(320, 388)
        Me.btnDeleteTemplate.Name = "btnDeleteTemplate"
        Me.btnDeleteTemplate.Size = New System.Drawing.Size(64, 21)
        Me.btnDeleteTemplate.TabIndex = 18
        Me.btnDeleteTemplate.Text = "Delete"
        '
        'chkReadReceipt
        '
        Me.chkReadReceipt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkReadReceipt.Location = New System.Drawing.Point(80, 414)
        Me.chkReadReceipt.Name = "chkReadReceipt"
        Me.chkReadReceipt.Size = New System.Drawing.Size(160, 20)
        Me.chkReadReceipt.TabIndex = 19
        Me.chkReadReceipt.Text = "Request a read receipt"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(8, 440)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 23
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'btnSend
        '
        Me.btnSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSend.Location = New System.Drawing.Point(240, 440)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(64, 24)
        Me.btnSend.TabIndex = 20
        Me.btnSend.Text = "Send"
        '
        'btnSendAll
        '
        Me.btnSendAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSendAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSendAll.Location = New System.Drawing.Point(312, 440)
        Me.btnSendAll.Name = "btnSendAll"
        Me.btnSendAll.Size = New System.Drawing.Size(64, 24)
        Me.btnSendAll.TabIndex = 21
        Me.btnSendAll.Text = "Send All"
        Me.btnSendAll.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(384, 440)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "Cancel"
        '
        'frmEmailSend
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(456, 472)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.cboTo)
        Me.Controls.Add(Me.lblCC)
        Me.Controls.Add(Me.txtCC)
        Me.Controls.Add(Me.lblBCC)
        Me.Controls.Add(Me.txtBCC)
        Me.Controls.Add(Me.lblSubject)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.lblAttachments)
        Me.Controls.Add(Me.lstAttachments)
        Me.Controls.Add(Me.btnAttach)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.txBody)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.cboTemplate)
        Me.Controls.Add(Me.btnSaveTemplate)
        Me.Controls.Add(Me.btnDeleteTemplate)
        Me.Controls.Add(Me.chkReadReceipt)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.btnSendAll)
        Me.Controls.Add(Me.btnCancel)
        Me.MinimizeBox = False
        Me.Name = "frmEmailSend"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send E-mail"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
