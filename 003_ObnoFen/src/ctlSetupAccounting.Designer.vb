<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupAccounting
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

    Friend WithEvents lblPackage As System.Windows.Forms.Label
    Friend WithEvents cbPackage As System.Windows.Forms.ComboBox
    Friend WithEvents chkDontPostMemos As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuickBooksCanada As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuickBooksCanada2008 As System.Windows.Forms.CheckBox
    Friend WithEvents lblPayrollWeekStartsDay As System.Windows.Forms.Label
    Friend WithEvents txtPayrollWeekStartsDay As System.Windows.Forms.TextBox
    Friend WithEvents lblQuickBooksCompanyFile As System.Windows.Forms.Label
    Friend WithEvents txtQuickBooksCompanyFile As System.Windows.Forms.TextBox
    Friend WithEvents lblPeachtreeServer As System.Windows.Forms.Label
    Friend WithEvents txtPeachtreeServer As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkDontPostMemos = New System.Windows.Forms.CheckBox()
        Me.chkQuickBooksCanada = New System.Windows.Forms.CheckBox()
        Me.chkQuickBooksCanada2008 = New System.Windows.Forms.CheckBox()
        Me.lblPayrollWeekStartsDay = New System.Windows.Forms.Label()
        Me.txtPayrollWeekStartsDay = New System.Windows.Forms.TextBox()
        Me.lblQuickBooksCompanyFile = New System.Windows.Forms.Label()
        Me.txtQuickBooksCompanyFile = New System.Windows.Forms.TextBox()
        Me.lblPeachtreeServer = New System.Windows.Forms.Label()
        Me.txtPeachtreeServer = New System.Windows.Forms.TextBox()
        Me.lblPackage = New System.Windows.Forms.Label()
        Me.cbPackage = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblPackage
        '
        Me.lblPackage.Location = New System.Drawing.Point(8, 13)
        Me.lblPackage.Name = "lblPackage"
        Me.lblPackage.Size = New System.Drawing.Size(140, 16)
        Me.lblPackage.Text = "Accounting Package"
        '
        'cbPackage
        '
        Me.cbPackage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPackage.Location = New System.Drawing.Point(158, 10)
        Me.cbPackage.Name = "cbPackage"
        Me.cbPackage.Size = New System.Drawing.Size(160, 21)
        '
        'chkDontPostMemos
        '
        Me.chkDontPostMemos.Text = "Don't Post Memos To QuickBooks"
        Me.chkDontPostMemos.Location = New System.Drawing.Point(8, 40)
        Me.chkDontPostMemos.Name = "chkDontPostMemos"
        Me.chkDontPostMemos.Size = New System.Drawing.Size(300, 20)
        Me.chkDontPostMemos.TabIndex = 0
        '
        'chkQuickBooksCanada
        '
        Me.chkQuickBooksCanada.Text = "QuickBooks Canada"
        Me.chkQuickBooksCanada.Location = New System.Drawing.Point(8, 66)
        Me.chkQuickBooksCanada.Name = "chkQuickBooksCanada"
        Me.chkQuickBooksCanada.Size = New System.Drawing.Size(300, 20)
        Me.chkQuickBooksCanada.TabIndex = 1
        '
        'chkQuickBooksCanada2008
        '
        Me.chkQuickBooksCanada2008.Text = "QuickBooks Canada 2008"
        Me.chkQuickBooksCanada2008.Location = New System.Drawing.Point(8, 92)
        Me.chkQuickBooksCanada2008.Name = "chkQuickBooksCanada2008"
        Me.chkQuickBooksCanada2008.Size = New System.Drawing.Size(300, 20)
        Me.chkQuickBooksCanada2008.TabIndex = 2
        '
        'lblPayrollWeekStartsDay
        '
        Me.lblPayrollWeekStartsDay.Text = "Payroll Week Starts (Day)"
        Me.lblPayrollWeekStartsDay.Location = New System.Drawing.Point(8, 121)
        Me.lblPayrollWeekStartsDay.Name = "lblPayrollWeekStartsDay"
        Me.lblPayrollWeekStartsDay.Size = New System.Drawing.Size(140, 16)
        Me.lblPayrollWeekStartsDay.TabIndex = 3
        '
        'txtPayrollWeekStartsDay
        '
        Me.txtPayrollWeekStartsDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPayrollWeekStartsDay.Location = New System.Drawing.Point(158, 118)
        Me.txtPayrollWeekStartsDay.Name = "txtPayrollWeekStartsDay"
        Me.txtPayrollWeekStartsDay.Size = New System.Drawing.Size(160, 20)
        Me.txtPayrollWeekStartsDay.TabIndex = 4
        '
        'lblQuickBooksCompanyFile
        '
        Me.lblQuickBooksCompanyFile.Text = "QuickBooks Company File"
        Me.lblQuickBooksCompanyFile.Location = New System.Drawing.Point(8, 147)
        Me.lblQuickBooksCompanyFile.Name = "lblQuickBooksCompanyFile"
        Me.lblQuickBooksCompanyFile.Size = New System.Drawing.Size(140, 16)
        Me.lblQuickBooksCompanyFile.TabIndex = 5
        '
        'txtQuickBooksCompanyFile
        '
        Me.txtQuickBooksCompanyFile.Location = New System.Drawing.Point(158, 144)
        Me.txtQuickBooksCompanyFile.Name = "txtQuickBooksCompanyFile"
        Me.txtQuickBooksCompanyFile.Size = New System.Drawing.Size(160, 20)
        Me.txtQuickBooksCompanyFile.TabIndex = 6
        '
        'lblPeachtreeServer
        '
        Me.lblPeachtreeServer.Text = "Peachtree Server"
        Me.lblPeachtreeServer.Location = New System.Drawing.Point(8, 173)
        Me.lblPeachtreeServer.Name = "lblPeachtreeServer"
        Me.lblPeachtreeServer.Size = New System.Drawing.Size(140, 16)
        Me.lblPeachtreeServer.TabIndex = 7
        '
        'txtPeachtreeServer
        '
        Me.txtPeachtreeServer.Location = New System.Drawing.Point(158, 170)
        Me.txtPeachtreeServer.Name = "txtPeachtreeServer"
        Me.txtPeachtreeServer.Size = New System.Drawing.Size(160, 20)
        Me.txtPeachtreeServer.TabIndex = 8
        '
        'ctlSetupAccounting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblPackage)
        Me.Controls.Add(Me.cbPackage)
        Me.Controls.Add(Me.chkDontPostMemos)
        Me.Controls.Add(Me.chkQuickBooksCanada)
        Me.Controls.Add(Me.chkQuickBooksCanada2008)
        Me.Controls.Add(Me.lblPayrollWeekStartsDay)
        Me.Controls.Add(Me.txtPayrollWeekStartsDay)
        Me.Controls.Add(Me.lblQuickBooksCompanyFile)
        Me.Controls.Add(Me.txtQuickBooksCompanyFile)
        Me.Controls.Add(Me.lblPeachtreeServer)
        Me.Controls.Add(Me.txtPeachtreeServer)
        Me.Name = "ctlSetupAccounting"
        Me.Size = New System.Drawing.Size(338, 206)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
