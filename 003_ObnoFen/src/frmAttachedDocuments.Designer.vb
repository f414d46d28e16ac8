<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttachedDocuments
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsDocuments = New System.Windows.Forms.ToolStrip()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbNew = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsbRename = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.lvDocuments = New System.Windows.Forms.ListView()
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.chType = New System.Windows.Forms.ColumnHeader()
        Me.chDate = New System.Windows.Forms.ColumnHeader()
        Me.chSource = New System.Windows.Forms.ColumnHeader()
        Me.chAddedBy = New System.Windows.Forms.ColumnHeader()
        Me.tsDocuments.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsDocuments
        '
        Me.tsDocuments.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAdd, Me.tsbNew, Me.tsbOpen, Me.tsbRename, Me.tsbSave, Me.tsbDelete})
        Me.tsDocuments.Name = "tsDocuments"
        Me.tsDocuments.TabIndex = 1
        '
        'tsbAdd
        '
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Text = "Attach..."
        '
        'tsbNew
        '
        Me.tsbNew.Name = "tsbNew"
        Me.tsbNew.Text = "New"
        Me.tsbNew.Visible = False
        '
        'tsbOpen
        '
        Me.tsbOpen.Name = "tsbOpen"
        Me.tsbOpen.Text = "Open"
        '
        'tsbRename
        '
        Me.tsbRename.Name = "tsbRename"
        Me.tsbRename.Text = "Rename"
        '
        'tsbSave
        '
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Text = "Save to disk..."
        '
        'tsbDelete
        '
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Text = "Remove"
        '
        'lvDocuments
        '
        Me.lvDocuments.AllowDrop = True
        Me.lvDocuments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chType, Me.chDate, Me.chSource, Me.chAddedBy})
        Me.lvDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDocuments.FullRowSelect = True
        Me.lvDocuments.HideSelection = False
        Me.lvDocuments.MultiSelect = False
        Me.lvDocuments.Name = "lvDocuments"
        Me.lvDocuments.TabIndex = 0
        Me.lvDocuments.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Text = "Name"
        Me.chName.Width = 220
        '
        'chType
        '
        Me.chType.Text = "Type"
        Me.chType.Width = 60
        '
        'chDate
        '
        Me.chDate.Text = "Added"
        Me.chDate.Width = 120
        '
        'chSource
        '
        Me.chSource.Text = "Attached to"
        Me.chSource.Width = 160
        '
        'chAddedBy
        '
        Me.chAddedBy.Text = "Added by"
        Me.chAddedBy.Width = 90
        '
        'frmAttachedDocuments
        '
        Me.ClientSize = New System.Drawing.Size(660, 300)
        Me.Controls.Add(Me.lvDocuments)
        Me.Controls.Add(Me.tsDocuments)
        Me.Name = "frmAttachedDocuments"
        Me.ShowInTaskbar = False
        Me.Text = "Attached Documents"
        Me.tsDocuments.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsDocuments As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNew As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsbOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRename As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvDocuments As System.Windows.Forms.ListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSource As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAddedBy As System.Windows.Forms.ColumnHeader

End Class
