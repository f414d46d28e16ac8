' Image-editing contract that loads, crops, scales, draws and saves an image. It keeps an indexed
' list of drawn objects, each with position, size, alpha and color, plus a selected index and a
' brightness level.
Option Strict Off
Option Explicit On
Public Interface IImagingSupport


    Function IsImageCreated() As Boolean


    ''' <summary>
    ''' ColorVB6 is an Integer color value, and Alpha is passed separately as its own Integer.
    ''' </summary>
    Sub AddObject(ByVal ObjType As Integer, ByVal X As Integer, ByVal y As Integer, ByVal Alpha As Integer, ByVal ColorVB6 As Integer, ByVal DrawSize As Integer)


    Sub RemoveObject()


    Sub DeleteObject(ByVal Index As Integer)


    Sub DirectDrawRectangle(ByVal X As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal Alpha As Integer, ByVal ColorVB6 As Integer)


    ReadOnly Property ObjectCount() As Integer

    Property BrightLevel() As Integer

    ReadOnly Property ErrorMessage() As String

    ReadOnly Property ErrorStack() As String

    ReadOnly Property Width() As Integer

    ReadOnly Property Height() As Integer

    Function LoadImage(ByVal File As String) As Boolean

    Function SaveImage(ByVal File As String) As Boolean

    ''' <summary>
    ''' There are two draw targets: a Graphics object here and a raw device context handle in
    ''' DrawImageHDC, which takes it ByRef.
    ''' </summary>
    Sub DrawImage(ByRef GraphicsObj As Graphics, ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer)

    Sub DrawImageHDC(ByRef hDC As IntPtr, ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer)


    ''' <summary>
    ''' Takes four file paths and returns a Boolean.
    ''' </summary>
    Function CreateCombinedImage(ByVal File1 As String, ByVal File2 As String, ByVal File3 As String, ByVal File4 As String) As Boolean


    Sub Dispose()

    Property SelectedObject() As Integer


    ''' <summary>
    ''' Returns an Integer from a point, while SelectedObject can also be set directly.
    ''' </summary>
    Function SelectObject(ByVal X As Integer, ByVal y As Integer) As Integer

    Property ObjectY(ByVal Index As Integer) As Integer


    Property ObjectSize(ByVal Index As Integer) As Integer


    Property ObjectAlpha(ByVal Index As Integer) As Integer


    Property ObjectColor(ByVal Index As Integer) As Integer

    Sub CropImage(ByVal X As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)


    ReadOnly Property HorizontalResolution() As Single


    ReadOnly Property VerticalResolution() As Single


    Sub ScaleImageToScreenInches(ByVal Inches As Single)

End Interface
