<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesDispatchList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesDispatchList))
        Dim Column1 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column2 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column3 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column4 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column5 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblDispatch = New System.Windows.Forms.Label
        Me.lblLastName = New System.Windows.Forms.Label
        Me.tbDispatch = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnMark = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.tbSearch = New System.Windows.Forms.TextBox
        Me.picWait = New System.Windows.Forms.PictureBox
        Me.vdl = New ObnoFen.VirtualDataList.VirtualDataList
        Me.Panel1.SuspendLayout()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblDispatch)
        Me.Panel1.Controls.Add(Me.lblLastName)
        Me.Panel1.Controls.Add(Me.tbDispatch)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnMark)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.tbSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 249)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(504, 100)
        Me.Panel1.TabIndex = 1
        '
        'lblDispatch
        '
        Me.lblDispatch.AutoSize = True
        Me.lblDispatch.Location = New System.Drawing.Point(12, 35)
        Me.lblDispatch.Name = "lblDispatch"
        Me.lblDispatch.Size = New System.Drawing.Size(49, 13)
        Me.lblDispatch.TabIndex = 7
        Me.lblDispatch.Text = "Dispatch"
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Location = New System.Drawing.Point(12, 9)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(58, 13)
        Me.lblLastName.TabIndex = 6
        Me.lblLastName.Text = "Last Name"
        '
        'tbDispatch
        '
        Me.tbDispatch.AcceptsReturn = True
        Me.tbDispatch.BackColor = System.Drawing.SystemColors.Window
        Me.tbDispatch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbDispatch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDispatch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbDispatch.Location = New System.Drawing.Point(116, 32)
        Me.tbDispatch.MaxLength = 0
        Me.tbDispatch.Name = "tbDispatch"
        Me.tbDispatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbDispatch.Size = New System.Drawing.Size(376, 20)
        Me.tbDispatch.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(422, 61)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 27)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnMark
        '
        Me.btnMark.Location = New System.Drawing.Point(9, 61)
        Me.btnMark.Name = "btnMark"
        Me.btnMark.Size = New System.Drawing.Size(160, 27)
        Me.btnMark.TabIndex = 3
        Me.btnMark.TabStop = False
        Me.btnMark.Text = "Mark Selected as Invoiced"
        Me.btnMark.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(345, 61)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(71, 27)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'tbSearch
        '
        Me.tbSearch.AcceptsReturn = True
        Me.tbSearch.BackColor = System.Drawing.SystemColors.Window
        Me.tbSearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbSearch.Location = New System.Drawing.Point(116, 6)
        Me.tbSearch.MaxLength = 0
        Me.tbSearch.Name = "tbSearch"
        Me.tbSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSearch.Size = New System.Drawing.Size(376, 20)
        Me.tbSearch.TabIndex = 1
        '
        'picWait
        '
        Me.picWait.BackColor = System.Drawing.SystemColors.Window
        Me.picWait.Image = CType(resources.GetObject("picWait.Image"), System.Drawing.Image)
        Me.picWait.Location = New System.Drawing.Point(2, 22)
        Me.picWait.Name = "picWait"
        Me.picWait.Size = New System.Drawing.Size(32, 32)
        Me.picWait.TabIndex = 7
        Me.picWait.TabStop = False
        Me.picWait.Visible = False
        '
        'vdl
        '
        Me.vdl.BackColor = System.Drawing.SystemColors.Window
        Me.vdl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Column1.Caption = "Last Name"
        Column1.Name = "LastName"
        Column1.StringFormat = ""
        Column1.Width = 127
        Column2.Caption = "First Name"
        Column2.Name = "FirstName"
        Column2.StringFormat = ""
        Column2.Width = 73
        Column3.Caption = "Customer"
        Column3.Name = "CustNo"
        Column3.StringFormat = ""
        Column3.Width = 80
        Column4.Caption = "Dispatch"
        Column4.Name = "Dispatch"
        Column4.StringFormat = ""
        Column4.Width = 110
        Column5.Caption = "Invoice"
        Column5.Name = "Invoice"
        Column5.StringFormat = ""
        Column5.Width = 80
        Me.vdl.Columns.AddRange(New ObnoFen.VirtualDataList.Column() {Column1, Column2, Column3, Column4, Column5})
        Me.vdl.DataSource = Nothing
        Me.vdl.DataView = Nothing
        Me.vdl.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.vdl.Size = New System.Drawing.Size(504, 249)
        Me.vdl.TabIndex = 0
        Me.vdl.VerticalLine = False
        Me.vdl.VerticalLineColor = System.Drawing.Color.LightGray
        '
        'frmSalesDispatchList
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(504, 349)
        Me.Controls.Add(Me.picWait)
        Me.Controls.Add(Me.vdl)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSalesDispatchList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Dispatch to Invoice"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picWait As System.Windows.Forms.PictureBox
    Friend WithEvents vdl As ObnoFen.VirtualDataList.VirtualDataList
    Public WithEvents tbSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnMark As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblDispatch As System.Windows.Forms.Label
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Public WithEvents tbDispatch As System.Windows.Forms.TextBox
End Class
