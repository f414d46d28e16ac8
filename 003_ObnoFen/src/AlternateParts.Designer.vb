<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AlternateParts
    Inherits System.Windows.Forms.UserControl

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
        Me.fgVendors = New C1.Win.C1FlexGrid.C1FlexGrid
        CType(Me.fgVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgVendors
        '
        Me.fgVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgVendors.TabIndex = 0
        Me.fgVendors.AllowAddNew = True
        Me.fgVendors.AllowDelete = True
        Me.fgVendors.ColumnInfo = "5,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""Vendor"";Caption:""Vendor"";Width:180;}" & vbTab & "2{Name:""VendorPart"";Caption:""Vendor part number"";Width:150;}" & vbTab & "3{Name:""LastPurchasePrice"";Caption:""Last price"";Width:90;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "4{Name:""DateLastPurchase"";Caption:""Last purchased"";Width:100;AllowEditing:False;}"
        Me.fgVendors.Rows.Count = 1
        Me.fgVendors.Name = "fgVendors"
        '
        'AlternateParts
        '
        Me.Controls.Add(Me.fgVendors)
        Me.Name = "AlternateParts"
        Me.Size = New System.Drawing.Size(600, 300)
        CType(Me.fgVendors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fgVendors As C1.Win.C1FlexGrid.C1FlexGrid
End Class
