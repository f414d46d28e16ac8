<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintOptions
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

    Friend WithEvents lblInvoice As System.Windows.Forms.Label
    Friend WithEvents cboInvoicePrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblDispatch As System.Windows.Forms.Label
    Friend WithEvents cboDispatchPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblTicket As System.Windows.Forms.Label
    Friend WithEvents cboTicketPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents nudTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents nudLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPackingList As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInvoice = New System.Windows.Forms.Label()
        Me.cboInvoicePrinter = New System.Windows.Forms.ComboBox()
        Me.lblDispatch = New System.Windows.Forms.Label()
        Me.cboDispatchPrinter = New System.Windows.Forms.ComboBox()
        Me.lblTicket = New System.Windows.Forms.Label()
        Me.cboTicketPrinter = New System.Windows.Forms.ComboBox()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.nudTop = New System.Windows.Forms.NumericUpDown()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.nudLeft = New System.Windows.Forms.NumericUpDown()
        Me.chkPackingList = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInvoice
        '
        Me.lblInvoice.Text = "Invoice printer"
        Me.lblInvoice.Location = New System.Drawing.Point(8, 12)
        Me.lblInvoice.Name = "lblInvoice"
        Me.lblInvoice.Size = New System.Drawing.Size(112, 16)
        Me.lblInvoice.TabIndex = 0
        '
        'cboInvoicePrinter
        '
        Me.cboInvoicePrinter.Location = New System.Drawing.Point(128, 8)
        Me.cboInvoicePrinter.Name = "cboInvoicePrinter"
        Me.cboInvoicePrinter.Size = New System.Drawing.Size(224, 21)
        Me.cboInvoicePrinter.TabIndex = 1
        '
        'lblDispatch
        '
        Me.lblDispatch.Text = "Dispatch printer"
        Me.lblDispatch.Location = New System.Drawing.Point(8, 40)
        Me.lblDispatch.Name = "lblDispatch"
        Me.lblDispatch.Size = New System.Drawing.Size(112, 16)
        Me.lblDispatch.TabIndex = 2
        '
        'cboDispatchPrinter
        '
        Me.cboDispatchPrinter.Location = New System.Drawing.Point(128, 36)
        Me.cboDispatchPrinter.Name = "cboDispatchPrinter"
        Me.cboDispatchPrinter.Size = New System.Drawing.Size(224, 21)
        Me.cboDispatchPrinter.TabIndex = 3
        '
        'lblTicket
        '
        Me.lblTicket.Text = "Ticket printer"
        Me.lblTicket.Location = New System.Drawing.Point(8, 68)
        Me.lblTicket.Name = "lblTicket"
        Me.lblTicket.Size = New System.Drawing.Size(112, 16)
        Me.lblTicket.TabIndex = 4
        '
        'cboTicketPrinter
        '
        Me.cboTicketPrinter.Location = New System.Drawing.Point(128, 64)
        Me.cboTicketPrinter.Name = "cboTicketPrinter"
        Me.cboTicketPrinter.Size = New System.Drawing.Size(224, 21)
        Me.cboTicketPrinter.TabIndex = 5
        '
        'lblTop
        '
        Me.lblTop.Text = "Report top offset (in)"
        Me.lblTop.Location = New System.Drawing.Point(8, 100)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(112, 16)
        Me.lblTop.TabIndex = 6
        '
        'nudTop
        '
        Me.nudTop.DecimalPlaces = 2
        Me.nudTop.Increment = 0.05D
        Me.nudTop.Minimum = -2
        Me.nudTop.Maximum = 2
        Me.nudTop.Location = New System.Drawing.Point(128, 96)
        Me.nudTop.Name = "nudTop"
        Me.nudTop.Size = New System.Drawing.Size(72, 20)
        Me.nudTop.TabIndex = 7
        '
        'lblLeft
        '
        Me.lblLeft.Text = "Report left offset (in)"
        Me.lblLeft.Location = New System.Drawing.Point(8, 128)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(112, 16)
        Me.lblLeft.TabIndex = 8
        '
        'nudLeft
        '
        Me.nudLeft.DecimalPlaces = 2
        Me.nudLeft.Increment = 0.05D
        Me.nudLeft.Minimum = -2
        Me.nudLeft.Maximum = 2
        Me.nudLeft.Location = New System.Drawing.Point(128, 124)
        Me.nudLeft.Name = "nudLeft"
        Me.nudLeft.Size = New System.Drawing.Size(72, 20)
        Me.nudLeft.TabIndex = 9
        '
        'chkPackingList
        '
        Me.chkPackingList.Text = "Print a packing list with invoices"
        Me.chkPackingList.Location = New System.Drawing.Point(128, 156)
        Me.chkPackingList.Name = "chkPackingList"
        Me.chkPackingList.Size = New System.Drawing.Size(224, 20)
        Me.chkPackingList.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Text = "OK"
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(208, 200)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 11
        '
        'btnCancel
        '
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(288, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 12
        '
        'frmPrintOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(360, 232)
        Me.Controls.Add(Me.lblInvoice)
        Me.Controls.Add(Me.cboInvoicePrinter)
        Me.Controls.Add(Me.lblDispatch)
        Me.Controls.Add(Me.cboDispatchPrinter)
        Me.Controls.Add(Me.lblTicket)
        Me.Controls.Add(Me.cboTicketPrinter)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.nudTop)
        Me.Controls.Add(Me.lblLeft)
        Me.Controls.Add(Me.nudLeft)
        Me.Controls.Add(Me.chkPackingList)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
