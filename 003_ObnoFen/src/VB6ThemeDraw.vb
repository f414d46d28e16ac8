' Paints a grid column header straight onto a caller-supplied device context using system theme
' colors: a control-colored fill, a thin gradient band along the bottom, a two-line separator at
' the right edge, and the caption. The three StringFormat fields are prepared once in the
' constructor and chosen per call by the alignment code.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms


Public Class VB6ThemeDraw
    Implements IVB6ThemeDraw

    Private m_Font As New Font("MS Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point)
    Private m_Left As New StringFormat
    Private m_Center As New StringFormat
    Private m_Right As New StringFormat

    ''' <summary>
    ''' Releases only the font; the StringFormat fields are not disposed here.
    ''' </summary>
    Public Sub Dispose() Implements IVB6ThemeDraw.Dispose
        m_Font.Dispose()
    End Sub

    ''' <summary>
    ''' TextAlign values 0–2 and 9 draw the caption left-aligned, 3–5 centered and 6–8
    ''' right-aligned; any other value draws no caption.
    ''' </summary>
    Public Sub GridHeader(ByVal hDC As Integer, ByVal CaptionText As String, ByVal X As Integer, ByVal Y As Integer, ByVal Right As Integer, ByVal Bottom As Integer, _
                       ByVal TextAlign As Integer) Implements IVB6ThemeDraw.GridHeader

        Dim rect As New RectangleF(X, Y, Right - X, Bottom - Y)
        ' The text area stops 3 pixels short of the right edge so the caption does not run over
        ' the separator lines.
        Dim rectT As New RectangleF(X, Y, Right - X - 3, Bottom - Y)
        Dim rectB As New RectangleF(X, Bottom - 3, Right - X, 3)

        Dim sb As New SolidBrush(Color.FromKnownColor(KnownColor.Control))
        ' The gradient rectangle starts one pixel above the 3-pixel band and is 9 tall, so only
        ' its upper part shows. For Bottom = 20 the band covers 17–20 while the gradient runs
        ' 16–25, keeping the band near the control color.
        Dim lgb As New LinearGradientBrush(New RectangleF(X, Bottom - 4, Right - X, 9), Color.FromKnownColor(KnownColor.Control), _
            Color.FromKnownColor(KnownColor.ControlDarkDark), LinearGradientMode.Vertical)
        Dim g As Graphics = Graphics.FromHdc(New IntPtr(hDC))
        g.FillRectangle(sb, rect)

        g.FillRectangle(lgb, rectB)
        ' A dark line with a light line one pixel to its right forms the raised separator, inset 3
        ' pixels from the top and 5 from the bottom.
        g.DrawLine(New Pen(Color.FromKnownColor(KnownColor.ControlDark)), Right - 2, Y + 3, Right - 2, Bottom - 5)
        g.DrawLine(New Pen(Color.FromKnownColor(KnownColor.ControlLightLight)), Right - 1, Y + 3, Right - 1, Bottom - 5)

        Select Case TextAlign
            Case 0, 1, 2, 9
                g.DrawString(CaptionText, m_Font, New SolidBrush(Color.FromKnownColor(KnownColor.ControlText)), rectT, m_Left)
            Case 3, 4, 5
                g.DrawString(CaptionText, m_Font, New SolidBrush(Color.FromKnownColor(KnownColor.ControlText)), rectT, m_Center)
            Case 6, 7, 8
                g.DrawString(CaptionText, m_Font, New SolidBrush(Color.FromKnownColor(KnownColor.ControlText)), rectT, m_Right)
        End Select

        g.Dispose()
        lgb.Dispose()
        sb.Dispose()

    End Sub
    Public Sub New()
        MyBase.New()

        ' All three formats center text vertically and forbid wrapping; only the horizontal
        ' alignment differs: near by default, center and far.
        m_Left.LineAlignment = StringAlignment.Center
        m_Center.LineAlignment = StringAlignment.Center
        m_Center.Alignment = StringAlignment.Center
        m_Right.LineAlignment = StringAlignment.Center
        m_Right.Alignment = StringAlignment.Far
        m_Left.FormatFlags = StringFormatFlags.NoWrap
        m_Center.FormatFlags = StringFormatFlags.NoWrap
        m_Right.FormatFlags = StringFormatFlags.NoWrap


    End Sub
End Class
