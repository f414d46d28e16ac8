' Keeps one editable bitmap together with a list of overlay shapes (arrows, circles, rectangles),
' a brightness level and a crop rectangle, and renders, transforms and saves them. An image comes
' from LoadImage, CreateCombinedImage or ScaleImageToScreenInches, each of which replaces the
' bitmap and its Graphics, and DisposeImage resets the overlays and crop along with it. DrawImage
' and DrawImageHDC composite brightness, shapes, selection box and crop mask onto a throwaway
' copy, so the stored pixels stay untouched. SaveImage and DirectDrawRectangle instead paint onto
' the stored bitmap itself. Rotate and the flip methods move every shape and swap arrow directions
' along with the pixels. Many failures are recorded in ErrorMessage and ErrorStack or shown
' through ShowMessageBox rather than thrown, and several methods discard errors silently.
Option Explicit On

Imports System.IO
Imports System.Security
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

''' <summary>
''' Methods that touch pixels need an image from LoadImage, CreateCombinedImage or
''' ScaleImageToScreenInches. With none, m_bmImage and m_grImage are Nothing and those calls end in
''' their own error handling, except ScaleImageToScreenInches, which has no handler and throws.
''' </summary>
Public Class ImagingSupport
    Implements IImagingSupport
    ' Draw Type IDs
    Const Type_ArrowUpLeft As Integer = 0
    ''' <summary>
    ''' These values are stored in ObjStruct.ObjType. DrawObjects picks the shape by them, and
    ''' Rotate and the flip methods swap the four arrow IDs among themselves so each arrow keeps
    ''' pointing at the same part of the picture.
    ''' </summary>
    Const Type_ArrowUpRight As Integer = 1
    Const Type_ArrowDownLeft As Integer = 2
    Const Type_ArrowDownRight As Integer = 3
    Const Type_FillRectangle As Integer = 4
    Const Type_FillCircle As Integer = 5
    Const Type_Rectangle As Integer = 6
    Const Type_Circle As Integer = 7

    Private m_bmImage As Bitmap             ' Bitmap of active image
    Private m_grImage As Graphics           ' Graphics object of active image
    Private m_szError As String             ' Error message and error stack of most recent error
    Private m_szErrorStack As String        '
    Private m_iBright As Integer = 0        ' Amount of intensity or darkening
    ''' <summary>
    ''' Set only by LoadImage. Other ways of creating an image leave the previous values in place.
    ''' </summary>
    Private m_HorizontalRes As Single = 0   ' Horizontal resolution of image
    Private m_VerticalRes As Single = 0     ' Vertical resolution of image

    ' Draw object structure (stores points to draw)
    Public Structure ObjStruct
        ''' <summary>
        ''' Each object occupies a square box: Coord is its top-left corner in image pixels and
        ''' DrawSize is both its width and its height. Hit testing, the selection box and the
        ''' transforms all rely on this.
        ''' </summary>
        Dim ObjType As Integer
        Dim Coord As System.Drawing.Point
        Dim DrawColor As System.Drawing.Color
        ''' <summary>
        ''' Kept beside DrawColor so ObjectColor can hand back the plain Win32 value. DrawAlpha is
        ''' kept so a newly set color can be combined with the existing alpha.
        ''' </summary>
        Dim DrawColorNoAlpha As System.Drawing.Color
        Dim DrawAlpha As Integer
        Dim DrawSize As Integer
    End Structure

    ' Draw objects array, selected object array index, Crop layer
    Private m_Objects() As ObjStruct
    ''' <summary>
    ''' -1 means nothing is selected. Any other value is used as an index into m_Objects without
    ''' range checks, and DeleteObject does not adjust it.
    ''' </summary>
    Private m_iSelectedObject As Integer = -1
    ''' <summary>
    ''' All zero means no crop. DrawCropImage treats a nonzero Top or Bottom as a crop, while
    ''' SaveImage crops only when X is nonzero, so a crop starting at X 0 is shown masked but saved
    ''' as the whole image.
    ''' </summary>
    Private m_Crop As New Rectangle(0, 0, 0, 0)

    Public Function IsImageCreated() As Boolean Implements IImagingSupport.IsImageCreated
        If m_bmImage Is Nothing Then
            IsImageCreated = False
        Else
            IsImageCreated = True
        End If
    End Function

    Public ReadOnly Property ObjectCount() As Integer Implements IImagingSupport.ObjectCount
        Get
            ' The array always ends with one spare slot that AddObject fills next, so the number
            ' of drawn objects is Length minus one. Valid object indexes run from 0 to ObjectCount
            ' - 1.
            ObjectCount = m_Objects.Length - 1
        End Get
    End Property

    Public Property BrightLevel() As Integer Implements IImagingSupport.BrightLevel
        Get
            BrightLevel = m_iBright
        End Get
        Set(ByVal Value As Integer)
            ' Values outside -254 to 254 are ignored without error and the old level stays. The
            ' bounds keep the level usable as an alpha in Brighten, where its absolute value is
            ' the overlay opacity.
            If Value < 255 And Value > -255 Then m_iBright = Value
        End Set
    End Property

    Public Sub AddObject(ByVal ObjType As Integer, ByVal x As Integer, ByVal y As Integer, ByVal Alpha As Integer, ByVal ColorVB6 As Integer, ByVal DrawSize As Integer) Implements IImagingSupport.AddObject
        Try
            ' Fills the spare last slot, then grows the array so a fresh spare slot follows.
            ' Example: with two objects the array has length 3; this writes index 2 and resizes to
            ' length 4, so ObjectCount becomes 3. ColorVB6 is a Win32 COLORREF converted by
            ' ColorTranslator.FromWin32.
            Dim Index As Integer = m_Objects.Length - 1
            With m_Objects(Index)
                .Coord.X = x
                .Coord.Y = y
                ' Color.FromArgb throws for an alpha outside 0 to 255. Because the resize comes
                ' last, such a call leaves the object uncounted, with only its coordinates written
                ' into the spare slot.
                .DrawColor = Color.FromArgb(Alpha, ColorTranslator.FromWin32(ColorVB6))
                .DrawColorNoAlpha = ColorTranslator.FromWin32(ColorVB6)
                .DrawAlpha = Alpha
                .DrawSize = DrawSize
                .ObjType = ObjType
            End With
            ReDim Preserve m_Objects(Index + 1)
        Catch ex As Exception
            ShowMessageBox("Error during AddObject: " & ex.Message, vbExclamation + vbOKOnly, "OK")
        End Try
    End Sub

    Public Sub RemoveObject() Implements IImagingSupport.RemoveObject
        Try
            ' Drops the array's last element, which is the spare slot. The last real object then
            ' becomes the spare slot, so it stops being drawn or counted. When only the spare slot
            ' is present, nothing happens.
            If m_Objects.Length > 1 Then ReDim Preserve m_Objects(m_Objects.Length - 2)
        Catch ex As Exception
            ShowMessageBox("Error during RemoveObject: " & ex.Message, vbExclamation + vbOKOnly, "OK")
        End Try
    End Sub

    Public Sub DeleteObject(ByVal Index As Integer) Implements IImagingSupport.DeleteObject
        Try
            ' Accepts only indexes of real objects, 0 to ObjectCount - 1. Each later element,
            ' including the spare slot, moves down one place, and RemoveObject then trims the
            ' duplicated tail. Example: with length 4 and Index 1, elements 2 and 3 move to 1 and
            ' 2 and the array shrinks to length 3. Errors are discarded.
            If (Index < m_Objects.Length - 1) And Index > -1 Then
                For i As Integer = Index + 1 To m_Objects.Length - 1
                    m_Objects(i - 1) = m_Objects(i)
                Next
                RemoveObject()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DirectDrawRectangle(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal Alpha As Integer, ByVal ColorVB6 As Integer) Implements IImagingSupport.DirectDrawRectangle
        Try
            ' Paints straight onto the stored bitmap through m_grImage. Unlike the objects, this
            ' rectangle becomes part of the pixels: it cannot be moved, removed or selected, it is
            ' saved, and later Rotate and flip calls turn it with the image.
            Dim DrawColor As System.Drawing.Color = Color.FromArgb(Alpha, ColorTranslator.FromWin32(ColorVB6))
            Dim brush As New System.Drawing.SolidBrush(DrawColor)
            m_grImage.FillRectangle(brush, x, y, width, height)
        Catch ex As Exception
            ShowMessageBox("Error during DrawDirectRectangle: " & ex.Message, vbExclamation + vbOKOnly, "OK")
        End Try
    End Sub

    Private Sub DrawSelectedObject(ByVal gr As Graphics)
        Try
            If m_iSelectedObject <> -1 Then
                ' The pen width scales with the image because Me.Width is the bitmap width, so a
                ' 1000-pixel-wide image gets a 3-pixel dotted line at alpha 150. The box matches
                ' the square hit area used by SelectObject. An index beyond the array raises an
                ' error that the empty handler discards, so nothing is drawn.
                Dim Pen As New System.Drawing.Pen(System.Drawing.Color.FromArgb(150, System.Drawing.Color.Black), Me.Width * 0.003)
                Pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                With m_Objects(m_iSelectedObject)
                    gr.DrawRectangle(Pen, New Rectangle(.Coord.X, .Coord.Y, .DrawSize, .DrawSize))
                End With
                Pen.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Brighten(ByVal gr As Graphics)
        Try
            If m_iBright > 0 Then
                Dim b As Integer = m_iBright
                ' Brightening lays translucent white over the whole image with alpha equal to the
                ' level, and darkening lays black with alpha equal to its magnitude. Example:
                ' level 100 blends white at 100/255, about 39%, over every pixel, and -100 blends
                ' black at the same strength. Level 0 draws nothing.
                Dim Brush As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(b, System.Drawing.Color.White))
                gr.FillRectangle(Brush, 0, 0, m_bmImage.Width, m_bmImage.Height)
                Brush.Dispose()
            ElseIf m_iBright < 0 Then
                Dim b As Integer = Math.Abs(m_iBright)
                Dim Brush As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(b, System.Drawing.Color.Black))
                gr.FillRectangle(Brush, 0, 0, m_bmImage.Width, m_bmImage.Height)
                Brush.Dispose()
            End If
        Catch ex As Exception
            ShowMessageBox("Error during Brighten: " & ex.Message, vbExclamation + vbOKOnly, "OK")
        End Try
    End Sub

    Private Sub DrawCropImage(ByVal gr As Graphics)
        Try
            ' The area outside the crop rectangle is washed out with white at alpha 170 in four
            ' bands, drawn above, below, to the left and to the right of the rectangle. The
            ' rectangle itself is left untouched so the kept region stands out.
            If m_Crop.Top <> 0 Or m_Crop.Bottom <> 0 Then
                Dim b As Integer = Math.Abs(m_iBright)
                Dim Brush As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(170, System.Drawing.Color.White))
                gr.FillRectangle(Brush, 0, 0, m_bmImage.Width, m_Crop.Y)
                gr.FillRectangle(Brush, 0, m_Crop.Bottom, m_bmImage.Width, m_bmImage.Height - m_Crop.Bottom)
                gr.FillRectangle(Brush, 0, m_Crop.Y, m_Crop.X, m_Crop.Bottom - m_Crop.Y)
                gr.FillRectangle(Brush, m_Crop.Right, m_Crop.Y, m_bmImage.Width - m_Crop.X, m_Crop.Bottom - m_Crop.Y)
                Brush.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DrawObjects(ByVal gr As Graphics)
        Try
            If m_Objects.Length > 1 Then
                ' Index Length - 1 is the spare slot and is skipped. Objects are drawn in array
                ' order, so later objects cover earlier ones, and SelectObject searches in reverse
                ' to match.
                For i As Integer = 0 To m_Objects.Length - 2
                    With m_Objects(i)
                        Dim x As Integer = .Coord.X
                        Dim y As Integer = .Coord.Y
                        Dim w As Integer = .DrawSize
                        Dim h As Integer = .DrawSize
                        Select Case .ObjType
                            ' Each arrow is a seven-point polygon inside the DrawSize square,
                            ' given as fractions of the side. The first point is the tip, at the
                            ' corner named by the type (here bottom-left, fraction 0,1). Fraction
                            ' times size is converted to Integer with VB's round-half-to-even, so
                            ' size 50 with 0.41 gives 20.5, stored as 20.
                            Case Type_ArrowDownLeft
                                Dim Brush As New System.Drawing.SolidBrush(.DrawColor)
                                Dim mypoints(6) As System.Drawing.Point
                                mypoints(0).X = x + (w * 0)
                                mypoints(0).Y = y + (h * 1)
                                mypoints(1).X = x + (w * 0)
                                mypoints(1).Y = y + (h * 0.2)
                                mypoints(2).X = x + (w * 0.2)
                                mypoints(2).Y = y + (h * 0.41)
                                mypoints(3).X = x + (w * 0.62)
                                mypoints(3).Y = y + (h * 0)
                                mypoints(4).X = x + (w * 1)
                                mypoints(4).Y = y + (h * 0.37)
                                mypoints(5).X = x + (w * 0.58)
                                mypoints(5).Y = y + (h * 0.79)
                                mypoints(6).X = x + (w * 0.79)
                                mypoints(6).Y = y + (h * 1)
                                gr.FillPolygon(Brush, mypoints)
                                Brush.Dispose()
                            Case Type_ArrowDownRight
                                Dim Brush As New System.Drawing.SolidBrush(.DrawColor)
                                Dim mypoints(6) As System.Drawing.Point
                                mypoints(0).X = x + (w * 1)
                                mypoints(0).Y = y + (h * 1)
                                mypoints(1).X = x + (w * 0.2)
                                mypoints(1).Y = y + (h * 1)
                                mypoints(2).X = x + (w * 0.41)
                                mypoints(2).Y = y + (h * 0.79)
                                mypoints(3).X = x + (w * 0)
                                mypoints(3).Y = y + (h * 0.37)
                                mypoints(4).X = x + (w * 0.37)
                                mypoints(4).Y = y + (h * 0)
                                mypoints(5).X = x + (w * 0.79)
                                mypoints(5).Y = y + (h * 0.41)
                                mypoints(6).X = x + (w * 1)
                                mypoints(6).Y = y + (h * 0.2)
                                gr.FillPolygon(Brush, mypoints)
                                Brush.Dispose()
                            Case Type_ArrowUpLeft
                                Dim Brush As New System.Drawing.SolidBrush(.DrawColor)
                                Dim mypoints(6) As System.Drawing.Point
                                mypoints(0).X = x + (w * 0)
                                mypoints(0).Y = y + (h * 0)
                                mypoints(1).X = x + (w * 0)
                                mypoints(1).Y = y + (h * 0.79)
                                mypoints(2).X = x + (w * 0.2)
                                mypoints(2).Y = y + (h * 0.58)
                                mypoints(3).X = x + (w * 0.62)
                                mypoints(3).Y = y + (h * 1)
                                mypoints(4).X = x + (w * 1)
                                mypoints(4).Y = y + (h * 0.62)
                                mypoints(5).X = x + (w * 0.58)
                                mypoints(5).Y = y + (h * 0.2)
                                mypoints(6).X = x + (w * 0.79)
                                mypoints(6).Y = y + (h * 0)
                                gr.FillPolygon(Brush, mypoints)
                                Brush.Dispose()
                            Case Type_ArrowUpRight
                                Dim Brush As New System.Drawing.SolidBrush(.DrawColor)
                                Dim mypoints(6) As System.Drawing.Point
                                mypoints(0).X = x + (w * 1)
                                mypoints(0).Y = y + (h * 0)
                                mypoints(1).X = x + (w * 0.2)
                                mypoints(1).Y = y + (h * 0)
                                mypoints(2).X = x + (w * 0.41)
                                mypoints(2).Y = y + (h * 0.2)
                                mypoints(3).X = x + (w * 0)
                                mypoints(3).Y = y + (h * 0.62)
                                mypoints(4).X = x + (w * 0.37)
                                mypoints(4).Y = y + (h * 1)
                                mypoints(5).X = x + (w * 0.79)
                                mypoints(5).Y = y + (h * 0.58)
                                mypoints(6).X = x + (w * 1)
                                mypoints(6).Y = y + (h * 0.79)
                                gr.FillPolygon(Brush, mypoints)
                                Brush.Dispose()
                            ' Outlined shapes use a pen 0.5% of the image width, for example 4
                            ' pixels on an 800-pixel-wide image. Their box is the same DrawSize
                            ' square used for filled shapes, so a Circle is always round. An
                            ' ObjType matching no case draws nothing.
                            Case Type_Circle
                                Dim Pen As New System.Drawing.Pen(.DrawColor, Me.Width * 0.005)
                                Dim rect As New Rectangle(x, y, w, h)
                                gr.DrawEllipse(Pen, rect)
                                Pen.Dispose()
                            Case Type_FillCircle
                                Dim Brush As New System.Drawing.SolidBrush(.DrawColor)
                                Dim rect As New Rectangle(x, y, w, h)
                                gr.FillEllipse(Brush, rect)
                                Brush.Dispose()
                            Case Type_FillRectangle
                                Dim Brush As New System.Drawing.SolidBrush(.DrawColor)
                                Dim rect As New Rectangle(x, y, w, h)
                                gr.FillRectangle(Brush, rect)
                                Brush.Dispose()
                            Case Type_Rectangle
                                Dim Pen As New System.Drawing.Pen(.DrawColor, Me.Width * 0.005)
                                Dim rect As New Rectangle(x, y, w, h)
                                gr.DrawRectangle(Pen, rect)
                                Pen.Dispose()
                        End Select
                    End With
                Next
            End If
        Catch ex As Exception
            ShowMessageBox("Error during DrawObjects: " & ex.Message, vbExclamation + vbOKOnly, "OK")
        End Try
    End Sub

    ReadOnly Property ErrorMessage() As String Implements IImagingSupport.ErrorMessage
        Get
            ErrorMessage = m_szError
        End Get
    End Property

    ReadOnly Property ErrorStack() As String Implements IImagingSupport.ErrorStack
        Get
            ErrorStack = m_szErrorStack
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when no image exists. DrawObjects and DrawSelectedObject use it to scale pen
    ''' widths.
    ''' </summary>
    ReadOnly Property Width() As Integer Implements IImagingSupport.Width
        Get
            If m_bmImage IsNot Nothing Then
                Width = m_bmImage.Width
            Else
                Width = 0
            End If
        End Get
    End Property

    ReadOnly Property Height() As Integer Implements IImagingSupport.Height
        Get
            If m_bmImage IsNot Nothing Then
                Height = m_bmImage.Height
            Else
                Height = 0
            End If
        End Get
    End Property

    Public Function LoadImage(ByVal File As String) As Boolean Implements IImagingSupport.LoadImage
        m_szError = ""
        m_szErrorStack = ""
        ' DisposeImage runs before the new file is opened, so a failed load leaves no image at
        ' all, sets the error text in ErrorMessage and ErrorStack, and returns False.
        Try
            ' Delete existing image (if loaded) and load specified image
            DisposeImage()
            ' The file is loaded into a temporary Bitmap and copied. GDI+ keeps the source file
            ' locked while a Bitmap made from it is alive, so disposing the temporary releases the
            ' file. The copy is 32-bit ARGB, which Graphics.FromImage accepts even when the file
            ' uses an indexed pixel format.
            Dim bmTemp As New Bitmap(File)
            ' Resolution is read from the bitmap as it came from the file, before the copy is
            ' made.
            m_HorizontalRes = bmTemp.HorizontalResolution
            m_VerticalRes = bmTemp.VerticalResolution
            m_bmImage = New Bitmap(bmTemp)
            bmTemp.Dispose()
            m_grImage = Graphics.FromImage(m_bmImage)
        Catch ex As Exception
            m_szError = ex.Message
            m_szErrorStack = ex.StackTrace
            Return False
        End Try
        ' Reset image properties
        m_iBright = 0
        Return True
    End Function

    Public Function SaveImage(ByVal File As String) As Boolean Implements IImagingSupport.SaveImage
        m_szError = ""
        m_szErrorStack = ""
        ' Brightness and objects are painted into the stored bitmap itself, not a copy, and
        ' neither m_iBright nor the object list is cleared afterwards. A following DrawImage or
        ' SaveImage therefore lays them over these pixels again. The selection box and crop mask
        ' are not drawn here.
        Try
            ' Draw objects to image layer (if exists)
            Brighten(m_grImage)
            DrawObjects(m_grImage)
            ' Save image using format based on file extension
            Dim Ext As String, FileFormat As ImageFormat
            FileFormat = ImageFormat.Jpeg
            ' The format comes from the last three characters of the name, upper-cased. Anything
            ' unrecognised, such as PNG, or a .jpeg name whose tail is PEG, is written as JPEG. A
            ' name shorter than three characters makes Substring throw, which returns False.
            Ext = File.Substring(File.Length - 3).ToUpper
            If Ext = "JPG" Or Ext = "JPE" Then
                FileFormat = ImageFormat.Jpeg
            ElseIf Ext = "BMP" Then
                FileFormat = ImageFormat.Bmp
            ElseIf Ext = "GIF" Then
                FileFormat = ImageFormat.Gif
            ElseIf Ext = "WMF" Then
                FileFormat = ImageFormat.Wmf
            ElseIf Ext = "ICO" Then
                FileFormat = ImageFormat.Icon
            End If
            ' If image is cropped, save only cropped portion, otherwise save whole image
            If m_Crop.X Then
                Dim bmCrop As New Bitmap(m_Crop.Width, m_Crop.Height)
                Dim grCrop As Graphics = Graphics.FromImage(bmCrop)
                grCrop.DrawImage(m_bmImage, New RectangleF(0, 0, m_Crop.Width, m_Crop.Height), New RectangleF(m_Crop.Left, m_Crop.Top, m_Crop.Width, m_Crop.Height), GraphicsUnit.Pixel)
                bmCrop.Save(File, FileFormat)
                grCrop.Dispose()
                bmCrop.Dispose()
                grCrop = Nothing
                bmCrop = Nothing
            Else
                m_bmImage.Save(File, FileFormat)
            End If
        Catch ex As Exception
            m_szError = ex.Message
            m_szErrorStack = ex.StackTrace
            Return False
        End Try
        Return True
    End Function

    Public Sub DrawImage(ByRef GraphicsObj As Graphics, ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer) Implements IImagingSupport.DrawImage
        m_szError = ""
        m_szErrorStack = ""
        ' All overlays go onto a copy, so the stored bitmap and object list stay unchanged and
        ' editable. Order matters: brightness goes first so shapes keep their own colors, then the
        ' shapes and the selection box, and last the crop wash, which lightens everything outside
        ' the crop. Without an image, copying Nothing throws and only the error fields are set.
        Try
            ' Create copy of image and its graphics object
            Dim bmTemp As New Bitmap(m_bmImage)
            Dim grTemp As Graphics = Graphics.FromImage(bmTemp)
            ' Apply objects and brightness to copy
            Brighten(grTemp)
            DrawObjects(grTemp)
            DrawSelectedObject(grTemp)
            DrawCropImage(grTemp)
            ' Draw new image object on specified graphics object
            Dim rDest As New Rectangle(Left, Top, Width, Height)
            Dim rSrc As New Rectangle(0, 0, bmTemp.Width, bmTemp.Height)
            ' The whole copy is stretched into the caller's rectangle, so the aspect ratio is kept
            ' only if Width and Height match the image's proportions.
            GraphicsObj.DrawImage(bmTemp, rDest, rSrc, GraphicsUnit.Pixel)
            bmTemp.Dispose()
            grTemp.Dispose()
        Catch ex As Exception
            m_szError = ex.Message
            m_szErrorStack = ex.StackTrace
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new image from up to four files in a 2 by 2 grid of square cells: File1 top-left,
    ''' File2 top-right, File3 bottom-left, File4 bottom-right. An empty name leaves its cell blank.
    ''' The previous image, objects and crop are discarded first, even if loading then fails.
    ''' </summary>
    Public Function CreateCombinedImage(ByVal File1 As String, ByVal File2 As String, ByVal File3 As String, ByVal File4 As String) As Boolean Implements IImagingSupport.CreateCombinedImage
        Dim bmInputs(0 To 3) As Bitmap          ' Bitmap of each input image
        Dim i As Integer                        ' Loop counter
        Dim ImageHeight As Integer              ' Height of reference image
        Dim ImageWidth As Integer               ' Width of reference image
        Dim CombinedWidth As Integer            ' Width of combined output image
        Dim CombinedHeight As Integer           ' Height of combined output image
        Dim ImageHeights(0 To 4) As Integer     ' Height of each image
        Dim ImageWidths(0 To 4) As Integer      ' Width of each image
        Dim x As Integer '                      ' Upper corner x coord for place each input image on output
        Dim y As Integer '                      ' Upper corner y coord for place each input image on output
        Dim szFiles(0 To 3) As String          ' store filenames as array, allows loop to be used
        szFiles(0) = File1 '                    ' Full path of first image
        szFiles(1) = File2 '                    ' Full path of second image
        szFiles(2) = File3 '                    ' Full path of third image
        szFiles(3) = File4 '                    ' Full path of fourth image
        m_szError = ""
        m_szErrorStack = ""
        Try
            ' Delete image if exists
            DisposeImage()

            ' Loop thru array of image filenams and create bitmap
            For i = 0 To 3
                ' A Nothing name, as opposed to an empty one, throws on Length and ends the method
                ' with False.
                If szFiles(i).Length > 0 Then bmInputs(i) = New Bitmap(szFiles(i))
            Next


            ' Find resolution of greatest input image for reference
            ImageHeight = 0
            ImageWidth = 0
            ' The cell size starts from the largest width and the largest height among the inputs,
            ' which may come from different images.
            For i = 0 To 3
                If bmInputs(i) IsNot Nothing Then
                    If bmInputs(i).Width > ImageWidth Then ImageWidth = bmInputs(i).Width
                    If bmInputs(i).Height > ImageHeight Then ImageHeight = bmInputs(i).Height
                End If
            Next

            ' Limit the resolution of each cell to 800 pixels wide
            ' adjusst the height of the image to keep the aspect ratio the same
            If ImageWidth > 800 Then
                ' Height is scaled by the same factor as width. Example: inputs 1600x1200 and
                ' 1024x768 give 1600x1200, and the factor 800/1600 makes it 800x600.
                ImageHeight = ImageHeight * (800 / ImageWidth)
                ImageWidth = 800
            End If

            ' Make the longer measurement of the reference image square (pictures are taken 4x3 on this length
            ' To allow 4 pictures to fit in 1 image, the output must be square
            If ImageWidth > ImageHeight Then
                ' Cells are made square using the longer side, so 800x600 becomes 800x800 and
                ' portrait and landscape inputs share one cell size.
                ImageHeight = ImageWidth
            Else
                ImageWidth = ImageHeight
            End If

            ' The right column is dropped when neither File2 nor File4 was given.
            If bmInputs(1) Is Nothing And bmInputs(3) Is Nothing Then
                CombinedWidth = ImageWidth
            Else
                CombinedWidth = ImageWidth * 2
            End If

            ' The bottom row is dropped when neither File3 nor File4 was given. With no inputs at
            ' all, both sizes are 0, the Bitmap constructor throws, and the method returns False.
            If bmInputs(2) Is Nothing And bmInputs(3) Is Nothing Then
                CombinedHeight = ImageHeight
            Else
                CombinedHeight = ImageHeight * 2
            End If

            ' Creat reference bitmap
            m_bmImage = New Bitmap(CombinedWidth, CombinedHeight)
            m_grImage = Graphics.FromImage(m_bmImage)
            ' Cells start white, so blank cells and the margins left by fitting show white.
            m_grImage.FillRectangle(Brushes.White, 0, 0, m_bmImage.Width, m_bmImage.Height)

            ' Find new resolution for smaller images so width and height fit in box (image width/height need to be < ImageWidth/Height
            For i = 0 To 3
                If bmInputs(i) IsNot Nothing Then
                    ' Each input is fitted to the cell by its longer side, keeping its aspect
                    ' ratio. Example: 1024x768 in an 800 cell becomes 800 wide and 800 x 0.75 =
                    ' 600 high, while a 600x800 portrait becomes 600x800. Results are rounded to
                    ' Integer.
                    If bmInputs(i).Width > bmInputs(i).Height Then
                        ImageHeights(i) = ImageHeight * (bmInputs(i).Height / bmInputs(i).Width)
                        ImageWidths(i) = ImageWidth
                    Else
                        ImageWidths(i) = ImageWidth * (bmInputs(i).Width / bmInputs(i).Height)
                        ImageHeights(i) = ImageHeight
                    End If
                Else
                    ImageWidths(i) = 0
                    ImageHeights(i) = 0
                End If
            Next

            ' Copy each smaller image to the larger bitmap
            For i = 0 To 3

                If ImageWidths(i) > 0 Then

                    ' Centres the fitted picture in its cell. Example: 800x600 in an 800 cell
                    ' gives x 0 and y 100. Halves round to even, so 100.5 becomes 100.
                    x = (ImageWidth - ImageWidths(i)) / 2
                    y = (ImageHeight - ImageHeights(i)) / 2

                    ' If statement because changing image size to different layout
                    Dim border As Integer = ImageWidth * 0.005

                    ' The border is 0.5% of the cell width, 4 pixels for an 800 cell. Cells 1 to 3
                    ' shift right, down or both by one cell plus the border. Every picture, cell 0
                    ' included, is drawn the border smaller in each dimension, leaving white gaps.
                    ' Example: 800x600 in cell 1 lands at 804,100 and is drawn 796x596.
                    Select Case i
                        Case 1
                            x = x + ImageWidth + border
                        Case 2
                            y = y + ImageHeight + border
                        Case 3
                            x = x + ImageWidth + border
                            y = y + ImageHeight + border
                    End Select

                    m_grImage.DrawImage(bmInputs(i), x, y, ImageWidths(i) - border, ImageHeights(i) - border)

                End If

            Next

            ' Close all input images
            For i = 0 To 3
                ' Disposing the inputs releases the source files, which GDI+ holds while each
                ' Bitmap exists; the composed image no longer needs them.
                If bmInputs(i) IsNot Nothing Then
                    bmInputs(i).Dispose()
                    bmInputs(i) = Nothing
                End If
            Next

        Catch ex As Exception
            m_szError = ex.Message
            m_szErrorStack = ex.StackTrace
            Return False
        End Try

        ' Reset image properties
        m_iBright = 0
        Return True
    End Function

    ''' <summary>
    ''' Turns the image 90 degrees clockwise and moves each object so it stays over the same pixels.
    ''' The new width equals the old height H, and a box at x,y gets left edge H - DrawSize - y and
    ''' top edge x. Example: a 400x300 image with a size-40 object at 50,20 becomes 300x400 with the
    ''' object at 240,50. Arrow types turn clockwise too, so up-left becomes up-right.
    ''' </summary>
    Public Function Rotate() As Boolean
        Try
            m_bmImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
            ' Apply rotationo to objects, if exist
            If m_Objects.Length > 1 Then
                For i As Integer = 0 To m_Objects.Length - 2
                    With m_Objects(i)
                        Dim NewLeft As Integer = m_bmImage.Width - .DrawSize - .Coord.Y
                        Dim NewTop As Integer = .Coord.X
                        .Coord.X = NewLeft
                        .Coord.Y = NewTop

                        Select Case .ObjType
                            Case Type_ArrowUpLeft
                                .ObjType = Type_ArrowUpRight
                            Case Type_ArrowUpRight
                                .ObjType = Type_ArrowDownRight
                            Case Type_ArrowDownLeft
                                .ObjType = Type_ArrowUpLeft
                            Case Type_ArrowDownRight
                                .ObjType = Type_ArrowDownLeft
                        End Select
                    End With
                Next
            End If

            Return True
        Catch ex As Exception
            m_szError = ex.Message
            m_szErrorStack = ex.StackTrace
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirrors the image left to right and each object with it, using new left edge = width -
    ''' DrawSize - x. Example: width 400, size 40 and x 50 give 310. Left-pointing arrows become
    ''' right-pointing and the reverse. Errors are discarded, so without an image nothing happens.
    ''' </summary>
    Public Sub FlipHorizontal()
        Try
            m_bmImage.RotateFlip(RotateFlipType.RotateNoneFlipX)
            ' Flip all draw objects
            If m_Objects.Length > 1 Then
                For i As Integer = 0 To m_Objects.Length - 2
                    With m_Objects(i)
                        .Coord.X = m_bmImage.Width - .DrawSize - .Coord.X
                        Select Case .ObjType
                            Case Type_ArrowUpLeft
                                .ObjType = Type_ArrowUpRight
                            Case Type_ArrowUpRight
                                .ObjType = Type_ArrowUpLeft
                            Case Type_ArrowDownLeft
                                .ObjType = Type_ArrowDownRight
                            Case Type_ArrowDownRight
                                .ObjType = Type_ArrowDownLeft
                        End Select
                    End With
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rotate180FlipX gives the same result as a plain vertical flip. Objects mirror top to bottom
    ''' with new top = height - DrawSize - y, and up arrows become down arrows. Errors are
    ''' discarded.
    ''' </summary>
    Public Sub FlipVertical()
        Try
            m_bmImage.RotateFlip(RotateFlipType.Rotate180FlipX)
            ' Flip all draw objects
            If m_Objects.Length > 1 Then
                For i As Integer = 0 To m_Objects.Length - 2
                    With m_Objects(i)
                        .Coord.Y = m_bmImage.Height - .DrawSize - .Coord.Y
                        Select Case .ObjType
                            Case Type_ArrowUpLeft
                                .ObjType = Type_ArrowDownLeft
                            Case Type_ArrowUpRight
                                .ObjType = Type_ArrowDownRight
                            Case Type_ArrowDownLeft
                                .ObjType = Type_ArrowUpLeft
                            Case Type_ArrowDownRight
                                .ObjType = Type_ArrowUpRight
                        End Select
                    End With
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This is the shared reset run before any new image is built. It frees the Graphics and the
    ''' Bitmap, returns the object array to its single spare slot, and clears the selection and the
    ''' crop. Brightness and stored resolution are left as they are; LoadImage and
    ''' CreateCombinedImage reset brightness themselves.
    ''' </summary>
    Private Sub DisposeImage()
        ' Close active image and clear objects
        m_szError = ""
        m_szErrorStack = ""
        Try
            If m_bmImage IsNot Nothing Then
                ' The Graphics is released before the bitmap it draws on.
                m_grImage.Dispose()
                m_grImage = Nothing
                m_bmImage.Dispose()
                m_bmImage = Nothing
            End If
            ReDim m_Objects(0)
            m_iSelectedObject = -1
            m_Crop.X = 0
            m_Crop.Y = 0
            m_Crop.Width = 0
            m_Crop.Height = 0
        Catch ex As Exception
            m_szError = ""
            m_szErrorStack = ""
        End Try
    End Sub

    ''' <summary>
    ''' Because DisposeImage resets every field it frees, the instance can load or build a new image
    ''' afterwards.
    ''' </summary>
    Public Sub Dispose() Implements IImagingSupport.Dispose
        DisposeImage()
    End Sub

    Public Sub New()
        ' Initialize class.  Resize objects array to 1 element.  This single element always
        ' represents the layer of new draw objects.
        ReDim m_Objects(0)
    End Sub

    ''' <summary>
    ''' Any value is stored unchecked, and -1 clears the selection.
    ''' </summary>
    Public Property SelectedObject() As Integer Implements IImagingSupport.SelectedObject
        Get
            SelectedObject = m_iSelectedObject
        End Get
        Set(ByVal Value As Integer)
            m_iSelectedObject = Value
        End Set
    End Property

    ''' <summary>
    ''' Hit test over the square boxes, with edges included: an object at 10,10 of size 20 is hit
    ''' for x and y from 10 to 30. The search runs from the last object to the first, so where boxes
    ''' overlap the one drawn on top wins. The result also becomes the selection, and a miss clears
    ''' it to -1.
    ''' </summary>
    Public Function SelectObject(ByVal x As Integer, ByVal y As Integer) As Integer Implements IImagingSupport.SelectObject
        If m_Objects.Length > 1 Then
            For i As Integer = m_Objects.Length - 2 To 0 Step -1
                With m_Objects(i)
                    If x >= .Coord.X And x <= .Coord.X + .DrawSize And y >= .Coord.Y And y <= .Coord.Y + .DrawSize Then
                        m_iSelectedObject = i
                        Return i
                    End If
                End With
            Next
        End If
        m_iSelectedObject = -1
        Return -1
    End Function

    ''' <summary>
    ''' Index is not checked. Index ObjectCount addresses the spare slot, and larger values throw.
    ''' The setter rebuilds DrawColor from its own RGB with the new alpha. An alpha outside 0 to 255
    ''' makes Color.FromArgb throw after DrawAlpha has already been stored.
    ''' </summary>
    Public Property ObjectAlpha(ByVal Index As Integer) As Integer Implements IImagingSupport.ObjectAlpha
        Get
            ObjectAlpha = m_Objects(Index).DrawAlpha
        End Get
        Set(ByVal Value As Integer)
            m_Objects(Index).DrawAlpha = Value
            m_Objects(Index).DrawColor = Color.FromArgb(m_Objects(Index).DrawAlpha, m_Objects(Index).DrawColor)
        End Set
    End Property

    ''' <summary>
    ''' Colors cross this interface as Win32 COLORREF integers. The getter reads the alpha-free
    ''' copy, and the setter replaces both copies and reapplies the object's stored DrawAlpha.
    ''' </summary>
    Public Property ObjectColor(ByVal Index As Integer) As Integer Implements IImagingSupport.ObjectColor
        Get
            ObjectColor = ColorTranslator.ToWin32(m_Objects(Index).DrawColorNoAlpha)
        End Get
        Set(ByVal Value As Integer)
            m_Objects(Index).DrawColorNoAlpha = ColorTranslator.FromWin32(Value)
            m_Objects(Index).DrawColor = Color.FromArgb(m_Objects(Index).DrawAlpha, ColorTranslator.FromWin32(Value))
        End Set
    End Property

    Public Property ObjectSize(ByVal Index As Integer) As Integer Implements IImagingSupport.ObjectSize
        Get
            ObjectSize = m_Objects(Index).DrawSize
        End Get
        Set(ByVal Value As Integer)
            m_Objects(Index).DrawSize = Value
        End Set
    End Property

    Public Property ObjectX(ByVal Index As Integer) As Integer
        Get
            ObjectX = m_Objects(Index).Coord.X
        End Get
        Set(ByVal Value As Integer)
            m_Objects(Index).Coord.X = Value
        End Set
    End Property

    Public Property ObjectY(ByVal Index As Integer) As Integer Implements IImagingSupport.ObjectY
        Get
            ObjectY = m_Objects(Index).Coord.Y
        End Get
        Set(ByVal Value As Integer)
            m_Objects(Index).Coord.Y = Value
        End Set
    End Property

    ''' <summary>
    ''' Wraps the device context handle in a Graphics for one DrawImage call and disposes that
    ''' Graphics afterwards. The handle variable itself is not changed. Errors inside DrawImage land
    ''' in ErrorMessage rather than reaching the caller.
    ''' </summary>
    Public Sub DrawImageHDC(ByRef hDC As IntPtr, ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer) Implements IImagingSupport.DrawImageHDC
        Dim GraphicsObj As System.Drawing.Graphics
        GraphicsObj = System.Drawing.Graphics.FromHdc(hDC)
        DrawImage(GraphicsObj, Left, Top, Width, Height)
        GraphicsObj.Dispose()
    End Sub

    ''' <summary>
    ''' A negative width or height is made positive and the origin is moved back by that amount.
    ''' Example: x 100 with width -30 becomes x 70 with width 30. The rectangle is not clipped to
    ''' the image, and DrawCropImage and SaveImage use it as stored.
    ''' </summary>
    Public Sub CropImage(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) Implements IImagingSupport.CropImage
        ' If coords are < 0, shift cropping rectangle is shifted to include negative points
        If width < 0 Then
            width = Math.Abs(width)
            x = x - width
        End If
        If height < 0 Then
            height = Math.Abs(height)
            y = y - height
        End If
        ' Set cropping layer
        m_Crop.X = x
        m_Crop.Y = y
        m_Crop.Width = width
        m_Crop.Height = height
    End Sub

    Public ReadOnly Property HorizontalResolution() As Single Implements IImagingSupport.HorizontalResolution
        Get
            HorizontalResolution = m_HorizontalRes
        End Get
    End Property

    Public ReadOnly Property VerticalResolution() As Single Implements IImagingSupport.VerticalResolution
        Get
            VerticalResolution = m_VerticalRes
        End Get
    End Property

    ''' <summary>
    ''' Replaces the image with a rendering Inches wide on screen, keeping the aspect ratio. Screen
    ''' DPI is read from a temporary Panel's Graphics. Example: 96 DPI and 5 inches give 480 pixels,
    ''' and a 1600x1200 image gets 480 x 0.75 = 360 high. There is no error handler, so any failure,
    ''' including having no image, is thrown to the caller.
    ''' </summary>
    Public Sub ScaleImageToScreenInches(ByVal Inches As Single) Implements IImagingSupport.ScaleImageToScreenInches
        Dim NewW As Integer, NewH As Integer
        Dim bmNew As Bitmap
        Dim grNew As Graphics
        Dim testDPI As Integer
        Dim dummy As Panel
        Dim gra As Graphics

        'determine dpi of screen
        dummy = New Panel
        gra = dummy.CreateGraphics
        testDPI = gra.DpiX
        dummy.Dispose()

        ' Calculate width and height of screen representation in inches
        NewW = testDPI * Inches
        NewH = NewW * (m_bmImage.Height / m_bmImage.Width)

        ' Create new image of specified screen inches
        bmNew = New Bitmap(NewW, NewH)
        grNew = Graphics.FromImage(bmNew)
        ' DrawImage runs while the old bitmap and overlays still exist, so brightness, objects,
        ' any selection box and the crop mask all become pixels of the new bitmap. Only afterwards
        ' are the old image, objects, selection and crop cleared. m_iBright is kept, so later
        ' renders apply it again.
        DrawImage(grNew, 0, 0, NewW, NewH)
        m_grImage.Dispose()
        m_bmImage.Dispose()
        m_bmImage = bmNew
        m_grImage = grNew
        ReDim m_Objects(0)
        m_iSelectedObject = -1
        m_Crop.X = 0
        m_Crop.Y = 0
        m_Crop.Width = 0
        m_Crop.Height = 0
    End Sub
End Class
