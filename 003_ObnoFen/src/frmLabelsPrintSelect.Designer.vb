<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLabelsPrintSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLabel = New System.Windows.Forms.Label
        Me.cbLabel = New System.Windows.Forms.ComboBox
        Me.lblFirst = New System.Windows.Forms.Label
        Me.numFirst = New System.Windows.Forms.NumericUpDown
        Me.optBarcode = New System.Windows.Forms.RadioButton
        Me.optQR = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblLabel
        '
        Me.lblLabel.Location = New System.Drawing.Point(12, 14)
        Me.lblLabel.Size = New System.Drawing.Size(120, 20)
        Me.lblLabel.TabIndex = 0
        Me.lblLabel.Text = "Label"
        Me.lblLabel.Name = "lblLabel"
        '
        'cbLabel
        '
        Me.cbLabel.Location = New System.Drawing.Point(140, 12)
        Me.cbLabel.Size = New System.Drawing.Size(178, 21)
        Me.cbLabel.TabIndex = 1
        Me.cbLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLabel.Name = "cbLabel"
        '
        'lblFirst
        '
        Me.lblFirst.Location = New System.Drawing.Point(12, 44)
        Me.lblFirst.Size = New System.Drawing.Size(120, 20)
        Me.lblFirst.TabIndex = 2
        Me.lblFirst.Text = "Labels left on first sheet"
        Me.lblFirst.Name = "lblFirst"
        '
        'numFirst
        '
        Me.numFirst.Location = New System.Drawing.Point(140, 42)
        Me.numFirst.Size = New System.Drawing.Size(70, 20)
        Me.numFirst.TabIndex = 3
        Me.numFirst.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numFirst.Name = "numFirst"
        '
        'optBarcode
        '
        Me.optBarcode.Location = New System.Drawing.Point(12, 76)
        Me.optBarcode.Size = New System.Drawing.Size(150, 20)
        Me.optBarcode.TabIndex = 4
        Me.optBarcode.Text = "Barcode with text"
        Me.optBarcode.Checked = True
        Me.optBarcode.Name = "optBarcode"
        '
        'optQR
        '
        Me.optQR.Location = New System.Drawing.Point(168, 76)
        Me.optQR.Size = New System.Drawing.Size(150, 20)
        Me.optQR.TabIndex = 5
        Me.optQR.Text = "QR code beside text"
        Me.optQR.Name = "optQR"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(162, 136)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(243, 136)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmLabelsPrintSelect
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 176)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.optQR)
        Me.Controls.Add(Me.optBarcode)
        Me.Controls.Add(Me.numFirst)
        Me.Controls.Add(Me.lblFirst)
        Me.Controls.Add(Me.cbLabel)
        Me.Controls.Add(Me.lblLabel)
        Me.Name = "frmLabelsPrintSelect"
        Me.Text = "Print Labels"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents cbLabel As System.Windows.Forms.ComboBox
    Friend WithEvents lblFirst As System.Windows.Forms.Label
    Friend WithEvents numFirst As System.Windows.Forms.NumericUpDown
    Friend WithEvents optBarcode As System.Windows.Forms.RadioButton
    Friend WithEvents optQR As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
