<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLedgerPrintCheck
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
    Friend WithEvents txtCkNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCkNo As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cbPrinters As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblPrinters As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLedgerPrintCheck))
        Me.txtCkNo = New System.Windows.Forms.TextBox()
        Me.lblCkNo = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.cbPrinters = New System.Windows.Forms.ComboBox()
        Me.lblPrinters = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtCkNo
        '
        Me.txtCkNo.Location = New System.Drawing.Point(152, 24)
        Me.txtCkNo.MaxLength = 15
        Me.txtCkNo.Name = "txtCkNo"
        Me.txtCkNo.Size = New System.Drawing.Size(96, 20)
        Me.txtCkNo.TabIndex = 0
        '
        'lblCkNo
        '
        Me.lblCkNo.Location = New System.Drawing.Point(24, 24)
        Me.lblCkNo.Name = "lblCkNo"
        Me.lblCkNo.Size = New System.Drawing.Size(96, 21)
        Me.lblCkNo.TabIndex = 6
        Me.lblCkNo.Text = "Check number:"
        Me.lblCkNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(330, 91)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(250, 91)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        '
        'cbPrinters
        '
        Me.cbPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrinters.FormattingEnabled = True
        Me.cbPrinters.Location = New System.Drawing.Point(152, 50)
        Me.cbPrinters.Name = "cbPrinters"
        Me.cbPrinters.Size = New System.Drawing.Size(250, 21)
        Me.cbPrinters.TabIndex = 1
        '
        'lblPrinters
        '
        Me.lblPrinters.AutoSize = True
        Me.lblPrinters.Location = New System.Drawing.Point(24, 53)
        Me.lblPrinters.Name = "lblPrinters"
        Me.lblPrinters.Size = New System.Drawing.Size(37, 13)
        Me.lblPrinters.TabIndex = 18
        Me.lblPrinters.Text = "Printer"
        '
        'frmLedgerPrintCheck
        '
        Me.AcceptButton = Me.btnPrint
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(428, 127)
        Me.Controls.Add(Me.cbPrinters)
        Me.Controls.Add(Me.lblPrinters)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtCkNo)
        Me.Controls.Add(Me.lblCkNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLedgerPrintCheck"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Check"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
