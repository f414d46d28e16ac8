' Shows a label with a hand cursor and blue text that turns dark blue (or any HoverColor) while
' the mouse is over it, then goes back to its earlier color when the mouse leaves.
Imports System.Drawing.Design
Imports System.Drawing

Public Class ActiveLabel

    Dim m_HoverColor As Color
    Dim m_BackupColor As Color = ForeColor

    Public Property [HoverColor]() As Color
        Get
            Return m_HoverColor
        End Get
        Set(ByVal value As Color)
            m_HoverColor = value
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        ' The current color is saved on every enter, so a ForeColor changed at run time is the one
        ' restored on leave.
        m_BackupColor = MyBase.ForeColor
        MyBase.ForeColor = m_HoverColor
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.ForeColor = m_BackupColor
        MyBase.OnMouseLeave(e)
    End Sub

    Private Sub DefaultValues()
        Cursor = Cursors.Hand
        ForeColor = Color.Blue
        HoverColor = Color.DarkBlue
    End Sub

    Public Sub New()
        InitializeComponent()
        Me.DefaultValues()
    End Sub

End Class
