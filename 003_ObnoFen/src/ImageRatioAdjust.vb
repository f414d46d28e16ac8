' Fits an image into a fixed Width by Height size without distorting it. The image is centred on a
' white canvas padded to the target aspect ratio, and that canvas is then scaled to exactly Width
' by Height. One overload returns the bitmap and the other saves it to a file.
Imports System.Drawing.Drawing2D
Imports System.Drawing

Public Class ImageRatioAdjust

    Public Property Width As Integer = 0
    Public Property Height As Integer = 0

    ''' <summary>
    ''' The format comes from the file name: .BMP, .JPG or .PNG anywhere in it, in any case,
    ''' otherwise BMP, so a name ending in .jpeg is saved as BMP. The result is True whenever Save
    ''' does not throw.
    ''' </summary>
    Public Function Adjust(Image As Image, File As String) As Boolean
        Dim bReturn As Boolean = True
        Dim objImage As Image = Adjust(Image)
        Dim FileFormat As Imaging.ImageFormat = Imaging.ImageFormat.Bmp

        If File.ToUpper.Contains(".BMP") Then
            FileFormat = Imaging.ImageFormat.Bmp
        ElseIf File.ToUpper.Contains(".JPG") Then
            FileFormat = Imaging.ImageFormat.Jpeg
        ElseIf File.ToUpper.Contains(".PNG") Then
            FileFormat = Imaging.ImageFormat.Png
        End If

        objImage.Save(File, FileFormat)

        Return bReturn
    End Function

    ''' <summary>
    ''' Width and Height must be set first, since they fix the ratio. For example, a 200 by 100
    ''' target gives a ratio of 0.5. A 300 by 200 image would need a height of 150 at its width,
    ''' which is too small, so the canvas becomes 400 by 200. The image is placed at X 50, Y 0, and
    ''' the canvas is then scaled down to 200 by 100.
    ''' </summary>
    Public Function Adjust(Image As Image) As Image
        Dim heightRatio As Double = Height / Width
        Dim ImageWidth As Integer = Image.Width
        Dim ImageHeight As Integer = (ImageWidth * heightRatio)

        If Image.Height > ImageHeight Then
            ImageHeight = Image.Height
            ImageWidth = (ImageHeight / heightRatio)
            If Image.Width > ImageWidth Then
                Dim delta As Integer = (Image.Width - ImageWidth)
                ImageWidth = Image.Width
                ImageHeight = ImageHeight + delta
            End If
        End If

        Dim objBitmap As New Bitmap(ImageWidth, ImageHeight)
        Dim objGraphics As Graphics = System.Drawing.Graphics.FromImage(objBitmap)

        objGraphics.Clear(Color.White)

        Dim YPos As Integer = 0
        Dim XPos As Integer = 0

        YPos = ((ImageHeight - Image.Height) / 2)
        XPos = ((ImageWidth - Image.Width) / 2)

        objGraphics.DrawImage(Image, New Rectangle(XPos, YPos, Image.Width, Image.Height), New Rectangle(0, 0, Image.Width, Image.Height), GraphicsUnit.Pixel)

        ' Resize now
        Dim ResizedBitmap As New Bitmap(Width, Height)
        Dim ResizedGraphics As Graphics = System.Drawing.Graphics.FromImage(ResizedBitmap)

        ResizedGraphics.DrawImage(objBitmap, New Rectangle(0, 0, Width, Height), New Rectangle(0, 0, objBitmap.Width, objBitmap.Height), GraphicsUnit.Pixel)

        Return ResizedBitmap
    End Function

End Class
