Imports System.Drawing
Imports System.Drawing.Drawing2D

Module modGPIPlusRoutines

    ' Uses GraphicsPath object to build a path (or line sections) representing a rounded 
    '   rectangle. Uses that path to fill and/or draw the border of the rect.
    Sub DrawRoundRect(ByVal g As Graphics, ByVal p As Pen, ByVal x As Single, _
        ByVal y As Single, ByVal width As Single, ByVal height As Single, _
        ByVal radius As Single, Optional ByVal fillbrush As Brush = Nothing)

        ' Create the path
        Dim gp As New GraphicsPath

        ' Draw rectangle path with 4 rounded corners
        radius *= g.DpiX

        ' radius was multiplied by g.DpiX above, so it is given in inches. For example, 0.1 at 96
        ' DPI gives 9.6 units. Each corner arc spans a 2 * radius square.
        gp.AddLine(x + radius, y, x + width - (radius * 2), y)
        gp.AddArc(x + width - (radius * 2), y, radius * 2, radius * 2, 270, 90)
        gp.AddLine(x + width, y + radius, x + width, y + height - (radius * 2))
        gp.AddArc(x + width - (radius * 2), y + height - (radius * 2), radius * 2, radius * 2, 0, 90)
        gp.AddLine(x + width - (radius * 2), y + height, x + radius, y + height)
        gp.AddArc(x, y + height - (radius * 2), radius * 2, radius * 2, 90, 90)
        gp.AddLine(x, y + height - (radius * 2), x, y + radius)
        gp.AddArc(x, y, radius * 2, radius * 2, 180, 90)
        ' Joins the last arc back to the start of the first line so the fill is closed.
        gp.CloseAllFigures()

        If Not fillbrush Is Nothing Then
            g.FillPath(fillbrush, gp)
        End If

        ' A zero-width pen skips the border, giving fill only. p must not be Nothing.
        If p.Width > 0.0 Then
            g.DrawPath(p, gp)
        End If

        ' Only the path is disposed. The caller keeps the pen and brush.
        gp.Dispose()
        gp = Nothing
    End Sub 'DrawRoundRect
End Module
