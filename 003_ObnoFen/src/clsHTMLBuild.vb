''' <summary>
''' Collects drawing requests (rectangles, images, axis-aligned lines and text) into growable arrays
''' and renders them as one HTML page made of absolutely positioned DIVs. Each Draw method fills the
''' spare last slot of its array and then grows the array by one. Every array therefore holds its
''' entries plus one unused slot, and loops run to UBound - 1. Text shares CSS classes through
''' FontIDFromSettings, which hands out an "fc-N" ID for each distinct font, and HTMLStyle later
''' emits a matching ".fc-N" rule for each one. Reading HTML builds the style block and then the
''' body, writing rectangles, images, lines and text in that order, with the current unit suffix
''' after every number. Clear restores the empty state and the default units and title.
''' </summary>
Public Class clsHTMLBuild
    Implements IHTMLBuild

    ''' <summary>
    ''' Each array holds its filled entries at 0 to UBound - 1 plus one unused last slot, so UBound
    ''' equals the entry count. Initialize makes that slot index 0, and every Draw call fills it
    ''' before growing the array.
    ''' </summary>
    Private aFonts() As FontStruct
    Private aImage() As ImageObjectStruct
    Private aText() As TextObjectStruct
    Private aLine() As LineObjectStruct
    Private aRect() As RectObjectStruct

    ''' <summary>
    ''' Unit suffixes written directly after font sizes, and after positions and dimensions,
    ''' respectively. Any text is accepted and written as given; the defaults are PT and PX.
    ''' </summary>
    Private varFontScale As String
    Private varObjectScale As String
    Private varTitle As String

    ''' <summary>
    ''' Returns the ID of the first stored font whose six settings all equal the arguments, so
    ''' repeated settings share one CSS class. Otherwise it stores them in the spare slot under ID
    ''' "fc-" plus that index, which is the same name HTMLStyle gives the rule, and then grows the
    ''' array. Example: with fc-0 and fc-1 stored, a new combination becomes fc-2 and UBound moves
    ''' from 2 to 3.
    ''' </summary>
    Public Function FontIDFromSettings(ByRef Clr As Integer, ByRef Size As Single, ByRef FontName As String, ByRef Bold As Boolean, ByRef Italic As Boolean, ByRef Underline As Boolean) As String Implements IHTMLBuild.FontIDFromSettings

        Dim a As Short

        ' Searches only filled entries; the spare slot at UBound is never compared.
        For a = 0 To UBound(aFonts) - 1

            With aFonts(a)
                If Clr = .Clr And Size = .Size And FontName = .FontName _
                    And Bold = .Bold And Underline = .Underline And Italic = .Italic Then
                    FontIDFromSettings = .ID
                    Exit Function
                End If
            End With

        Next

        ' No match was found, so the spare slot's index becomes the new font's number.
        a = UBound(aFonts)

        With aFonts(a)
            .Clr = Clr
            .Size = Size
            .FontName = FontName
            .Bold = Bold
            .Italic = Italic
            .Underline = Underline
            .ID = "fc-" & a.ToString
            FontIDFromSettings = .ID
        End With

        ' Growing adds a new spare slot; without it the next new font would overwrite this one.
        a += 1
        ReDim Preserve aFonts(a)
    End Function

    ''' <summary>
    ''' Resets every array to a single spare slot (zero entries) and the units and title to their
    ''' defaults; the constructor and Clear both rely on this.
    ''' </summary>
    Private Sub Initialize()
        ReDim aFonts(0)
        ReDim aText(0)
        ReDim aLine(0)
        ReDim aRect(0)
        ReDim aImage(0)

        varFontScale = "PT"
        varObjectScale = "PX"
        varTitle = "HTML View"
    End Sub

    Public Sub New()
        Initialize()
    End Sub

    Public Sub Clear() Implements IHTMLBuild.Clear
        Initialize()
    End Sub

    ''' <summary>
    ''' Builds the whole page on each read from the current arrays. Nothing is cached, so draws
    ''' added after one read appear in the next.
    ''' </summary>
    Public ReadOnly Property HTML() As String Implements IHTMLBuild.HTML
        Get
            Dim sb As New System.Text.StringBuilder

            sb.Append("<HTML>")
            sb.Append(vbCrLf)
            sb.Append(HTMLStyle)
            sb.Append(vbCrLf)
            sb.Append(HTMLBody)
            sb.Append(vbCrLf)
            sb.Append("</HTML>")

            HTML = sb.ToString
        End Get
    End Property

    ''' <summary>
    ''' Rectangles, images, lines and text are written in that order, so among DIVs of equal z-index
    ''' the later ones paint over the earlier ones. The DIV rule in HTMLStyle gives lines and text
    ''' z-index 25, which places them above images (9) and rectangles (10).
    ''' </summary>
    Private ReadOnly Property HTMLBody() As String
        Get
            Dim sb As New System.Text.StringBuilder

            sb.Append("<TITLE>")
            sb.Append(varTitle)
            sb.Append("</TITLE>")
            sb.Append(vbCrLf)
            sb.Append("<BODY BGCOLOR=""FFFFFF"" LEFTMARGIN=0 TOPMARGIN=0 BOTTOMMARGIN=0 RIGHTMARGIN=0>")
            sb.Append(vbCrLf)
            sb.Append(HTMLRect)
            sb.Append(vbCrLf)
            sb.Append(HTMLImage)
            sb.Append(vbCrLf)
            sb.Append(HTMLLine)
            sb.Append(vbCrLf)
            sb.Append(HTMLText)
            sb.Append(vbCrLf)
            sb.Append("<BR>")
            sb.Append(vbCrLf)
            sb.Append("</BODY>")

            HTMLBody = sb.ToString

        End Get
    End Property

    ''' <summary>
    ''' Emits one DIV per image at z-index 9; the CSS width and height are written only when
    ''' nonzero. The img tag's width and height attributes are always written, as the stored value
    ''' times 72 converted to Short. Example: width 1.5 gives width:1.5PX with the default unit and
    ''' the attribute width = "108".
    ''' </summary>
    Private ReadOnly Property HTMLImage() As String
        Get
            Dim i As Short
            Dim sb As New System.Text.StringBuilder

            For i = 0 To UBound(aImage) - 1

                With aImage(i)
                    sb.Append("<DIV class=""box"" style=""z-index:9;left:")
                    sb.Append(.Left.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")
                    sb.Append("top:")
                    sb.Append(.Top.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")

                    If .width <> 0 Then
                        sb.Append("width:")
                        sb.Append(.width.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                    End If

                    If .height <> 0 Then
                        sb.Append("height:")
                        sb.Append(.height.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                    End If

                    sb.Append("""><img SRC=""")
                    sb.Append(.ImgSrc)
                    sb.Append(""" width = """)
                    ' CShort rounds the product and throws OverflowException when the result is
                    ' outside the Short range, as with a width above about 455.
                    sb.Append(CShort(.width * 72%))
                    sb.Append(""" height = """)
                    sb.Append(CShort(.height * 72%))
                    sb.Append(""">")
                    sb.Append("</DIV>")
                    sb.Append(vbCrLf)

                End With

            Next

            HTMLImage = sb.ToString

        End Get
    End Property

    ''' <summary>
    ''' Each text entry becomes a DIV carrying its position, any nonzero size and an optional
    ''' alignment. The DIV wraps a span whose class is the entry's font ID, so the matching .fc-N
    ''' rule from HTMLStyle styles it.
    ''' </summary>
    Private ReadOnly Property HTMLText() As String
        Get
            Dim i As Short
            Dim sb As New System.Text.StringBuilder

            For i = 0 To UBound(aText) - 1

                With aText(i)
                    sb.Append("<DIV style=""left:")
                    sb.Append(.Left.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")
                    sb.Append("top:")
                    sb.Append(.Top.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")

                    If .width <> 0 Then
                        sb.Append("width:")
                        sb.Append(.width.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                    End If

                    If .height <> 0 Then
                        sb.Append("height:")
                        sb.Append(.height.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                    End If

                    ' Left alignment, like any value other than center or right, adds no rule and
                    ' falls back to the browser default.
                    If .Align = IHTMLBuild.HTMLFontAlign.eHTMLCenter Then
                        sb.Append("TEXT-ALIGN:CENTER;")
                    ElseIf .Align = IHTMLBuild.HTMLFontAlign.eHTMLRight Then
                        sb.Append("TEXT-ALIGN:RIGHT;")
                    End If

                    sb.Append(""">")
                    sb.Append("<span class=""")
                    sb.Append(.FontID)
                    sb.Append(""">")
                    ' The text was already converted in DrawText, with CRLF pairs replaced by
                    ' <br/>, and is written exactly as stored.
                    sb.Append(.TextString)
                    sb.Append("</span></DIV>")
                    sb.Append(vbCrLf)

                End With

            Next

            HTMLText = sb.ToString

        End Get
    End Property

    ''' <summary>
    ''' One DIV per rectangle at z-index 10. The same LineWidth is used on all four border sides,
    ''' the position comes from x and y, and width and height are always written.
    ''' </summary>
    Private ReadOnly Property HTMLRect() As String
        Get

            Dim i As Short
            Dim sb As New System.Text.StringBuilder

            For i = 0 To UBound(aRect) - 1

                With aRect(i)
                    sb.Append("<DIV class=""box"" style=""z-index:10;")

                    sb.Append("border-color:")
                    sb.Append(HTMLColor(.BorderClr))
                    sb.Append(";")
                    sb.Append("border-style:solid;border-bottom-style:solid;border-bottom-width:")
                    sb.Append(.LineWidth.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")
                    sb.Append("border-left-style:solid;border-left-width:")
                    sb.Append(.LineWidth.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")
                    sb.Append("border-top-style:solid;border-top-width:")
                    sb.Append(.LineWidth.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")
                    sb.Append("border-right-style:solid;border-right-width:")
                    sb.Append(.LineWidth.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")

                    sb.Append("left:")
                    sb.Append(.x.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")
                    sb.Append("top:")
                    sb.Append(.y.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")
                    sb.Append("width:")
                    sb.Append(.width.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")
                    sb.Append("height:")
                    sb.Append(.height.ToString)
                    sb.Append(varObjectScale)
                    sb.Append(";")

                    ' QBColor(15) is white, the same as the page background, so white rectangles
                    ' get no background rule and stay transparent. Any other color is written both
                    ' as background-color and as layer-background-color.
                    If .BackClr <> QBColor(15) Then
                        sb.Append("background-color:")
                        sb.Append(HTMLColor(.BackClr))
                        sb.Append(";")
                        sb.Append("layer-background-color:")
                        sb.Append(HTMLColor(.BackClr))
                        sb.Append(";")
                    End If


                    sb.Append("""></DIV>")
                    sb.Append(vbCrLf)

                End With

            Next

            HTMLRect = sb.ToString

        End Get
    End Property

    ''' <summary>
    ''' Renders only axis-aligned lines, as DIVs with zero borders except one side, using width as
    ''' the border thickness. A vertical line (x = X2) uses its left border and a height; a
    ''' horizontal one (y = Y2) uses its top border and a width. Lines that are neither produce no
    ''' output, and a line whose ends are equal takes the vertical branch with height 0.
    ''' </summary>
    Private ReadOnly Property HTMLLine() As String
        Get
            Dim i As Short
            Dim Temp As Single
            Dim sb As New System.Text.StringBuilder

            For i = 0 To UBound(aLine) - 1

                With aLine(i)
                    If .x = .X2 Then
                        ' Orders the endpoints so the height is not negative, and the swap is
                        ' stored back into the array entry. Example: y = 10, Y2 = 2 becomes y = 2,
                        ' Y2 = 10, giving height 8.
                        If .Y2 < .y Then
                            Temp = .y
                            .y = .Y2
                            .Y2 = Temp
                        End If
                        sb.Append("<div style=""left:")
                        sb.Append(.x.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                        sb.Append("top:")
                        sb.Append(.y.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                        sb.Append("border-color:")
                        sb.Append(HTMLColor(.Clr))
                        sb.Append(";")
                        ' Every border starts at 0, so only the side set next is visible.
                        sb.Append("border-style:solid;border-width:0")
                        sb.Append(varObjectScale)
                        sb.Append(";")
                        sb.Append("border-left-width:")
                        sb.Append(.width.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                        sb.Append("height:")
                        sb.Append(CStr(.Y2 - .y))
                        sb.Append(varObjectScale)
                        sb.Append(";"">")
                        sb.Append("</div>")
                        sb.Append(vbCrLf)

                    ElseIf .y = .Y2 Then
                        ' Same ordering for horizontal lines, so left is the smaller x and the
                        ' width is positive. Example: x = 7, X2 = 3 gives left 3 and width 4.
                        If .X2 < .x Then
                            Temp = .x
                            .x = .X2
                            .X2 = Temp
                        End If
                        sb.Append("<div style=""left:")
                        sb.Append(.x.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                        sb.Append("top:")
                        sb.Append(.y.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                        sb.Append("border-color:")
                        sb.Append(HTMLColor(.Clr))
                        sb.Append(";")
                        sb.Append("border-style:solid;border-width:0")
                        sb.Append(varObjectScale)
                        sb.Append(";")
                        sb.Append("border-top-width:")
                        sb.Append(.width.ToString)
                        sb.Append(varObjectScale)
                        sb.Append(";")
                        sb.Append("width:")
                        sb.Append(CStr(.X2 - .x))
                        sb.Append(varObjectScale)
                        sb.Append(";"">")
                        sb.Append("</div>")
                        sb.Append(vbCrLf)
                    End If
                End With

            Next

            HTMLLine = sb.ToString
        End Get
    End Property

    ''' <summary>
    ''' Opens with a rule that makes every DIV absolutely positioned at z-index 25, which the image
    ''' and rectangle DIVs override inline. It then emits one class rule per filled font entry.
    ''' </summary>
    Private ReadOnly Property HTMLStyle() As String
        Get
            Dim a As Short
            Dim sb As New System.Text.StringBuilder

            sb.Append("<STYLE>")
            sb.Append(vbCrLf)
            sb.Append("DIV {position:absolute; z-index:25;}")
            sb.Append(vbCrLf)

            For a = 0 To UBound(aFonts) - 1
                sb.Append(HTMLFontStyle(a))
                sb.Append(vbCrLf)
            Next

            sb.Append("</STYLE>")
            HTMLStyle = sb.ToString

        End Get
    End Property

    ''' <summary>
    ''' num must be a filled index. The class name is rebuilt from num, and it equals the stored ID
    ''' because FontIDFromSettings builds IDs from the same index. Example: black, 10 points, bold
    ''' gives ".fc-0 { COLOR:000000;FONT-SIZE:10PT;" followed by FONT-FAMILY with the stored name
    ''' and FONT-WEIGHT:BOLD;}.
    ''' </summary>
    Private ReadOnly Property HTMLFontStyle(ByVal num As Short) As String
        Get
            Dim sb As New System.Text.StringBuilder

            With aFonts(num)
                sb.Append(".fc-")
                sb.Append(num.ToString)
                sb.Append(" { ")
                sb.Append("COLOR:")
                sb.Append(HTMLColor(.Clr))
                sb.Append(";")
                sb.Append("FONT-SIZE:")
                sb.Append(.Size.ToString)
                sb.Append(varFontScale)
                sb.Append(";")
                sb.Append("FONT-FAMILY:")
                sb.Append(.FontName)
                sb.Append(";")

                ' The weight is always written as normal or bold, while italic and underline
                ' appear only when set.
                If .Bold = False Then
                    sb.Append("FONT-WEIGHT:NORMAL;")
                Else
                    sb.Append("FONT-WEIGHT:BOLD;")
                End If

                If .Italic Then sb.Append("FONT-STYLE:ITALIC;")
                If .Underline Then
                    sb.Append("TEXT-DECORATION:UNDERLINE;")
                End If

                sb.Append("}")
                HTMLFontStyle = sb.ToString
            End With
        End Get
    End Property

    ''' <summary>
    ''' Units are applied only when HTML is read, so changing FontScale or ObjectScale also affects
    ''' entries drawn before the change.
    ''' </summary>
    Public WriteOnly Property FontScale() As String Implements IHTMLBuild.FontScale
        Set(ByVal Value As String)
            varFontScale = Value
        End Set
    End Property

    Public WriteOnly Property ObjectScale() As String Implements IHTMLBuild.ObjectScale
        Set(ByVal Value As String)
            varObjectScale = Value
        End Set
    End Property

    Public Property Title() As String Implements IHTMLBuild.Title
        Get
            Title = varTitle
        End Get
        Set(ByVal Value As String)
            varTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' Same fill-then-grow pattern as the other Draw methods: values go into the spare slot at
    ''' UBound, then ReDim Preserve adds a new spare slot and keeps the earlier entries.
    ''' </summary>
    Public Sub DrawImage(ByRef ImgSrc As String, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single) Implements IHTMLBuild.DrawImage

        Dim x As Short
        x = UBound(aImage)

        With aImage(x)
            .ImgSrc = ImgSrc
            .Left = Left
            .Top = Top
            .width = width
            .height = height
        End With

        x += 1
        ReDim Preserve aImage(x)

    End Sub

    ''' <summary>
    ''' Any endpoints are accepted, but HTMLLine renders only lines whose x values are equal or
    ''' whose y values are equal.
    ''' </summary>
    Public Sub DrawLine(ByRef Clr As Integer, ByRef x As Single, ByRef y As Single, ByRef X2 As Single, ByRef Y2 As Single, ByRef width As Single) Implements IHTMLBuild.DrawLine
        Dim a As Short
        a = UBound(aLine)

        With aLine(a)
            .Clr = Clr
            .x = x
            .y = y
            .X2 = X2
            .Y2 = Y2
            .width = width
        End With

        a += 1
        ReDim Preserve aLine(a)
    End Sub

    ''' <summary>
    ''' A BackClr equal to QBColor(15) leaves the rectangle without a fill in the output.
    ''' </summary>
    Public Sub DrawRect(ByRef BorderClr As Integer, ByRef BackClr As Integer, ByRef x As Single, ByRef y As Single, ByRef width As Single, ByRef height As Single, ByRef LineWidth As Single) Implements IHTMLBuild.DrawRect
        Dim a As Short

        a = UBound(aRect)
        With aRect(a)
            .BackClr = BackClr
            .BorderClr = BorderClr
            .x = x
            .y = y
            .width = width
            .height = height
            .LineWidth = LineWidth
        End With

        a += 1
        ReDim Preserve aRect(a)
    End Sub

    ''' <summary>
    ''' Hex gives the integer's digits with the low byte last. Padding to six digits and swapping
    ''' the first and last pairs turns a BGR value into RGB order, with no leading #. Example: Clr =
    ''' 255 gives FF, padded to 0000FF and rearranged to FF0000.
    ''' </summary>
    Public Function HTMLColor(ByRef Clr As Integer) As String Implements IHTMLBuild.HTMLColor
        Dim Digits As String

        Digits = Hex(Clr)
        If Len(Digits) < 6 Then
            Digits = New String("0"c, 6 - Len(Digits)) & Digits
        End If

        'Rearrange From hex bgr to html rgb.
        Digits = Mid(Digits, 5) & Mid(Digits, 3, 2) & Left(Digits, 2)
        HTMLColor = Digits

    End Function

    ''' <summary>
    ''' Shifts everything horizontally so the leftmost object starts at 0.025; vertical positions
    ''' stay as they are. The minimum is taken over rectangle x, line x (not X2), text Left and
    ''' image Left, starting from 99, so nothing moves unless some object starts left of 99.
    ''' Example: a leftmost object at 1.5 moves to 0.025, and one at 3 moves to 1.525.
    ''' </summary>
    Public Sub TrimTopLeft() Implements IHTMLBuild.TrimTopLeft
        Dim a As Short
        Dim MinX As Single

        MinX = 99

        For a = 0 To UBound(aRect) - 1
            If aRect(a).x < MinX Then
                MinX = aRect(a).x
            End If
        Next

        For a = 0 To UBound(aLine) - 1
            If aLine(a).x < MinX Then
                MinX = aLine(a).x
            End If
        Next

        For a = 0 To UBound(aText) - 1
            If aText(a).Left < MinX Then
                MinX = aText(a).Left
            End If
        Next

        For a = 0 To UBound(aImage) - 1
            If aImage(a).Left < MinX Then
                MinX = aImage(a).Left
            End If
        Next

        If MinX < 99 Then
            For a = 0 To UBound(aRect) - 1
                aRect(a).x = aRect(a).x - MinX + 0.025
            Next

            For a = 0 To UBound(aLine) - 1
                aLine(a).x = aLine(a).x - MinX + 0.025
                ' Both ends shift by the same amount, which keeps the line's length and
                ' orientation.
                aLine(a).X2 = aLine(a).X2 - MinX + 0.025
            Next

            For a = 0 To UBound(aText) - 1
                aText(a).Left = aText(a).Left - MinX + 0.025
            Next

            For a = 0 To UBound(aImage) - 1
                aImage(a).Left = aImage(a).Left - MinX + 0.025
            Next
        End If

    End Sub

    ''' <summary>
    ''' CRLF pairs become &lt;br/&gt; tags so line breaks survive in the HTML. The font settings are
    ''' reduced to a shared font ID, so only the ID is stored with the text.
    ''' </summary>
    Public Sub DrawText(ByRef TextString As String, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single, ByRef Clr As Integer, ByRef Size As Single, ByRef FontName As String, ByRef Bold As Boolean, ByRef Italic As Boolean, ByRef Underline As Boolean, ByRef Align As IHTMLBuild.HTMLFontAlign) Implements IHTMLBuild.DrawText
        Dim a As Short
        Dim Tmp As String

        Tmp = TextString.Replace(ControlChars.CrLf, "<br/>")

        a = UBound(aText)

        With aText(a)
            .FontID = FontIDFromSettings(Clr, Size, FontName, Bold, Italic, Underline)
            .TextString = Tmp
            .Align = Align
            .Left = Left
            .Top = Top
            .width = width
            .height = height
        End With

        a += 1
        ReDim Preserve aText(a)
    End Sub

    ''' <summary>
    ''' One distinct font combination; ID is the CSS class name fc-N assigned by FontIDFromSettings.
    ''' </summary>
    Private Structure FontStruct
        Dim ID As String
        Dim Clr As Integer
        Dim Size As Single
        Dim FontName As String
        Dim Bold As Boolean
        Dim Italic As Boolean
        Dim Underline As Boolean
    End Structure

    ''' <summary>
    ''' Positions and sizes are written with the ObjectScale suffix; a width or height of 0 leaves
    ''' that CSS size out.
    ''' </summary>
    Private Structure ImageObjectStruct
        Dim ImgSrc As String
        Dim Left As Single
        Dim Top As Single
        Dim width As Single
        Dim height As Single
    End Structure

    ''' <summary>
    ''' x, y is one end and X2, Y2 the other; width becomes the border thickness when rendered.
    ''' </summary>
    Private Structure LineObjectStruct
        Dim Clr As Integer
        Dim x As Single
        Dim y As Single
        Dim X2 As Single
        Dim Y2 As Single
        Dim width As Single
    End Structure

    ''' <summary>
    ''' Colors are integers in BGR order, as HTMLColor reads them; LineWidth applies to all four
    ''' borders.
    ''' </summary>
    Private Structure RectObjectStruct
        Dim BorderClr As Integer
        Dim BackClr As Integer
        Dim x As Single
        Dim y As Single
        Dim width As Single
        Dim height As Single
        Dim LineWidth As Single
    End Structure

    ''' <summary>
    ''' FontID refers to an entry in aFonts, and Align selects the TEXT-ALIGN rule in HTMLText.
    ''' </summary>
    Private Structure TextObjectStruct
        Dim FontID As String
        Dim TextString As String
        Dim Align As IHTMLBuild.HTMLFontAlign
        Dim Left As Single
        Dim Top As Single
        Dim width As Single
        Dim height As Single
    End Structure

End Class
