' A caption strip that shows its text through a label and its image as a panel background, and
' paints itself with a vertical gradient from light at the top to darker at the bottom.
Imports System.Drawing

Public Class ctlMDIFormCaption

    Public Property Caption() As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal Value As String)
            lblCaption.Text = Value
        End Set
    End Property

    Public Property FormImage() As Bitmap
        Get
            Return pnlImage.BackgroundImage
        End Get
        Set(ByVal value As Bitmap)
            pnlImage.BackgroundImage = value
        End Set
    End Property

    Private Sub ctlMDIFormCaption_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The rectangle is offset by one pixel but keeps the full width and height.
        Dim r As New RectangleF(1, 1, Me.Width, Me.Height)
        Dim LGB As New Drawing2D.LinearGradientBrush(r, Color.FromArgb(244, 248, 253), Color.FromArgb(159, 174, 194), Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(LGB, r)
    End Sub

End Class
