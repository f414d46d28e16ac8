<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupFileMaintenance
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbDocs = New ObnoFen.ctlFloatingText
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbPagerHist = New ObnoFen.ctlFloatingText
        Me.Label4 = New System.Windows.Forms.Label
        Me.tbHist = New ObnoFen.ctlFloatingText
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbDisp = New ObnoFen.ctlFloatingText
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbRec = New ObnoFen.ctlFloatingText
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbSales = New ObnoFen.ctlFloatingText
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(23, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(459, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Enter the Number of Months to Retain Data Before Deleting Completed Records"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(211, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "(Archived)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(23, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Documents"
        '
        'tbDocs
        '
        Me.tbDocs.Digits = 0
        Me.tbDocs.FormatString = ""
        Me.tbDocs.Location = New System.Drawing.Point(156, 201)
        Me.tbDocs.Name = "tbDocs"
        Me.tbDocs.Size = New System.Drawing.Size(49, 20)
        Me.tbDocs.TabIndex = 22
        Me.tbDocs.Text = "0"
        Me.tbDocs.Value = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 178)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Pager History"
        '
        'tbPagerHist
        '
        Me.tbPagerHist.Digits = 0
        Me.tbPagerHist.FormatString = ""
        Me.tbPagerHist.Location = New System.Drawing.Point(156, 175)
        Me.tbPagerHist.Name = "tbPagerHist"
        Me.tbPagerHist.Size = New System.Drawing.Size(49, 20)
        Me.tbPagerHist.TabIndex = 20
        Me.tbPagerHist.Text = "0"
        Me.tbPagerHist.Value = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Service History"
        '
        'tbHist
        '
        Me.tbHist.Digits = 0
        Me.tbHist.FormatString = ""
        Me.tbHist.Location = New System.Drawing.Point(156, 149)
        Me.tbHist.Name = "tbHist"
        Me.tbHist.Size = New System.Drawing.Size(49, 20)
        Me.tbHist.TabIndex = 19
        Me.tbHist.Text = "0"
        Me.tbHist.Value = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Completed Dispatches"
        '
        'tbDisp
        '
        Me.tbDisp.Digits = 0
        Me.tbDisp.FormatString = ""
        Me.tbDisp.Location = New System.Drawing.Point(156, 123)
        Me.tbDisp.Name = "tbDisp"
        Me.tbDisp.Size = New System.Drawing.Size(49, 20)
        Me.tbDisp.TabIndex = 17
        Me.tbDisp.Text = "0"
        Me.tbDisp.Value = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Receivables"
        '
        'tbRec
        '
        Me.tbRec.Digits = 0
        Me.tbRec.FormatString = ""
        Me.tbRec.Location = New System.Drawing.Point(156, 97)
        Me.tbRec.Name = "tbRec"
        Me.tbRec.Size = New System.Drawing.Size(49, 20)
        Me.tbRec.TabIndex = 16
        Me.tbRec.Text = "0"
        Me.tbRec.Value = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Sales"
        '
        'tbSales
        '
        Me.tbSales.Digits = 0
        Me.tbSales.FormatString = ""
        Me.tbSales.Location = New System.Drawing.Point(156, 71)
        Me.tbSales.Name = "tbSales"
        Me.tbSales.Size = New System.Drawing.Size(49, 20)
        Me.tbSales.TabIndex = 15
        Me.tbSales.Text = "0"
        Me.tbSales.Value = 0
        '
        'ctlSetupFileMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tbDocs)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbPagerHist)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbHist)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbDisp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbRec)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbSales)
        Me.Name = "ctlSetupFileMaintenance"
        Me.Size = New System.Drawing.Size(501, 355)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbDocs As ObnoFen.ctlFloatingText
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbPagerHist As ObnoFen.ctlFloatingText
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbHist As ObnoFen.ctlFloatingText
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbDisp As ObnoFen.ctlFloatingText
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbRec As ObnoFen.ctlFloatingText
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbSales As ObnoFen.ctlFloatingText

End Class
