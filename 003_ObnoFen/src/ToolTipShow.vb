''' <summary>A tool tip shown on demand at a point of a control (e.g. the merge code under the mouse) until disposed.</summary>
Public Class ToolTipShow
    Inherits ToolTip

    Public Overloads Sub Show(ByVal Owner As Control, ByVal Text As String, ByVal X As Integer, ByVal Y As Integer)
        MyBase.Show(Text, Owner, X, Y)
    End Sub

End Class
