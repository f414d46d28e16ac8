''' <summary>
''' Draws a one-pixel dark blue vertical line along the left or right edge of the control, chosen by
''' GraphicDirection, to act as a side border. The line is drawn in OnPaint before the base painting
''' runs, and the constructor turns on double-buffered user painting.
''' </summary>
Public Class DashboardSide
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"
    Public Enum Direction
        Left
        Right
    End Enum

    Private m_eDirection As Direction

#End Region

#Region "Properties"
    Public Property GraphicDirection() As Direction
        Get
            Return m_eDirection
        End Get
        Set(ByVal value As Direction)
            m_eDirection = value
        End Set
    End Property
#End Region

#Region "Methods"
    Private Sub Draw(ByRef gr As Graphics)
        Dim p As New Pen(Color.FromArgb(53, 72, 119), 1)

        Select Case m_eDirection
            Case Direction.Left
                gr.DrawLine(p, 0, 0, 0, Me.Height)

            Case Direction.Right
                ' Width - 1 puts the line on the last visible pixel column.
                gr.DrawLine(p, Me.Width - 1, 0, Me.Width - 1, Me.Height)
        End Select

    End Sub

#End Region

#Region "Events"
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Draw(e.Graphics)

        MyBase.OnPaint(e)
    End Sub

#End Region


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)

    End Sub

End Class
