<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreditCardImage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreditCardImage))
        Me.picCreditCard = New System.Windows.Forms.PictureBox()
        CType(Me.picCreditCard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picCreditCard
        '
        Me.picCreditCard.Image = CType(resources.GetObject("picCreditCard.Image"), System.Drawing.Image)
        Me.picCreditCard.Location = New System.Drawing.Point(0, 0)
        Me.picCreditCard.Name = "picCreditCard"
        Me.picCreditCard.Size = New System.Drawing.Size(76, 65)
        Me.picCreditCard.TabIndex = 10
        Me.picCreditCard.TabStop = False
        '
        'CreditCardImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.picCreditCard)
        Me.Name = "CreditCardImage"
        Me.Size = New System.Drawing.Size(77, 66)
        CType(Me.picCreditCard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picCreditCard As System.Windows.Forms.PictureBox

End Class
