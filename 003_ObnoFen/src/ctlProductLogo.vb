Public Class ctlProductLogo
    Private m_bm As Bitmap

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_bm = GetEmbeddedImage("ProductLogo.gif")
    End Sub

    Private Sub ctlProductLogo_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim nY As Integer = 0
        Dim nX As Integer = 0
        Dim nW As Integer = 0
        Dim nH As Integer = 0

        'Figure out how big we can make the logo
        nW = Me.Width
        ' "/" divides as Double, so the ratio is exact: a 400x100 logo on a 200-wide panel is
        ' drawn 50 high.
        nH = Me.Width * (m_bm.Height / m_bm.Width)

        nX = (Me.Width - nW) / 2
        ' Goes negative when the logo is taller than the panel, clipping top and bottom equally.
        nY = (Me.Height - nH) / 2

        e.Graphics.DrawImage(m_bm, New RectangleF(nX, nY, nW, nH), New RectangleF(0, 0, m_bm.Width, m_bm.Height), GraphicsUnit.Pixel)

    End Sub
End Class
