' Paints the header of a dashboard frame: an outline, a 20-pixel gradient band, an optional
' caption, and an optional refresh icon near the right edge. Draw records where it put the icon in
' m_rRefresh, and the mouse handlers hit-test that rectangle. They change the cursor on hover and
' raise RefreshClick on a click. Setting Label repaints right away, but setting RefreshVisible
' takes effect only at the next paint.
Imports System.Drawing.Drawing2D

Public Class DashboardFrameTop

    Private icoRefresh As Icon = GetEmbeddedIcon("XPRefreshWhite.ico")

    ' Private
    Private m_szText As String
    Private m_PrevWidth As Integer = Me.Width
    Private m_RefreshVisible As Boolean = False
    ''' <summary>
    ''' Holds the icon bounds from the last Draw. It stays empty until the icon has been painted
    ''' once, so a click before then never hits.
    ''' </summary>
    Private m_rRefresh As Rectangle

    Public Event RefreshClick()

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
    End Sub

    ''' <summary>
    ''' Changing this does not repaint. If it is switched off, m_rRefresh keeps its old bounds, but
    ''' the mouse handlers ignore them because they check the flag first.
    ''' </summary>
    Public Property RefreshVisible() As Boolean
        Get
            Return m_RefreshVisible
        End Get
        Set(ByVal value As Boolean)
            m_RefreshVisible = value
        End Set
    End Property

    Private Sub Draw(ByVal gr As Graphics)

        Dim rTop As New RectangleF(1, 1, Me.Width - 2, 20)

        Dim bTop As New LinearGradientBrush(rTop, Color.FromArgb(0, 153, 255), Color.FromArgb(0, 102, 204), LinearGradientMode.Vertical)
        Dim pOutline As New Pen(Color.FromArgb(53, 72, 119), 1)

        gr.DrawLine(pOutline, 0, 0, Me.Width, 0)
        gr.DrawLine(pOutline, 0, 0, 0, Me.Height)
        gr.DrawLine(pOutline, Me.Width - 1, 0, Me.Width - 1, Me.Height)

        gr.FillRectangle(bTop, rTop)

        If Not m_szText Is Nothing Then
            ' The caption starts 15 pixels in and is vertically centred inside the 20-pixel
            ' gradient band.
            Dim rText As New RectangleF(15, 0, Me.Width, 20)
            Dim sf As New StringFormat
            Dim bText As New SolidBrush(Me.ForeColor)
            sf.LineAlignment = StringAlignment.Center
            gr.DrawString(m_szText, Me.Font, bText, rText, sf)
            bText.Dispose()
            sf.Dispose()
        End If

        If m_RefreshVisible = True Then
            ' The icon sits 10 pixels in from the right edge and 2 from the top. For example, a
            ' 200-wide control with a 16-pixel icon puts it at x 174.
            m_rRefresh = New Rectangle(Me.Width - 10 - icoRefresh.Width, 2, icoRefresh.Width, icoRefresh.Height)
            gr.DrawIcon(icoRefresh, m_rRefresh)
        End If

    End Sub
    Private Sub DashboardFrameTop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Draw(e.Graphics)
    End Sub

    ''' <summary>
    ''' While the icon is hidden, the cursor is left as it is, so a hand cursor can remain after
    ''' RefreshVisible is turned off.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_RefreshVisible Then
            If m_rRefresh.Contains(e.X, e.Y) Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.Default
            End If
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_RefreshVisible And m_rRefresh.Contains(e.X, e.Y) Then
            RaiseEvent RefreshClick()
        End If
        MyBase.OnMouseClick(e)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        Static PrevWidth As Integer = 0
        ' This repaints only the strip exposed by widening, one column left of the old edge
        ' included. The first resize and any shrink invalidate nothing.
        If (PrevWidth <> 0) And (PrevWidth < Me.Width) Then
            Me.Invalidate(New Rectangle(PrevWidth - 1, 0, Me.Width - PrevWidth, Me.Height))
        End If
        PrevWidth = Me.Width
        MyBase.OnResize(e)

    End Sub

    Public Property Label() As String
        Get
            Return m_szText
        End Get
        Set(ByVal Value As String)
            m_szText = Value
            ' Refresh repaints synchronously, so the new caption shows before the setter returns.
            Me.Refresh()
        End Set
    End Property
End Class
