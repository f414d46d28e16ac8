' A user control that can take a transparent back colour and paints its Label text twice: first a
' light gray copy offset by two pixels, then the ForeColor copy at the origin on top of it, giving
' a drop-shadow look.
Partial Public Class Label3D
    Inherits System.Windows.Forms.UserControl

    Dim _Text As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Public Property Label() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
            Try
                Refresh()
            Catch ex As Exception
            End Try
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim brush As New SolidBrush(ForeColor)
        Dim brushShadow As New SolidBrush(Color.LightGray)

        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' The shadow must be drawn first so the ForeColor text paints over it.
        e.Graphics.DrawString(_Text, Font, brushShadow, 2, 2)
        e.Graphics.DrawString(_Text, Font, brush, 0, 0)
        brush.Dispose()
        brushShadow.Dispose()
    End Sub

End Class
