<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceivablesDispStatement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceivablesDispStatement))
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.objAddressFrame = New ObnoFen.ctlAddressFrame()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtCustNo = New ObnoFen.AutoFillCustomer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnEntireHist = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnPreviousMonth = New System.Windows.Forms.Button()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnNextMonth = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblPeriodDisplay = New System.Windows.Forms.Label()
        Me.ctlStatement = New ObnoFen.ReceivablesStatement()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        '_lbl_0
        '
        Me._lbl_0.AutoSize = True
        Me._lbl_0.BackColor = System.Drawing.Color.Transparent
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(8, 3)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(53, 14)
        Me._lbl_0.TabIndex = 27
        Me._lbl_0.Text = "Customer"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.objAddressFrame)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(698, 60)
        Me.Panel1.TabIndex = 0
        '
        'objAddressFrame
        '
        Me.objAddressFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.objAddressFrame.Location = New System.Drawing.Point(349, 8)
        Me.objAddressFrame.Name = "objAddressFrame"
        Me.objAddressFrame.Size = New System.Drawing.Size(349, 52)
        Me.objAddressFrame.TabIndex = 1
        Me.objAddressFrame.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me._lbl_0)
        Me.Panel5.Controls.Add(Me.txtCustNo)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 8)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(349, 52)
        Me.Panel5.TabIndex = 0
        '
        'txtCustNo
        '
        Me.txtCustNo.AcceptsReturn = False
        Me.txtCustNo.AcceptsTab = False
        Me.txtCustNo.AutoFillCustomerSearchType = ObnoFen.CustSearch.CustSearchTypeEnum.CustomerLocation
        Me.txtCustNo.AutoLockNumber = False
        Me.txtCustNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtCustNo.DefaultSearch = 2
        Me.txtCustNo.DisconnectedMode = False
        Me.txtCustNo.HideSelection = True
        Me.txtCustNo.Lines = New String(-1) {}
        Me.txtCustNo.Location = New System.Drawing.Point(8, 20)
        Me.txtCustNo.MaxLength = 32767
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Number = ""
        Me.txtCustNo.ReadOnly = False
        Me.txtCustNo.SelectedText = ""
        Me.txtCustNo.SelectionLength = 0
        Me.txtCustNo.SelectionStart = 0
        Me.txtCustNo.Size = New System.Drawing.Size(334, 20)
        Me.txtCustNo.TabIndex = 0
        Me.txtCustNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCustNo.Value = Nothing
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 60)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(698, 9)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnHelp)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 437)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(698, 42)
        Me.Panel3.TabIndex = 4
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(10, 6)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(69, 27)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnPrint)
        Me.Panel6.Controls.Add(Me.btnEntireHist)
        Me.Panel6.Controls.Add(Me.btnExit)
        Me.Panel6.Controls.Add(Me.btnPreviousMonth)
        Me.Panel6.Controls.Add(Me.btnEmail)
        Me.Panel6.Controls.Add(Me.btnNextMonth)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(130, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(568, 42)
        Me.Panel6.TabIndex = 6
        '
        'btnEntireHist
        '
        Me.btnEntireHist.Location = New System.Drawing.Point(4, 8)
        Me.btnEntireHist.Name = "btnEntireHist"
        Me.btnEntireHist.Size = New System.Drawing.Size(95, 25)
        Me.btnEntireHist.TabIndex = 0
        Me.btnEntireHist.Text = "Entire History"
        Me.btnEntireHist.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(491, 8)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(67, 25)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnPreviousMonth
        '
        Me.btnPreviousMonth.Location = New System.Drawing.Point(105, 8)
        Me.btnPreviousMonth.Name = "btnPreviousMonth"
        Me.btnPreviousMonth.Size = New System.Drawing.Size(95, 25)
        Me.btnPreviousMonth.TabIndex = 1
        Me.btnPreviousMonth.Text = "Previous Month"
        Me.btnPreviousMonth.UseVisualStyleBackColor = True
        '
        'btnEmail
        '
        Me.btnEmail.Location = New System.Drawing.Point(417, 8)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(68, 25)
        Me.btnEmail.TabIndex = 4
        Me.btnEmail.Text = "Email"
        Me.btnEmail.UseVisualStyleBackColor = True
        '
        'btnNextMonth
        '
        Me.btnNextMonth.Location = New System.Drawing.Point(206, 8)
        Me.btnNextMonth.Name = "btnNextMonth"
        Me.btnNextMonth.Size = New System.Drawing.Size(95, 25)
        Me.btnNextMonth.TabIndex = 2
        Me.btnNextMonth.Text = "Next Month"
        Me.btnNextMonth.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblPeriodDisplay)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 408)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(698, 29)
        Me.Panel4.TabIndex = 3
        '
        'lblPeriodDisplay
        '
        Me.lblPeriodDisplay.AutoSize = True
        Me.lblPeriodDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodDisplay.Location = New System.Drawing.Point(8, 7)
        Me.lblPeriodDisplay.Name = "lblPeriodDisplay"
        Me.lblPeriodDisplay.Size = New System.Drawing.Size(45, 13)
        Me.lblPeriodDisplay.TabIndex = 0
        Me.lblPeriodDisplay.Text = "Label1"
        '
        'ctlStatement
        '
        Me.ctlStatement.CreditRatingEnabled = False
        Me.ctlStatement.Customer = ""
        Me.ctlStatement.DisplayHistory = False
        Me.ctlStatement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlStatement.Location = New System.Drawing.Point(0, 69)
        Me.ctlStatement.LogonDate = New Date(CType(0, Long))
        Me.ctlStatement.LogonName = ""
        Me.ctlStatement.Name = "ctlStatement"
        Me.ctlStatement.Period = ""
        Me.ctlStatement.Size = New System.Drawing.Size(698, 339)
        Me.ctlStatement.TabIndex = 2
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(343, 8)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(68, 25)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'frmReceivablesDispStatement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 479)
        Me.Controls.Add(Me.ctlStatement)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReceivablesDispStatement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Display Statements"
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCustNo As AutoFillCustomer
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Friend WithEvents objAddressFrame As ctlAddressFrame
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ctlStatement As ReceivablesStatement
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnEntireHist As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPreviousMonth As System.Windows.Forms.Button
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnNextMonth As System.Windows.Forms.Button
    Friend WithEvents lblPeriodDisplay As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
