' Draws a bitmap, loaded once at construction, on each paint, stretched to the control's full
' width with its aspect ratio kept and centred vertically.
Partial Public Class ctlCompanyLogo

    Private m_bm As Bitmap

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_bm = GetEmbeddedImage("CompanyLogo.gif")
    End Sub

    Private Sub ctlCompanyLogo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim desth As Integer = 0
        Dim destl As Integer = 0
        Dim destw As Integer = 0
        Dim desth2 As Integer = 0

        destw = Me.Width
        ' Scales the height to keep the image's proportions, e.g. a 200x100 bitmap on a 300-wide
        ' control gets 150.
        desth2 = CInt(Me.Width * (m_bm.Height / m_bm.Width))

        destl = CInt((Me.Width - destw) / 2)
        ' A negative offset, when the scaled image is taller than the control, crops top and
        ' bottom equally.
        desth = CInt((Me.Height - desth2) / 2)

        e.Graphics.DrawImage(m_bm, _
                         New RectangleF(destl, desth, destw, desth2), _
                         New RectangleF(0, 0, m_bm.Width, m_bm.Height), _
                         GraphicsUnit.Pixel)

    End Sub

End Class
