<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceivablesCollectRecord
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceivablesCollectRecord))
        Me.dteDate = New ObnoFen.ctlDateEditor()
        Me.cbActionCode = New ObnoFen.ctlADOFillCombo()
        Me.dteFollowUp = New ObnoFen.ctlDateEditor()
        Me.tbNotes = New ObnoFen.SpellCheckNotes()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.dteDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFollowUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dteDate
        '
        Me.dteDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dteDate.GridObject = Nothing
        Me.dteDate.Location = New System.Drawing.Point(117, 12)
        Me.dteDate.MaskInput = ""
        Me.dteDate.Name = "dteDate"
        Me.dteDate.Size = New System.Drawing.Size(191, 21)
        Me.dteDate.TabIndex = 0
        '
        'cbActionCode
        '
        Me.cbActionCode.FormattingEnabled = True
        Me.cbActionCode.Location = New System.Drawing.Point(117, 39)
        Me.cbActionCode.Name = "cbActionCode"
        Me.cbActionCode.RequireListEntry = False
        Me.cbActionCode.Size = New System.Drawing.Size(191, 21)
        Me.cbActionCode.TabIndex = 1
        Me.cbActionCode.Value = ""
        '
        'dteFollowUp
        '
        Me.dteFollowUp.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dteFollowUp.GridObject = Nothing
        Me.dteFollowUp.Location = New System.Drawing.Point(117, 66)
        Me.dteFollowUp.MaskInput = ""
        Me.dteFollowUp.Name = "dteFollowUp"
        Me.dteFollowUp.Size = New System.Drawing.Size(191, 21)
        Me.dteFollowUp.TabIndex = 2
        '
        'tbNotes
        '
        Me.tbNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbNotes.Label = "Note"
        Me.tbNotes.Location = New System.Drawing.Point(0, 104)
        Me.tbNotes.Name = "tbNotes"
        Me.tbNotes.SelectedText = ""
        Me.tbNotes.SelectionLength = 0
        Me.tbNotes.SelectionStart = 0
        Me.tbNotes.Size = New System.Drawing.Size(419, 170)
        Me.tbNotes.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 274)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(419, 42)
        Me.Panel1.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lblDate)
        Me.Panel2.Controls.Add(Me.dteDate)
        Me.Panel2.Controls.Add(Me.cbActionCode)
        Me.Panel2.Controls.Add(Me.dteFollowUp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(419, 104)
        Me.Panel2.TabIndex = 0
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 3
        Me.lblDate.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Action Code"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Follow Up Date"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(283, 7)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(59, 27)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(348, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(59, 27)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmReceivablesCollectRecord
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(419, 316)
        Me.Controls.Add(Me.tbNotes)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReceivablesCollectRecord"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Collection Record"
        CType(Me.dteDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFollowUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dteDate As ObnoFen.ctlDateEditor
    Friend WithEvents cbActionCode As ObnoFen.ctlADOFillCombo
    Friend WithEvents dteFollowUp As ObnoFen.ctlDateEditor
    Friend WithEvents tbNotes As ObnoFen.SpellCheckNotes
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
End Class
