' Image-picker dialog contract with date filter, size, grid density and caption settings. Results
' come back through read-only Selected, NextImage, Remove and Cancelled.
Option Strict Off
Option Explicit On
Public Interface IImageSelect

    

    Sub ShowDialog()

    Property MarkOnExit() As Boolean

    ''' <summary>
    ''' SelectImage is ByRef, so an implementation can write back to the caller's variable.
    ''' </summary>
    Sub Init(ByRef SelectImage As String)

    ReadOnly Property Cancelled() As Boolean


    ReadOnly Property Selected() As String

    

    ReadOnly Property ThumbnailObject() As ImageBrowse


    Property ImageDate() As String

    Sub InitDateFilter()

    Property DateFilter() As Short


    Property ShowImported() As Short

    ReadOnly Property NextImage() As String


    Sub Dispose()



    Property SizeOfImage() As Single
    Property SizeType() As Short


    

    ''' <summary>
    ''' Takes an Object, so the properties argument is late-bound here, unlike the
    ''' ESCProperties-typed contracts.
    ''' </summary>
    Sub SetProperties(ByRef Prop As Object)
    ReadOnly Property Remove() As Boolean

    Property GridDensity() As Short

    Property CaptionText() As String

    Sub SetDefaultImage(ByVal Filename As String)

    Property SysPath() As String

End Interface
