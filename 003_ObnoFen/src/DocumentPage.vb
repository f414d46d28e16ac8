' Records drawing operations for one page as a list of small objects and replays them onto a
' Graphics surface later. Each public Draw* method copies its arguments into a matching object
' class (text, image, line, rectangle, Code 39 barcode or QR code) and appends it to aObjects.
' Draw then walks that list in insertion order and calls each object's own Draw, so later objects
' paint over earlier ones. Text objects holding the placeholder "[Page]" are rewritten for the
' page number during Draw and restored afterwards.
Imports ObnoFen.ModGPIPlusRoutines
Imports System.ComponentModel
Imports C1.Win.C1BarCode

Public Class DocumentPage
    ''' <summary>
    ''' Holds the recorded page objects in the order the Draw* methods added them; entries are of
    ''' mixed types and are dispatched by type in Draw.
    ''' </summary>
    Private aObjects As New ArrayList
    ''' <summary>
    ''' Chooses how RectObjectStruct.Draw renders: eNone draws nothing at all, not even the fill,
    ''' eNormal draws a filled square-cornered rectangle, and eRounded goes through DrawRoundRect.
    ''' </summary>
    Enum RectBorderType As Integer
        eNone = 0
        eNormal = 1
        eRounded = 2
    End Enum

    ''' <summary>
    ''' Text drawn into a box; Left, Top, width and height are in the target Graphics' units,
    ''' FontSize is in points and FontColor is a Win32 colour integer.
    ''' </summary>
    Public Class TextObjectStruct

        Public TextString As String
        Public Align As IDocumentPageBuild.FontAlign
        Public VerticalAlign As IDocumentPageBuild.VerticalAlign
        Public Left As Single
        Public Top As Single
        Public width As Single
        Public height As Single
        Public FontName As String
        Public FontBold As Boolean
        Public FontItalic As Boolean
        Public FontUnderline As Boolean
        Public FontSize As Integer
        Public FontColor As Integer
        Public WrapText As Boolean = False

        Public Sub Draw(ByRef gr As Graphics)
            Dim fStl As System.Drawing.FontStyle

            fStl = FontStyle.Regular
            ' The style flags are distinct bits and each is added at most once, so the sums equal
            ' a bitwise Or; for example, bold plus underline gives Bold Or Underline.
            If FontBold Then fStl = CType((fStl + System.Drawing.FontStyle.Bold), FontStyle)
            If FontItalic Then fStl = CType((fStl + System.Drawing.FontStyle.Italic), FontStyle)
            If FontUnderline Then fStl = CType((fStl + System.Drawing.FontStyle.Underline), FontStyle)

            Dim font As Font = New System.Drawing.Font(FontName, FontSize, fStl, GraphicsUnit.Point)
            Dim br As System.Drawing.Brush
            Dim clr As Color
            ' Pure white, compared by its Win32 value, is replaced by RGB 254,254,254, so such
            ' text is never drawn in exactly white; every other value is converted as given.
            If FontColor = System.Drawing.ColorTranslator.ToWin32(Color.White) Then
                clr = System.Drawing.Color.FromArgb(254, 254, 254)
            Else
                clr = ColorTranslator.FromWin32(FontColor)
            End If
            br = New System.Drawing.SolidBrush(clr)
            ' The layout box grows by one unit above and below: Top moves up 1 and height grows by
            ' 2, so Top 10 with height 20 gives a box from 9 to 31.
            Dim rec As New RectangleF(Left, Top - 1, width, height + 2)
            Dim sf As StringFormat
            ' Wrapped text uses FitBlackBox and may break onto several lines. Unwrapped text
            ' containing a carriage return gets LineLimit, so only lines that fit fully are shown.
            ' Single-line unwrapped text is NoWrap and NoClip, so it can spill beyond the box.
            If WrapText Then
                sf = New StringFormat(StringFormatFlags.FitBlackBox)
            Else
                If TextString.Contains(vbCr) Then
                    sf = New StringFormat(StringFormatFlags.LineLimit)
                Else
                    sf = New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
                End If
            End If
            Select Case VerticalAlign
                Case IDocumentPageBuild.VerticalAlign.eTop
                    sf.LineAlignment = StringAlignment.Near
                Case IDocumentPageBuild.VerticalAlign.eCenter
                    sf.LineAlignment = StringAlignment.Center
                Case IDocumentPageBuild.VerticalAlign.eBottom
                    sf.LineAlignment = StringAlignment.Far
            End Select

            ' An Align value outside these three leaves StringFormat's default Near alignment.
            If Align = IDocumentPageBuild.FontAlign.eLeft Then
                sf.Alignment = StringAlignment.Near
            ElseIf Align = IDocumentPageBuild.FontAlign.eRight Then
                sf.Alignment = StringAlignment.Far
            ElseIf Align = IDocumentPageBuild.FontAlign.eCenter Then
                sf.Alignment = StringAlignment.Center
            End If

            gr.DrawString(TextString, font, br, rec, sf)
            ' The font, brush and StringFormat are created on each call and disposed here, so
            ' repeated page draws do not keep GDI+ objects alive.
            font.Dispose()
            font = Nothing

            br.Dispose()
            br = Nothing

            sf.Dispose()
            sf = Nothing

        End Sub
        
    End Class

    ''' <summary>
    ''' Image placed in a destination box; the Trim values are margins cut from the source image, in
    ''' hundredths of an inch as the conversion in Draw treats them.
    ''' </summary>
    Public Class ImageObjectStruct
        Public ImageObj As System.Drawing.Image
        Public Left As Single
        Public Top As Single
        Public width As Single
        Public height As Single
        Public TrimLeft As Single
        Public TrimTop As Single
        Public TrimWidth As Single
        Public TrimHeight As Single

        Public Sub Draw(ByRef gr As Graphics)

            Dim irect As RectangleF
            Dim rect As RectangleF
            Dim SrcTrimLeft As Single
            Dim SrcTrimWidth As Single
            Dim SrcTrimTop As Single
            Dim SrcTrimHeight As Single

            ' With every trim zero, the whole image is stretched into the destination box.
            If TrimLeft = 0 And TrimTop = 0 And TrimWidth = 0 And TrimHeight = 0 Then
                gr.DrawImage(ImageObj, Left, Top, width, height)
            Else
                'trimmed image
                SrcTrimLeft = TrimLeft / 100 * ImageObj.HorizontalResolution
                SrcTrimWidth = TrimWidth / 100 * ImageObj.HorizontalResolution
                SrcTrimTop = TrimTop / 100 * ImageObj.VerticalResolution
                SrcTrimHeight = TrimHeight / 100 * ImageObj.VerticalResolution

                ' Trims are converted from hundredths of an inch to source pixels through the
                ' image's DPI. TrimLeft and TrimTop cut from the left and top, while TrimWidth and
                ' TrimHeight cut from the right and bottom. Example: a 400 px wide image at 96 DPI
                ' with TrimLeft 50 and TrimWidth 50 loses 48 px on each side, giving a source
                ' rectangle at x 48 with width 304.
                irect = New RectangleF(SrcTrimLeft, SrcTrimTop, ImageObj.Width - SrcTrimLeft - SrcTrimWidth, ImageObj.Height - SrcTrimTop - SrcTrimHeight)

                rect = New RectangleF(Left, Top, width, height)

                ' The source rectangle is interpreted in the Graphics' current PageUnit.
                gr.DrawImage(ImageObj, rect, irect, gr.PageUnit)

            End If
        End Sub
    End Class

    Public Class LineObjectStruct

        Public Clr As Integer
        Public x As Single
        Public y As Single
        Public X2 As Single
        Public Y2 As Single
        Public width As Single

        Public Sub Draw(ByRef gr As Graphics)

            Dim pen As System.Drawing.Pen

            ' width is treated as 1/96-inch units and scaled to the device's horizontal DPI; for
            ' example, width 1 on a 300 DPI device gives a pen 3.125 units wide.
            pen = New System.Drawing.Pen(ColorTranslator.FromWin32(Clr), width / 96 * gr.DpiX)
            gr.DrawLine(pen, x, y, X2, Y2)
            pen.Dispose()
            pen = Nothing

        End Sub
    End Class

    Public Class RectObjectStruct

        Public BorderType As RectBorderType
        Public BorderClr As Integer
        Public BackClr As Integer
        Public x As Single
        Public y As Single
        Public width As Single
        Public height As Single
        Public LineWidth As Single

        Public Sub Draw(ByRef gr As Graphics)

            Dim pen As System.Drawing.Pen
            Dim brush As System.Drawing.SolidBrush

            ' eNone returns before any pen or brush is made, so a rectangle added with
            ' IncludeFrame False leaves no mark, background fill included.
            If BorderType = RectBorderType.eNone Then Return

            ' LineWidth is scaled the same way as a line's width: 1/96-inch units times the device
            ' DPI.
            pen = New System.Drawing.Pen(ColorTranslator.FromWin32(BorderClr), LineWidth / 96 * gr.DpiX)
            brush = New System.Drawing.SolidBrush(ColorTranslator.FromWin32(BackClr))
            ' For eNormal, the fill is painted first and the outline over it, and a zero pen width
            ' skips the outline. Every other border type hands the pen, the brush and a 0.07
            ' factor to DrawRoundRect.
            If BorderType = RectBorderType.eNormal Then
                gr.FillRectangle(brush, x, y, width, height)
                If pen.Width > 0 Then gr.DrawRectangle(pen, x, y, width, height)
            Else
                'rounded rect
                DrawRoundRect(gr, pen, x, y, width, height, 0.07!, brush)
            End If
            pen.Dispose()
            pen = Nothing
            brush.Dispose()
            brush = Nothing

        End Sub
    End Class

    ''' <summary>
    ''' Code 39 barcode with its text printed character by character underneath; X, Text and H are
    ''' fixed at construction, and only Y can be changed afterwards.
    ''' </summary>
    Public Class BarcodeObjectStruct

        Private m_X As Single
        Private m_Y As Single
        Private m_Text As String
        Private m_H As Single

        Public ReadOnly Property Text() As String
            Get
                Return m_Text
            End Get
        End Property

        Public ReadOnly Property X() As Single
            Get
                Return m_X
            End Get
        End Property

        Public Property Y() As Single
            Get
                Return m_Y
            End Get
            Set(ByVal Value As Single)
                m_Y = Value
            End Set
        End Property

        Public ReadOnly Property H() As Single
            Get
                Return m_H
            End Get
        End Property

        Public Sub New(ByVal X As Single, ByVal Y As Single, ByVal Text As String, ByVal H As Single)
            m_X = X
            m_Y = Y
            m_Text = Text
            m_H = H

        End Sub

        Public Sub Draw(ByRef gr As Graphics)

            Dim bc As New C1.Win.C1BarCode.C1BarCode
            With bc
                ' The library's own caption is turned off, so the bars come from the generated
                ' image and the text is drawn separately below. The bar settings only shape that
                ' bitmap, whose aspect ratio then sets the drawn width.
                .CodeType = C1.Win.C1BarCode.CodeTypeEnum.Code39Extended
                .ShowText = False
                .BarHeight = 250
                .BarNarrow = 5
                .BarWide = 10
                .Text = m_Text
            End With
            Dim fnt As Font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Regular, GraphicsUnit.Point)
            Dim strsize As SizeF = gr.MeasureString(m_Text, fnt)
            ' The width keeps the generated image's aspect ratio at the full height m_H, while the
            ' bars are drawn m_H minus one text line tall. Example: a 200x100 image with m_H 40
            ' gives w 80, and text measuring 12 high leaves bars 28 tall.
            Dim w As Integer = CInt(m_H * (bc.Image.Width / bc.Image.Height))
            gr.DrawImage(bc.Image, m_X, m_Y, w, m_H - strsize.Height)

            ' The caption starts just below the bars, with y rounded to an integer. Each character
            ' gets an equal slot of w divided by the text length, so w 80 with 8 characters places
            ' one character every 10 units from m_X.
            Dim y As Integer = CInt(m_Y + m_H - strsize.Height)
            Dim x As Single = m_X
            Dim avg As Single = CSng(w / CInt(m_Text.Length))
            For i As Integer = 1 To CInt(m_Text.Length)
                gr.DrawString(Mid(m_Text, i, 1), fnt, Brushes.Black, x, y)
                x += avg
            Next

            fnt.Dispose()
            bc.Dispose()
            bc = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' QR code counterpart of BarcodeObjectStruct: same fields, properties and caption layout, but
    ''' the image comes from C1QRCode.
    ''' </summary>
    Public Class QRCodeObjectStruct

        Private m_X As Single
        Private m_Y As Single
        Private m_Text As String
        Private m_H As Single

        Public ReadOnly Property Text() As String
            Get
                Return m_Text
            End Get
        End Property

        Public ReadOnly Property X() As Single
            Get
                Return m_X
            End Get
        End Property

        Public Property Y() As Single
            Get
                Return m_Y
            End Get
            Set(ByVal Value As Single)
                m_Y = Value
            End Set
        End Property

        Public ReadOnly Property H() As Single
            Get
                Return m_H
            End Get
        End Property

        Public Sub New(ByVal X As Single, ByVal Y As Single, ByVal Text As String, ByVal H As Single)
            m_X = X
            m_Y = Y
            m_Text = Text
            m_H = H

        End Sub

        Public Sub Draw(ByRef gr As Graphics)

            Dim bc As New C1.Win.C1BarCode.C1QRCode
            With bc
                ' SymbolSize and the 50x50 size configure the generated QR image; only its
                ' width-to-height ratio feeds the layout below, where w is derived from m_H as for
                ' barcodes.
                .SymbolSize = 2
                .Height = 50
                .Width = 50
                .Text = m_Text
            End With
            Dim fnt As Font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Regular, GraphicsUnit.Point)
            Dim strsize As SizeF = gr.MeasureString(m_Text, fnt)
            Dim w As Integer = CInt(m_H * (bc.Image.Width / bc.Image.Height))
            gr.DrawImage(bc.Image, m_X, m_Y, w, m_H - strsize.Height)

            ' As with the barcode, the text is spread under the image in equal slots of w divided
            ' by the text length.
            Dim y As Integer = CInt(m_Y + m_H - strsize.Height)
            Dim x As Single = m_X
            Dim avg As Single = CSng(w / CInt(m_Text.Length))
            For i As Integer = 1 To CInt(m_Text.Length)
                gr.DrawString(Mid(m_Text, i, 1), fnt, Brushes.Black, x, y)
                x += avg
            Next

            fnt.Dispose()
            bc.Dispose()
            bc = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Replays every recorded object onto gr in insertion order; with PageNumber 0 or below,
    ''' "[Page]" text is drawn literally.
    ''' </summary>
    Public Sub Draw(ByRef gr As Graphics, ByVal PageNumber As Integer)
        Dim obj As Object

        For Each obj In aObjects
            If TypeOf obj Is TextObjectStruct Then
                Dim TextObj As TextObjectStruct = CType(obj, TextObjectStruct)
                ' A text object whose string is exactly "[Page]" becomes empty on page 1 and "Page
                ' N" on later pages, so PageNumber 3 prints "Page 3". The placeholder is restored
                ' afterwards so the same object can be replayed for the next page.
                If TextObj.TextString = "[Page]" And PageNumber > 0 Then
                    If PageNumber = 1 Then
                        TextObj.TextString = ""
                    Else
                        TextObj.TextString = "Page " & PageNumber.ToString()
                    End If
                    TextObj.Draw(gr)
                    TextObj.TextString = "[Page]"
                Else
                    TextObj.Draw(gr)
                End If
            Else
                ' Other objects are called late-bound, so every list entry must expose
                ' Draw(Graphics). The Draw* methods add only such objects, but anything added
                ' through Objects must follow the same rule.
                obj.Draw(gr)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the live list rather than a copy; changes made through it alter what Draw replays.
    ''' </summary>
    Public ReadOnly Property Objects() As ArrayList
        Get
            Return aObjects
        End Get
    End Property

    ''' <summary>
    ''' Only empties the list; the objects and any images they reference are not disposed here.
    ''' </summary>
    Public Sub Dispose()
        aObjects.Clear()
    End Sub

    ''' <summary>
    ''' Records an image; pass all four trims as zero for no trimming. The arguments are only read,
    ''' although they are declared ByRef.
    ''' </summary>
    Public Sub DrawImage(ByRef ImageObj As Image, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single, ByRef trimLeft As Single, ByRef trimTop As Single, ByRef trimWidth As Single, ByRef trimHeight As Single)
        Dim obj As New ImageObjectStruct

        With obj
            .height = height
            .ImageObj = ImageObj
            .Left = Left
            .Top = Top
            .width = width
            .TrimLeft = trimLeft
            .TrimTop = trimTop
            .TrimWidth = trimWidth
            .TrimHeight = trimHeight
        End With
        aObjects.Add(obj)


    End Sub
    Public Sub DrawLine(ByRef Clr As Integer, ByRef x As Single, ByRef y As Single, ByRef X2 As Single, ByRef Y2 As Single, ByRef width As Single)
        Dim obj As New LineObjectStruct

        With obj
            .Clr = Clr
            .width = width
            .x = x
            .X2 = X2
            .y = y
            .Y2 = Y2

        End With
        aObjects.Add(obj)
    End Sub
    ''' <summary>
    ''' IncludeFrame False stores eNone, which RectObjectStruct.Draw skips entirely, fill included.
    ''' </summary>
    Public Sub DrawRectangle(ByRef BorderClr As Integer, ByRef BackClr As Integer, ByRef x As Single, ByRef y As Single, ByRef width As Single, ByRef height As Single, ByRef LineWidth As Single, ByRef IncludeFrame As Boolean)
        Dim obj As New RectObjectStruct

        With obj
            .BackClr = BackClr
            .BorderClr = BorderClr
            .height = height
            .LineWidth = LineWidth
            If IncludeFrame = False Then
                .BorderType = RectBorderType.eNone
            Else
                .BorderType = RectBorderType.eNormal
            End If
            .width = width
            .x = x
            .y = y
        End With
        aObjects.Add(obj)

    End Sub
    ''' <summary>
    ''' Records a rectangle that is always drawn through the rounded path.
    ''' </summary>
    Public Sub DrawRoundRectangle(ByRef BorderClr As Integer, ByRef BackClr As Integer, ByRef x As Single, ByRef y As Single, ByRef width As Single, ByRef height As Single, ByRef LineWidth As Single)
        Dim obj As New RectObjectStruct

        With obj
            .BackClr = BackClr
            .BorderClr = BorderClr
            .height = height
            .LineWidth = LineWidth
            .BorderType = RectBorderType.eRounded
            .width = width
            .x = x
            .y = y
        End With
        aObjects.Add(obj)
    End Sub
    ''' <summary>
    ''' Records text. A null or empty string is stored as "", and Size is rounded to whole points by
    ''' CInt, which rounds halves to even, so 8.5 gives 8 and 9.5 gives 10.
    ''' </summary>
    Public Sub DrawText(ByRef TextString As String, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single, ByRef Clr As Integer, ByRef Size As Single, ByRef FontName As String, ByRef Bold As Boolean, ByRef Italic As Boolean, ByRef Underline As Boolean, ByRef Align As IDocumentPageBuild.FontAlign, ByRef LineAlign As IDocumentPageBuild.VerticalAlign, ByRef WrapText As Boolean)
        Dim TextString2 As String

        TextString2 = ""
        If String.IsNullOrEmpty(TextString) = False Then TextString2 = TextString

        Dim obj As New TextObjectStruct

        With obj
            .Align = Align
            .VerticalAlign = LineAlign
            .height = height
            .Left = Left
            .TextString = TextString2
            .Top = Top
            .width = width
            .FontName = FontName
            .FontBold = Bold
            .FontUnderline = Underline
            .FontItalic = Italic
            .FontSize = CInt(Size)
            .FontColor = Clr
            .WrapText = WrapText
        End With
        aObjects.Add(obj)
    End Sub


    ''' <summary>
    ''' Barcode and QR code objects receive their text and geometry through their constructors;
    ''' nothing is rendered until Draw runs.
    ''' </summary>
    Public Sub DrawBarcode(ByVal Text As String, ByVal X As Single, ByVal y As Single, ByVal h As Single)
        Dim obj As New BarcodeObjectStruct(X, y, Text, h)
        aObjects.Add(obj)
    End Sub

    Public Sub DrawQRcode(ByVal Text As String, ByVal X As Single, ByVal y As Single, ByVal h As Single)
        Dim obj As New QRCodeObjectStruct(X, y, Text, h)
        aObjects.Add(obj)
    End Sub

End Class
