<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecCreditCardCancel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecCreditCardCancel))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ActiveLabel1 = New ActiveLabel()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(429, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Voids and Refunds must be managed online using your merchant services account."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(11, 10)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(429, 26)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.Text = "You are attempting to void a credit card transaction for the amount of $100.00."
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(183, 150)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 29)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ActiveLabel1
        '
        Me.ActiveLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ActiveLabel1.ForeColor = System.Drawing.Color.Blue
        Me.ActiveLabel1.HoverColor = System.Drawing.Color.DarkBlue
        Me.ActiveLabel1.Location = New System.Drawing.Point(14, 88)
        Me.ActiveLabel1.Name = "ActiveLabel1"
        Me.ActiveLabel1.Size = New System.Drawing.Size(426, 24)
        Me.ActiveLabel1.TabIndex = 2
        Me.ActiveLabel1.Text = "Click here to manage your credit merchant account online."
        Me.ActiveLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRecCreditCardCancel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 191)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ActiveLabel1)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecCreditCardCancel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Credit Card Voids and Refunds"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents ActiveLabel1 As ActiveLabel
    Friend WithEvents btnOK As System.Windows.Forms.Button

End Class
