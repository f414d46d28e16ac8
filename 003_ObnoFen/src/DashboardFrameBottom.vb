' Paints the bottom edge of a dashboard frame: a one-pixel outline along the bottom and both
' sides, plus a four-pixel vertical gradient strip just above the bottom line. The control draws
' itself with double buffering, and OnPaint draws first and then calls the base handler.
Imports System.Drawing.Drawing2D

Public Class DashboardFrameBottom

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)

    End Sub

    Private Sub Draw(ByRef gr As Graphics)

        Dim rBottom As New RectangleF(1, Me.Height - 5, Me.Width - 2, 4)

        Dim bBottom As New LinearGradientBrush(rBottom, Color.FromArgb(0, 102, 204), Color.FromArgb(0, 153, 255), LinearGradientMode.Vertical)
        Dim pOutline As New Pen(Color.FromArgb(53, 72, 119), 1)

        gr.DrawLine(pOutline, 0, Me.Height - 1, Me.Width, Me.Height - 1)

        gr.DrawLine(pOutline, 0, 0, 0, Me.Height)
        gr.DrawLine(pOutline, Me.Width - 1, 0, Me.Width - 1, Me.Height)

        gr.FillRectangle(bBottom, rBottom)

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Draw(e.Graphics)

        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        Static PrevWidth As Integer = 0
        ' When the control widens, this repaints only the newly exposed strip, starting one column
        ' left of the old edge so the old right outline is erased. For example, going from 100 to
        ' 120 wide invalidates from x 99, 20 pixels across. The first resize, or any shrink,
        ' invalidates nothing.
        If (PrevWidth <> 0) And (PrevWidth < Me.Width) Then
            Me.Invalidate(New Rectangle(PrevWidth - 1, 0, Me.Width - PrevWidth, Me.Height))
        End If
        PrevWidth = Me.Width
        MyBase.OnResize(e)

    End Sub
End Class
