<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayablesBillSearch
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

    Friend WithEvents lblCust As System.Windows.Forms.Label
    Friend WithEvents lblJobName As System.Windows.Forms.Label
    Friend WithEvents txtVenName As System.Windows.Forms.TextBox
    Friend WithEvents txtBill As System.Windows.Forms.TextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayablesBillSearch))
        Dim Column1 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column2 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column3 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column4 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column5 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column6 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Me.txtVenName = New System.Windows.Forms.TextBox
        Me.txtBill = New System.Windows.Forms.TextBox
        Me.lblCust = New System.Windows.Forms.Label
        Me.lblJobName = New System.Windows.Forms.Label
        Me.picWait = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbBillReceived = New ObnoFen.ctlAutoFillCombo
        Me.tbReference = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbAmount = New ObnoFen.ctlFloatingText
        Me.cbPaid = New ObnoFen.ctlAutoFillCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.vdl = New ObnoFen.VirtualDataList.VirtualDataList
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtVenName
        '
        Me.txtVenName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVenName.Location = New System.Drawing.Point(206, 356)
        Me.txtVenName.Name = "txtVenName"
        Me.txtVenName.Size = New System.Drawing.Size(112, 20)
        Me.txtVenName.TabIndex = 2
        '
        'txtBill
        '
        Me.txtBill.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBill.Location = New System.Drawing.Point(86, 356)
        Me.txtBill.Name = "txtBill"
        Me.txtBill.Size = New System.Drawing.Size(112, 20)
        Me.txtBill.TabIndex = 1
        '
        'lblCust
        '
        Me.lblCust.Location = New System.Drawing.Point(206, 339)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(112, 16)
        Me.lblCust.TabIndex = 24
        Me.lblCust.Text = "Vendor name"
        '
        'lblJobName
        '
        Me.lblJobName.Location = New System.Drawing.Point(86, 339)
        Me.lblJobName.Name = "lblJobName"
        Me.lblJobName.Size = New System.Drawing.Size(72, 16)
        Me.lblJobName.TabIndex = 23
        Me.lblJobName.Text = "Bill"
        '
        'picWait
        '
        Me.picWait.BackColor = System.Drawing.SystemColors.Window
        Me.picWait.Image = CType(resources.GetObject("picWait.Image"), System.Drawing.Image)
        Me.picWait.Location = New System.Drawing.Point(1, 22)
        Me.picWait.Name = "picWait"
        Me.picWait.Size = New System.Drawing.Size(32, 32)
        Me.picWait.TabIndex = 1
        Me.picWait.TabStop = False
        Me.picWait.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(324, 339)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Bill received status"
        '
        'cbBillReceived
        '
        Me.cbBillReceived.Colors = False
        Me.cbBillReceived.FormattingEnabled = True
        Me.cbBillReceived.Location = New System.Drawing.Point(327, 355)
        Me.cbBillReceived.Name = "cbBillReceived"
        Me.cbBillReceived.RequireListEntry = False
        Me.cbBillReceived.Size = New System.Drawing.Size(109, 21)
        Me.cbBillReceived.TabIndex = 3
        Me.cbBillReceived.Value = ""
        '
        'tbReference
        '
        Me.tbReference.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbReference.Location = New System.Drawing.Point(442, 355)
        Me.tbReference.Name = "tbReference"
        Me.tbReference.Size = New System.Drawing.Size(112, 20)
        Me.tbReference.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(442, 339)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Reference"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(560, 339)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Amount"
        '
        'tbAmount
        '
        Me.tbAmount.Digits = 2
        Me.tbAmount.FormatString = ""
        Me.tbAmount.Location = New System.Drawing.Point(563, 355)
        Me.tbAmount.Name = "tbAmount"
        Me.tbAmount.Size = New System.Drawing.Size(67, 20)
        Me.tbAmount.TabIndex = 5
        Me.tbAmount.Text = "0.00"
        Me.tbAmount.Value = 0
        '
        'cbPaid
        '
        Me.cbPaid.Colors = False
        Me.cbPaid.FormattingEnabled = True
        Me.cbPaid.Location = New System.Drawing.Point(12, 356)
        Me.cbPaid.Name = "cbPaid"
        Me.cbPaid.RequireListEntry = False
        Me.cbPaid.Size = New System.Drawing.Size(68, 21)
        Me.cbPaid.TabIndex = 0
        Me.cbPaid.Value = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 339)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 15)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Paid status"
        '
        'vdl
        '
        Me.vdl.BackColor = System.Drawing.SystemColors.Window
        Me.vdl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Column1.Caption = "Bill"
        Column1.Name = "DocNum"
        Column1.StringFormat = ""
        Column1.Width = 100
        Column2.Caption = "TransID"
        Column2.Name = "TransID"
        Column2.StringFormat = ""
        Column2.Width = 0
        Column3.Caption = "Name"
        Column3.Name = "Company"
        Column3.StringFormat = ""
        Column3.Width = 200
        Column4.Caption = "First Name"
        Column4.Name = "FirstName"
        Column4.StringFormat = ""
        Column4.Width = 130
        Column5.Caption = "Date"
        Column5.Name = "TransDate"
        Column5.StringFormat = "short date"
        Column5.Width = 70
        Column6.Caption = "Reference"
        Column6.Name = "Reference"
        Column6.StringFormat = ""
        Column6.Width = 129
        Me.vdl.Columns.AddRange(New ObnoFen.VirtualDataList.Column() {Column1, Column2, Column3, Column4, Column5, Column6})
        Me.vdl.DataSource = Nothing
        Me.vdl.DataView = Nothing
        Me.vdl.Dock = System.Windows.Forms.DockStyle.Top
        Me.vdl.HeaderBackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.vdl.HeaderFont = New System.Drawing.Font("Arial", 8.0!)
        Me.vdl.HeaderForeColor = System.Drawing.Color.Black
        Me.vdl.HorizontalLine = True
        Me.vdl.HorizontalLineColor = System.Drawing.Color.LightGray
        Me.vdl.ImageResourceObj = Nothing
        Me.vdl.ListIndex = CType(0, Long)
        Me.vdl.Location = New System.Drawing.Point(0, 0)
        Me.vdl.Name = "vdl"
        Me.vdl.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.vdl.SelectedForeColor = System.Drawing.SystemColors.HighlightText
        Me.vdl.SelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vdl.Size = New System.Drawing.Size(641, 326)
        Me.vdl.TabIndex = 6
        Me.vdl.VerticalLine = False
        Me.vdl.VerticalLineColor = System.Drawing.Color.LightGray
        '
        'frmPayablesBillSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(641, 383)
        Me.Controls.Add(Me.picWait)
        Me.Controls.Add(Me.cbPaid)
        Me.Controls.Add(Me.tbAmount)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbReference)
        Me.Controls.Add(Me.cbBillReceived)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVenName)
        Me.Controls.Add(Me.txtBill)
        Me.Controls.Add(Me.lblCust)
        Me.Controls.Add(Me.lblJobName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.vdl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPayablesBillSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vendor Bills"
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbBillReceived As ObnoFen.ctlAutoFillCombo
    Friend WithEvents tbReference As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbAmount As ObnoFen.ctlFloatingText
    Friend WithEvents cbPaid As ObnoFen.ctlAutoFillCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents picWait As System.Windows.Forms.PictureBox
    Friend WithEvents vdl As ObnoFen.VirtualDataList.VirtualDataList
End Class
