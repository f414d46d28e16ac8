''' <summary>
''' Hosted form (TopLevel is False) that shows an ImagingSupport image scaled into the panel pnl and
''' lets the user draw square-bounded arrows and shapes, select, move, resize and delete them, crop,
''' rotate, flip and change brightness. Mouse work runs as a three-event state machine: MouseDown
''' picks a MouseModeEnum and anchor points, MouseMove draws reversible rubberband frames, and
''' MouseUp erases the frame, commits the change in image pixels and repaints. ImageMetrics converts
''' between panel and image coordinates, and every handler recomputes it rather than caching it. The
''' toolbar state buttons double as the current drawing settings. The TransparencyLevel,
''' DrawObjectType and ColorPick properties turn those buttons into integers, and selecting an
''' object copies its colour and alpha back into them.
''' </summary>
Friend Class frmImageEdit

    ''''''''''''''''''''
    ' CONSTANTS
    ''''''''''''''''''''

    Private Const _DEFAULTSIZE As Single = 0.1

    ''''''''''''''''''''
    ' TYPES
    ''''''''''''''''''''
    Private Enum MouseModeEnum
        ''' <summary>
        ''' Chosen in pnl_MouseDown and read by pnl_MouseMove and pnl_MouseUp, so the mode stays
        ''' fixed for the whole press-drag-release gesture.
        ''' </summary>
        NewObject = 0
        DragObject = 1
        SizeObject = 2
        CropObject = 3
    End Enum

    ''''''''''''''''''''
    ' STORAGE
    ''''''''''''''''''''
    Private m_eMouseMode As MouseModeEnum = MouseModeEnum.NewObject
    ''' <summary>
    ''' Owns the picture and its overlay objects. It is created in the constructor and disposed and
    ''' set to Nothing in frmImageEdit_Closed.
    ''' </summary>
    Private m_Image As ImagingSupport
    ''' <summary>
    ''' Set by adding objects, cropping, rotating and flipping, and cleared by ResetDefaults.
    ''' ImageEdited exposes it.
    ''' </summary>
    Private m_bImageEdited As Boolean = False

    ''' <summary>
    ''' Panel coordinates. In NewObject, SizeObject and CropObject mode this is the fixed anchor
    ''' corner. In DragObject mode it is the current centre of the moving rubberband square.
    ''' </summary>
    Private m_StartPoint As Point
    ''' <summary>
    ''' Last cursor position drawn in the rubberband. MouseMove needs it to erase the previous
    ''' reversible frame before drawing the next one.
    ''' </summary>
    Private m_PrevPoint As Point


    ''''''''''''''''''''
    ' TOOLBAR TOOLS
    ''''''''''''''''''''
    Private m_objColor As Infragistics.Win.UltraWinToolbars.PopupColorPickerTool
    Private m_objSolid As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objTrans25 As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objTrans40 As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objTrans50 As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objTrans75 As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objArrowUpLeft As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objArrowUpRight As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objArrowDownLeft As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objArrowDownRight As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objCircle As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objRectangle As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objFillCircle As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objFillRectangle As Infragistics.Win.UltraWinToolbars.StateButtonTool
    Private m_objCrop As Infragistics.Win.UltraWinToolbars.StateButtonTool
    ''' <summary>
    ''' While True, TB_ToolClick and TB_ToolValueChanged return at once and ignore toolbar events.
    ''' </summary>
    Private m_bNoCascade As Boolean = False
    ''' <summary>
    ''' Number of grid cells along each axis. 0 hides the grid; any positive value also reserves a
    ''' 20-pixel label margin in ImageMetrics and DrawImage.
    ''' </summary>
    Private m_iGrid As Integer = 0
    ''' <summary>
    ''' An empty string means no caption band is painted.
    ''' </summary>
    Private m_szImageCaption As String = ""


    ''''''''''''''''''''
    ' METHODS
    ''''''''''''''''''''
    Public Sub New()
        InitializeComponent()
        ' A form with TopLevel False can be placed inside another container like an ordinary
        ' control.
        Me.TopLevel = False
        ' m_Image must exist before ResetDefaults runs, because ResetBrightness writes
        ' m_Image.BrightLevel.
        m_Image = New ImagingSupport()
        pnlBrightCenter.Left = 80
        ' Tool keys must match the keys defined on TB. The properties and handlers below read the
        ' Checked and SelectedColor state of these cached tools.
        m_objColor = CType(TB.Tools("Color"), Infragistics.Win.UltraWinToolbars.PopupColorPickerTool)
        m_objSolid = CType(TB.Tools("Solid"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objTrans25 = CType(TB.Tools("25% Transparent"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objTrans40 = CType(TB.Tools("40% Transparent"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objTrans50 = CType(TB.Tools("50% Transparent"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objTrans75 = CType(TB.Tools("75% Transparent"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objArrowUpLeft = CType(TB.Tools("ArrowUpLeft"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objArrowUpRight = CType(TB.Tools("ArrowUpRight"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objArrowDownLeft = CType(TB.Tools("ArrowDownLeft"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objArrowDownRight = CType(TB.Tools("ArrowDownRight"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objCircle = CType(TB.Tools("Circle"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objRectangle = CType(TB.Tools("Rectangle"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objFillCircle = CType(TB.Tools("Fill Circle"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objFillRectangle = CType(TB.Tools("Fill Rectangle"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        m_objCrop = CType(TB.Tools("Crop"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        ' Runs after every tool reference is cached, since it sets Checked on m_objSolid and
        ' m_objCircle.
        ResetDefaults()
    End Sub

    Private Sub frmImageEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads a fixed file path as the initial picture.
        m_Image.LoadImage("C:\Documents and Settings\All Users\Documents\My Pictures\Sample Pictures\blue hills.jpg")
    End Sub

    Private Sub frmImageEdit_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Setting m_Image to Nothing lets the Nothing check in DrawImage stop any later paint from
        ' touching the disposed object.
        m_Image.Dispose()
        m_Image = Nothing
    End Sub

    Private Sub pnl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl.Paint
        Dim gr As Graphics = e.Graphics
        DrawImage(gr)
    End Sub

    ''' <summary>
    ''' Paints in this order: white letterbox margins, the image, the optional grid with labels,
    ''' then the caption band. The same routine serves the Paint event and the direct CreateGraphics
    ''' redraws.
    ''' </summary>
    Public Sub DrawImage(ByRef gr As Graphics)
        Dim iX As Integer = Nothing
        Dim iY As Integer = Nothing
        Dim iW As Integer = Nothing
        Dim iH As Integer = Nothing
        Dim dScale As Double = Nothing

        ' Nothing assigned to the Integer and Double locals above is simply 0. Both early returns
        ' leave the panel unpainted.
        If m_Image Is Nothing = True Then Return
        If ImageMetrics(iX, iY, iW, iH, dScale) = False Then Return

        ' When x is positive the image is narrower than the panel (pillarbox), so only the left
        ' and right strips are blanked. Otherwise the strips above and below are blanked.
        If iX > 0 Then
            Try
                gr.FillRectangle(Brushes.White, 0, 0, iX, pnl.Height)
                gr.FillRectangle(Brushes.White, iX + iW, 0, pnl.Width - (iX + iW), pnl.Height)
            Catch ex As Exception
            End Try
        Else
            Try
                gr.FillRectangle(Brushes.White, 0, 0, pnl.Width, iY)
                gr.FillRectangle(Brushes.White, 0, iY + iH, pnl.Width, pnl.Height - (iY + iH))
            Catch ex As Exception
            End Try
        End If

        ' m_Image.DrawImage receives the destination rectangle, so scaling to panel size happens
        ' there.
        m_Image.DrawImage(gr, iX, iY, iW, iH)

        ' The grid is drawn inside the 20-pixel margin that ImageMetrics reserved above and to the
        ' left of the image. White strips first clear that margin for the labels.
        If m_iGrid > 0 Then
            gr.FillRectangle(Brushes.White, iX, iY - 20, iW, 20)
            gr.FillRectangle(Brushes.White, iX - 20, iY - 20, 20, iH + 20)

            Dim font As Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point)
            Dim sizeX As SizeF = gr.MeasureString("X", font)
            Dim counter As Integer
            Dim fY As Single

            ' Draw the Y axis (numeric) grid
            counter = 1
            fY = CType(iY, Single)
            ' Cell height as a float. For example, iH = 180 with m_iGrid = 4 gives uY = 45, so
            ' rows are labelled 1 to 4, each label vertically centred in its row.
            Dim uY As Single = CType(iH / m_iGrid, Single)
            gr.DrawLine(Pens.Black, CType(iX - 20, Single), fY, CType(iX + iW, Single), fY)
            ' The -1 stops the loop on the bottom edge so that no extra label row is started
            ' there. Floating-point accumulation of uY can still land slightly above or below that
            ' edge.
            Do While fY <= (iY + iH - 1)
                gr.DrawString(counter.ToString(), font, Brushes.Black, iX - 20, _
                    fY + ((uY - sizeX.Height) / 2))
                counter += 1
                fY += uY
                gr.DrawLine(Pens.Black, CType(iX - 20, Single), fY, CType(iX + iW, Single), fY)
            Loop

            ' Draw the X axis (alphabetic) grid
            counter = Asc("A")
            Dim fX As Single = CType(iX, Single)
            Dim uX As Single = CType(iW / m_iGrid, Single)
            gr.DrawLine(Pens.Black, fX, CType(iY - 20, Single), fX, CType(iY + iH, Single))
            Do While fX <= (iX + iW - 1)
                gr.DrawString(Chr(counter), font, Brushes.Black, fX + ((uX - sizeX.Width) / 2), _
                    CType(iY - 20, Single))
                counter += 1
                fX += uX
                gr.DrawLine(Pens.Black, fX, CType(iY - 20, Single), fX, CType(iY + iH, Single))
            Loop

            font.Dispose()
        End If

        ' The caption is drawn as white text in a 15-pixel black band along the bottom edge of the
        ' displayed image.
        If m_szImageCaption.Length > 0 Then
            Dim captionFont As Font = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
            gr.FillRectangle(Brushes.Black, iX, iY + iH - 15, iW, 15)
            gr.DrawString(m_szImageCaption, captionFont, Brushes.White, _
                New RectangleF(iX, iY + iH - 15, iW, 15))
        End If

    End Sub

    ''' <summary>
    ''' Restores the editing defaults: brightness centred, solid fill, circle tool, no grid, no
    ''' caption and the edited flag cleared.
    ''' </summary>
    Public Sub ResetDefaults()
        ResetBrightness()
        m_objSolid.Checked = True
        m_objCircle.Checked = True
        m_bImageEdited = False
        m_szImageCaption = ""
        m_iGrid = 0
    End Sub

    Public Sub ResetBrightness()
        ' 80 is the centre of the 0 to 160 thumb track used by pnlBrightControl_MouseMove, so it
        ' corresponds to BrightLevel 0.
        pnlBrightControl.Left = 80
        m_Image.BrightLevel = 0
    End Sub

    Public ReadOnly Property ImageEdited() As Boolean
        Get
            Return m_bImageEdited
        End Get
    End Property

    Public Sub RedrawPanel()
        ' Paints immediately through a new Graphics object instead of waiting for a Paint event.
        ' It is disposed right after use.
        Dim gr As Graphics = pnl.CreateGraphics()
        DrawImage(gr)
        gr.Dispose()
    End Sub

    ''' <summary>
    ''' Fits the image into pnl while keeping its aspect ratio. Example: panel 400x300 and image
    ''' 800x400 give w = 400 and h = 200, which fits, so x = 0, y = 50 and Scale = 2. With a grid
    ''' the rectangle is shifted 20 right and down and shrunk 20 each way (x = 20, y = 70, w = 380,
    ''' h = 180), and Scale becomes 800/380.
    ''' </summary>
    Private Function ImageMetrics(ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer, _
                ByRef Scale As Double) As Boolean
        ' X,Y,W,H are the coordinates and dimensions of the ACTUAL picture in PNL (pass-by-refs). The Scale is the factor
        ' used to convert panel COORDINATES to the full size image.  Return False if something goes wrong

        Static bRepeatErr As Boolean = False
        Try

            If m_Image Is Nothing Then Return False
            ' A zero dimension would make the aspect ratio or the scale divide by zero, so the
            ' function reports failure instead.
            If m_Image.Width = 0 Or m_Image.Height = 0 Then Return False

            'Scale the image to fill the panel's width; then see if it fits vertically
            w = pnl.Width
            ' Fit to width first. The taller-than-panel branch then refits to height and centres
            ' the image horizontally.
            h = CType(w * (m_Image.Height / m_Image.Width), Integer)
            If h > pnl.Height Then  'Case the image is taller than the panel
                h = pnl.Height
                w = CType(h * (m_Image.Width / m_Image.Height), Integer)
                y = 0
                x = CType((pnl.Width - w) / 2, Integer)
            Else
                x = 0
                y = CType((pnl.Height - h) / 2, Integer)
            End If

            If m_iGrid > 0 Then
                x += 20
                y += 20
                w -= 20
                h -= 20
            End If

            'Finally, must find the scale factor between panel and image (assume same for both W and H)
            Scale = m_Image.Width / w
        Catch ex As Exception
            ' Builds a diagnostic message. The nested Try keeps a second failure while reading
            ' sizes from stopping the message.
            Dim sDetails As String = "An error occurred calculating image metrics.  The error was: " & ex.Message & vbCrLf & vbCrLf
            Try
                sDetails &= "Image width: " & m_Image.Width & vbCrLf
                sDetails &= "Image height: " & m_Image.Height & vbCrLf
                sDetails &= "Panel width: " & pnl.Width & vbCrLf
                sDetails &= "Panel height: " & pnl.Height
            Catch ex2 As Exception
            End Try

            ' bRepeatErr is a Static local, so the error box appears at most once per form
            ' instance; later failures just return False.
            If bRepeatErr = False Then
                bRepeatErr = True
                modUtilsBase.ShowMessageBox(sDetails, MsgBoxStyle.Critical, "Error")
            End If

            Return False
        End Try

        'Ok!
        Return True
    End Function

    ''' <summary>
    ''' Repaints directly on resize. Any drawing exception is swallowed.
    ''' </summary>
    Private Sub frmImageEdit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim gr As Graphics
        gr = pnl.CreateGraphics()
        Try
            DrawImage(gr)
        Catch ex As Exception
        End Try
        gr.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the gesture mode. A press inside the selected object's square starts a resize near its
    ''' left or right edge, or a drag elsewhere. Any other press starts a new object, or a crop when
    ''' the Crop tool is checked.
    ''' </summary>
    Private Sub pnl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnl.MouseDown
        ' Focusing the panel lets the form's KeyUp handler receive the Delete key afterwards.
        pnl.Focus()
        Dim bNewObject As Boolean = True
        If m_Image.SelectedObject <> -1 Then 'There is a selected object; need to check if we're clicking this object
            Dim x As Integer, y As Integer, w As Integer, h As Integer, Scale As Double
            If ImageMetrics(x, y, w, h, Scale) = False Then Exit Sub
            ' Panel to image pixels: subtract the image offset, then multiply by Scale. The hit
            ' test treats every object as a square of side ObjectSize.
            Dim iCursorX As Integer = CType((e.X - x) * Scale, Integer)
            Dim iCursorY As Integer = CType((e.Y - y) * Scale, Integer)
            If (iCursorX >= m_Image.ObjectX(m_Image.SelectedObject)) And (iCursorX <= _
                    m_Image.ObjectX(m_Image.SelectedObject) + m_Image.ObjectSize(m_Image.SelectedObject)) And _
                    (iCursorY >= m_Image.ObjectY(m_Image.SelectedObject)) And (iCursorY <= _
                    m_Image.ObjectY(m_Image.SelectedObject) + m_Image.ObjectSize(m_Image.SelectedObject)) Then
                bNewObject = False
                'Depending on where the click is (near the right or left edge) -> start resizing; 
                '   else -> start dragging
                If iCursorX >= m_Image.ObjectX(m_Image.SelectedObject) + m_Image.ObjectSize(m_Image.SelectedObject) - 5 Then
                    'resizing this object...
                    m_eMouseMode = MouseModeEnum.SizeObject
                    ' Resizing from the right edge anchors the rubberband at the object's left
                    ' edge, converted back to panel coordinates (image / Scale + offset).
                    m_StartPoint.X = CType(m_Image.ObjectX(m_Image.SelectedObject) / Scale + x, Integer)
                    m_StartPoint.Y = CType(m_Image.ObjectY(m_Image.SelectedObject) / Scale + y, Integer)
                    m_PrevPoint.X = m_StartPoint.X
                    m_PrevPoint.Y = m_StartPoint.Y
                ElseIf iCursorX <= m_Image.ObjectX(m_Image.SelectedObject) + 5 Then
                    'resizing this object...
                    m_eMouseMode = MouseModeEnum.SizeObject
                    ' Resizing from the left edge anchors at the object's right edge, so the
                    ' square grows or shrinks from the side being grabbed.
                    m_StartPoint.X = CType((m_Image.ObjectX(m_Image.SelectedObject) + m_Image.ObjectSize(m_Image.SelectedObject)) / Scale + x, Integer)
                    m_StartPoint.Y = CType(m_Image.ObjectY(m_Image.SelectedObject) / Scale + y, Integer)
                    m_PrevPoint.X = m_StartPoint.X
                    m_PrevPoint.Y = m_StartPoint.Y
                Else
                    'dragging this object...
                    m_eMouseMode = MouseModeEnum.DragObject
                    m_StartPoint.X = e.X
                    m_StartPoint.Y = e.Y
                    m_PrevPoint.X = e.X
                    m_PrevPoint.Y = e.Y
                    'Need to draw initial rubberband on screen
                    Dim half As Integer = CType(m_Image.ObjectSize(m_Image.SelectedObject) / Scale / 2, Integer)
                    DrawRubberband(m_StartPoint.X - half, m_StartPoint.Y - half, half * 2, half * 2)
                End If
            End If
        End If
        If bNewObject = True Then
            If (m_objCrop.Checked = True) Then
                m_eMouseMode = MouseModeEnum.CropObject
            Else
                m_eMouseMode = MouseModeEnum.NewObject
            End If
            m_StartPoint.X = e.X
            m_StartPoint.Y = e.Y
            m_PrevPoint.X = e.X
            m_PrevPoint.Y = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Always draws a square: its height is forced to |w|, with the sign taken from h so the frame
    ''' still opens up or down. Example: w = -30 and h = 12 give a frame 30 tall below and 30 wide
    ''' to the left of the anchor. DrawReversibleFrame inverts screen pixels, so drawing the same
    ''' frame twice erases it. This is why callers redraw the old frame before moving.
    ''' </summary>
    Private Sub DrawRubberband(ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
        Dim ptScreen As Point
        ' DrawReversibleFrame works in screen coordinates, so the panel point is converted first.
        ptScreen = pnl.PointToScreen(New Point(x, y))
        Dim rectScreen As Rectangle
        Dim offset As Integer
        If h >= 0 And w >= 0 Then offset = w
        If h >= 0 And w < 0 Then offset = -w
        If h < 0 And w < 0 Then offset = w
        If h < 0 And w >= 0 Then offset = -w
        rectScreen = New Rectangle(ptScreen.X, ptScreen.Y, w, offset)
        ControlPaint.DrawReversibleFrame(rectScreen, Color.Black, FrameStyle.Dashed)
    End Sub

    ''' <summary>
    ''' Same reversible frame, but with the true width and height, giving the free rectangle that
    ''' crop selection needs.
    ''' </summary>
    Private Sub DrawRubberbandTrueWH(ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
        Dim ptScreen As Point
        ptScreen = pnl.PointToScreen(New Point(x, y))
        'Pass the ACTUAL width/height values for "w" and "h" below (not "fixed" like in DrawRubberband)
        Dim rectScreen As Rectangle = New Rectangle(ptScreen.X, ptScreen.Y, w, h)
        ControlPaint.DrawReversibleFrame(rectScreen, Color.Black, FrameStyle.Dashed)
    End Sub

    Private Sub pnl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnl.MouseMove
        ' With the left button held, erase the previous frame and draw a new one for the current
        ' mode. With no button held, only update the cursor shape.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Being drawn, dragged or resized 
            If m_eMouseMode = MouseModeEnum.NewObject Or m_eMouseMode = MouseModeEnum.SizeObject Then
                DrawRubberband(m_StartPoint.X, m_StartPoint.Y, m_PrevPoint.X - m_StartPoint.X, m_PrevPoint.Y - m_StartPoint.Y)
                m_PrevPoint.X = e.X
                m_PrevPoint.Y = e.Y
                DrawRubberband(m_StartPoint.X, m_StartPoint.Y, m_PrevPoint.X - m_StartPoint.X, m_PrevPoint.Y - m_StartPoint.Y)
            ElseIf m_eMouseMode = MouseModeEnum.CropObject Then
                DrawRubberbandTrueWH(m_StartPoint.X, m_StartPoint.Y, m_PrevPoint.X - m_StartPoint.X, m_PrevPoint.Y - m_StartPoint.Y)
                m_PrevPoint.X = e.X
                m_PrevPoint.Y = e.Y
                DrawRubberbandTrueWH(m_StartPoint.X, m_StartPoint.Y, m_PrevPoint.X - m_StartPoint.X, m_PrevPoint.Y - m_StartPoint.Y)
            Else
                ' Drag mode moves a fixed-size square whose centre follows the cursor, keeping
                ' that centre in m_StartPoint.
                Dim x As Integer, y As Integer, w As Integer, h As Integer, Scale As Double
                If ImageMetrics(x, y, w, h, Scale) = False Then Exit Sub
                Dim half As Integer = CType(m_Image.ObjectSize(m_Image.SelectedObject) / Scale / 2, Integer)
                DrawRubberband(m_StartPoint.X - half, m_StartPoint.Y - half, half * 2, half * 2)
                m_StartPoint.X = e.X
                m_StartPoint.Y = e.Y
                DrawRubberband(m_StartPoint.X - half, m_StartPoint.Y - half, half * 2, half * 2)
            End If
        Else
            'Change the mouse cursor...
            If m_Image.SelectedObject <> -1 Then
                Dim x As Integer, y As Integer, w As Integer, h As Integer, Scale As Double
                If ImageMetrics(x, y, w, h, Scale) = False Then Exit Sub
                Dim iCursorX As Integer = CType((e.X - x) * Scale, Integer)
                Dim iCursorY As Integer = CType((e.Y - y) * Scale, Integer)
                If (iCursorX >= m_Image.ObjectX(m_Image.SelectedObject)) And (iCursorX <= _
                        m_Image.ObjectX(m_Image.SelectedObject) + m_Image.ObjectSize(m_Image.SelectedObject)) And _
                        (iCursorY >= m_Image.ObjectY(m_Image.SelectedObject)) And (iCursorY <= _
                        m_Image.ObjectY(m_Image.SelectedObject) + m_Image.ObjectSize(m_Image.SelectedObject)) Then
                    If iCursorX >= m_Image.ObjectX(m_Image.SelectedObject) + m_Image.ObjectSize(m_Image.SelectedObject) - 5 Then
                        pnl.Cursor = Cursors.VSplit
                    ElseIf iCursorX <= m_Image.ObjectX(m_Image.SelectedObject) + 5 Then
                        pnl.Cursor = Cursors.VSplit
                    Else
                        pnl.Cursor = Cursors.SizeAll
                    End If

                Else
                    pnl.Cursor = Cursors.Default
                End If
            Else
                pnl.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits the gesture in image pixels and always ends with RedrawPanel. If ImageMetrics fails,
    ''' the handler exits before erasing any rubberband.
    ''' </summary>
    Private Sub pnl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnl.MouseUp
        Dim x As Integer, y As Integer, w As Integer, h As Integer, Scale As Double
        Dim iCX As Integer, iCY As Integer, iCW As Integer, iCH As Integer
        If ImageMetrics(x, y, w, h, Scale) = False Then Exit Sub
        If m_eMouseMode = MouseModeEnum.NewObject Then
            ' Erases the last rubberband frame, because the full repaint follows at the end.
            DrawRubberband(m_StartPoint.X, m_StartPoint.Y, m_PrevPoint.X - m_StartPoint.X, m_PrevPoint.Y - m_StartPoint.Y)
            Dim lColor As Integer = ColorPick
            Dim iAlpha As Integer
            ' Same level-to-alpha table as TB_ToolClick, and the reverse table below maps these
            ' alphas back to levels. If TransparencyLevel matches no case, iAlpha stays 0.
            Select Case TransparencyLevel
                Case 0 : iAlpha = &HFE
                Case 1 : iAlpha = &HBE
                Case 2 : iAlpha = &H96
                Case 3 : iAlpha = &H7F
                Case 4 : iAlpha = &H3F
            End Select
            Dim iType As Integer = DrawObjectType
            ' Only horizontal travel over 10 panel pixels counts as a drawn shape. The side length
            ' is the horizontal extent, matching the square rubberband.
            If Math.Abs(m_StartPoint.X - m_PrevPoint.X) > 10 Then
                If m_PrevPoint.Y >= m_StartPoint.Y And m_PrevPoint.X >= m_StartPoint.X Then
                    iCY = CType((m_StartPoint.Y - y) * Scale, Integer)
                    iCX = CType((m_StartPoint.X - x) * Scale, Integer)
                    iCH = CType((m_PrevPoint.X - m_StartPoint.X) * Scale, Integer)
                ElseIf m_PrevPoint.Y >= m_StartPoint.Y And m_PrevPoint.X < m_StartPoint.X Then
                    iCY = CType((m_StartPoint.Y - y) * Scale, Integer)
                    iCX = CType((m_StartPoint.X - (m_StartPoint.X - m_PrevPoint.X) - x) * Scale, Integer)
                    iCH = CType((m_StartPoint.X - m_PrevPoint.X) * Scale, Integer)
                ElseIf m_PrevPoint.Y < m_StartPoint.Y And m_PrevPoint.X >= m_StartPoint.X Then
                    iCY = CType((m_StartPoint.Y - (m_PrevPoint.X - m_StartPoint.X) - y) * Scale, Integer)
                    iCX = CType((m_PrevPoint.X - (m_PrevPoint.X - m_StartPoint.X) - x) * Scale, Integer)
                    iCH = CType((m_PrevPoint.X - m_StartPoint.X) * Scale, Integer)
                Else
                    iCY = CType((m_StartPoint.Y - (m_StartPoint.X - m_PrevPoint.X) - y) * Scale, Integer)
                    iCX = CType((m_PrevPoint.X - x) * Scale, Integer)
                    iCH = CType((m_StartPoint.X - m_PrevPoint.X) * Scale, Integer)
                End If
                m_Image.AddObject(iType, iCX, iCY, iAlpha, lColor, iCH)
                m_bImageEdited = True
            Else
                'Must first determine if he has clicked ON an existing object, else draw new object with this size and type
                Dim SelectedObject As Integer = m_Image.SelectedObject
                iCX = CType((e.X - x) * Scale, Integer)
                iCY = CType((e.Y - y) * Scale, Integer)
                m_Image.SelectObject(iCX, iCY)
                If m_Image.SelectedObject <> -1 Then
                    'already has chosen a dragged/resized object, update the drawing tool settings to match that object
                    ColorPick = m_Image.ObjectColor(m_Image.SelectedObject)
                    Select Case m_Image.ObjectAlpha(m_Image.SelectedObject)
                        Case &H3F : TransparencyLevel = 4
                        Case &H7F : TransparencyLevel = 3
                        Case &H96 : TransparencyLevel = 2
                        Case &HBE : TransparencyLevel = 1
                        Case &HFE : TransparencyLevel = 0
                    End Select
                ElseIf SelectedObject = -1 Then
                    'just add a new object in this clicked-on location...
                    iCH = CType(m_Image.Width * _DEFAULTSIZE, Integer)
                    ' Places the click point on the corner that matches the shape type: 0
                    ' top-left, 1 top-right, 2 bottom-left, 3 bottom-right, and 4 to 7 centred.
                    ' For example, type 3 clicked at image (300,200) with side 80 gets its corner
                    ' at (220,120).
                    Select Case iType
                        Case 0
                            iCX = CType((e.X - x) * Scale, Integer)
                            iCY = CType((e.Y - y) * Scale, Integer)
                        Case 1
                            iCX = CType(((e.X - x) * Scale) - iCH, Integer)
                            iCY = CType((e.Y - y) * Scale, Integer)
                        Case 2
                            iCX = CType((e.X - x) * Scale, Integer)
                            iCY = CType(((e.Y - y) * Scale) - iCH, Integer)
                        Case 3
                            iCX = CType(((e.X - x) * Scale) - iCH, Integer)
                            iCY = CType(((e.Y - y) * Scale) - iCH, Integer)
                        Case 4, 5, 6, 7
                            iCX = CType(((e.X - x) * Scale) - (iCH / 2), Integer)
                            iCY = CType(((e.Y - y) * Scale) - (iCH / 2), Integer)
                    End Select
                    m_Image.AddObject(iType, iCX, iCY, iAlpha, lColor, iCH)
                    m_bImageEdited = True
                End If
            End If
        ElseIf m_eMouseMode = MouseModeEnum.SizeObject Then
            DrawRubberband(m_StartPoint.X, m_StartPoint.Y, m_PrevPoint.X - m_StartPoint.X, m_PrevPoint.Y - m_StartPoint.Y)
            ' The new side is the horizontal distance from the anchor, and sizes of 10 image
            ' pixels or less are ignored. When the release is left of the anchor, the left edge
            ' also moves to the release point.
            iCW = CType(Math.Abs((m_StartPoint.X - m_PrevPoint.X) * Scale), Integer)
            If iCW > 10 Then m_Image.ObjectSize(m_Image.SelectedObject) = iCW
            If m_PrevPoint.X < m_StartPoint.X Then
                iCX = CType((e.X - x) * Scale, Integer)
                m_Image.ObjectX(m_Image.SelectedObject) = iCX
            End If
        ElseIf m_eMouseMode = MouseModeEnum.DragObject Then
            Dim half As Integer = CType(m_Image.ObjectSize(m_Image.SelectedObject) / Scale / 2, Integer)
            DrawRubberband(m_StartPoint.X - half, m_StartPoint.Y - half, half * 2, half * 2)
            ' The object is re-centred on the release point, so its top-left corner is the cursor
            ' minus half its side.
            iCX = CType((e.X - x) * Scale, Integer)
            iCY = CType((e.Y - y) * Scale, Integer)
            m_Image.ObjectX(m_Image.SelectedObject) = CType(iCX - m_Image.ObjectSize(m_Image.SelectedObject) / 2, Integer)
            m_Image.ObjectY(m_Image.SelectedObject) = CType(iCY - m_Image.ObjectSize(m_Image.SelectedObject) / 2, Integer)
        ElseIf m_eMouseMode = MouseModeEnum.CropObject Then
            DrawRubberbandTrueWH(m_StartPoint.X, m_StartPoint.Y, m_PrevPoint.X - m_StartPoint.X, m_PrevPoint.Y - m_StartPoint.Y)
            ' Origin and extent are passed in image pixels. The extent is the raw signed drag, so
            ' it is negative when the drag went up or left.
            m_Image.CropImage(CType((m_StartPoint.X - x) * Scale, Integer), CType((m_StartPoint.Y - y) * Scale, Integer), _
                CType((m_PrevPoint.X - m_StartPoint.X) * Scale, Integer), CType((m_PrevPoint.Y - m_StartPoint.Y) * Scale, Integer))
            m_bImageEdited = True
        End If
        RedrawPanel()
    End Sub

    ''' <summary>
    ''' Recentres the thumb under the cursor (e.X is relative to the thumb) and clamps Left to 0 to
    ''' 160. Example: Left 80, width 10, e.X 25 gives 100.
    ''' </summary>
    Private Sub pnlBrightControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBrightControl.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Move brightness control as long as it's within the track's limits
            Dim x As Integer = CType(pnlBrightControl.Left + (e.X - pnlBrightControl.Width / 2), Integer)
            If x < 0 Then
                x = 0
            ElseIf x > 160 Then
                x = 160
            End If
            pnlBrightControl.Left = x
        End If
    End Sub

    Private Sub pnlBrightControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBrightControl.MouseUp
        ' Maps the thumb position to a brightness level from -80 to 80, with 80 meaning no change.
        ' A thumb at 100 gives level 20.
        m_Image.BrightLevel = pnlBrightControl.Left - 80
        RedrawPanel()
    End Sub

    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        If m_bNoCascade = True Then Exit Sub
        Select Case e.Tool.Key
            Case "Rotate"
                m_Image.Rotate()
                RedrawPanel()
                ' Rotate and flip act on the whole image and mark it edited. Delete does not
                ' change the edited flag.
                m_bImageEdited = True
            Case "Flip Horizontal"
                m_Image.FlipHorizontal()
                RedrawPanel()
                m_bImageEdited = True
            Case "Flip Vertical"
                m_Image.FlipVertical()
                RedrawPanel()
                m_bImageEdited = True
            Case "Delete"
                If m_Image.SelectedObject = -1 Then
                    modUtilsBase.ShowMessageBox("You must first select an object to delete", MsgBoxStyle.Exclamation, "OK")
                Else
                    m_Image.DeleteObject(m_Image.SelectedObject)
                    m_Image.SelectedObject = -1
                    RedrawPanel()
                End If
            ' Transparency buttons always set the level used for new objects. When an object is
            ' selected, its alpha is updated to match and the panel is repainted.
            Case "Solid", "25% Transparent", "40% Transparent", "50% Transparent", "75% Transparent"
                If m_Image.SelectedObject <> -1 Then
                    'Also set the transparent level of the selected object (if there is one) or add as the new default level
                    ' for newly created objects
                    Select Case TransparencyLevel
                        Case 0 : m_Image.ObjectAlpha(m_Image.SelectedObject) = &HFE
                        Case 1 : m_Image.ObjectAlpha(m_Image.SelectedObject) = &HBE
                        Case 2 : m_Image.ObjectAlpha(m_Image.SelectedObject) = &H96
                        Case 3 : m_Image.ObjectAlpha(m_Image.SelectedObject) = &H7F
                        Case 4 : m_Image.ObjectAlpha(m_Image.SelectedObject) = &H3F
                    End Select
                    RedrawPanel()
                End If
        End Select
    End Sub

    Public ReadOnly Property ImageObject() As ImagingSupport
        Get
            Return m_Image
        End Get
    End Property

    ''' <summary>
    ''' The getter checks buttons in a fixed order. If none is checked it returns the Integer
    ''' default 0, the same value as Solid. The setter ignores values outside 0 to 4.
    ''' </summary>
    Public Property TransparencyLevel() As Integer
        Get
            If m_objSolid.Checked Then
                Return 0
            ElseIf m_objTrans25.Checked Then
                Return 1
            ElseIf m_objTrans40.Checked Then
                Return 2
            ElseIf m_objTrans50.Checked Then
                Return 3
            ElseIf m_objTrans75.Checked Then
                Return 4
            End If
        End Get
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 : m_objSolid.Checked = True
                Case 1 : m_objTrans25.Checked = True
                Case 2 : m_objTrans40.Checked = True
                Case 3 : m_objTrans50.Checked = True
                Case 4 : m_objTrans75.Checked = True
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 0 to 3 are the arrows, 4 to 7 the filled and outline shapes, and 8 is crop. pnl_MouseUp
    ''' relies on 0 to 7 when it positions click-created objects. If no tool is checked, the getter
    ''' returns 0.
    ''' </summary>
    Public Property DrawObjectType() As Integer
        Get
            If m_objArrowUpLeft.Checked Then
                Return 0
            ElseIf m_objArrowUpRight.Checked Then
                Return 1
            ElseIf m_objArrowDownLeft.Checked Then
                Return 2
            ElseIf m_objArrowDownRight.Checked Then
                Return 3
            ElseIf m_objFillRectangle.Checked Then
                Return 4
            ElseIf m_objFillCircle.Checked Then
                Return 5
            ElseIf m_objRectangle.Checked Then
                Return 6
            ElseIf m_objCircle.Checked Then
                Return 7
            ElseIf m_objCrop.Checked Then
                Return 8
            End If
        End Get
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0 : m_objArrowUpLeft.Checked = True
                Case 1 : m_objArrowUpRight.Checked = True
                Case 2 : m_objArrowDownLeft.Checked = True
                Case 3 : m_objArrowDownRight.Checked = True
                Case 4 : m_objFillRectangle.Checked = True
                Case 5 : m_objFillCircle.Checked = True
                Case 6 : m_objRectangle.Checked = True
                Case 7 : m_objCircle.Checked = True
                Case 8 : m_objCrop.Checked = True
            End Select
        End Set
    End Property

    Public Property ColorPick() As Integer
        Get
            Dim rgb As Color = m_objColor.SelectedColor
            ' Colours are passed to ImagingSupport as Win32 integer colour values, and the setter
            ' converts them back for the picker.
            Return System.Drawing.ColorTranslator.ToWin32(rgb)
        End Get
        Set(ByVal Value As Integer)
            Dim col As Color = System.Drawing.ColorTranslator.FromWin32(Value)
            m_objColor.SelectedColor = col
        End Set
    End Property

    Private Sub frmImageEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

    End Sub

    ''' <summary>
    ''' The Delete key removes the selected object and clears the selection. Unlike the toolbar
    ''' Delete, it does not first check for a selection.
    ''' </summary>
    Private Sub frmImageEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.Delete Then
            m_Image.DeleteObject(m_Image.SelectedObject)
            m_Image.SelectedObject = -1
            RedrawPanel()
        End If
    End Sub

    Private Sub TB_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TB.ToolValueChanged
        If m_bNoCascade = True Then Exit Sub
        Select Case e.Tool.Key
            Case "Color"
                ' A colour change also recolours the selected object, if there is one. Otherwise
                ' it only sets the colour for new objects.
                If m_Image.SelectedObject <> -1 Then
                    m_Image.ObjectColor(m_Image.SelectedObject) = ColorPick
                    RedrawPanel()
                End If
        End Select
    End Sub

    Public Property Grid() As Integer
        Get
            Return m_iGrid
        End Get
        Set(ByVal Value As Integer)
            ' No repaint happens here. The new grid count shows on the next DrawImage, and it also
            ' changes ImageMetrics and so all coordinate conversion.
            m_iGrid = Value
        End Set
    End Property

    Public Property ImageCaption() As String
        Get
            Return m_szImageCaption
        End Get
        Set(ByVal Value As String)
            ' As with Grid, the caption shows only on the next paint or RedrawPanel.
            m_szImageCaption = Value
        End Set
    End Property

End Class
