''' <summary>
''' Loads a fixed set of embedded bitmaps and icons once, in the constructor, into a list whose
''' positions match the numeric values of the eImage enum. Image can then return a bitmap by using
''' the enum value directly as the list index. The list serves every call, and the bitmaps stay
''' alive until Dispose, which disposes each one and empties the list.
''' </summary>
Public Class clsImages
    Enum eImage
        eImageNone = -1
        eImageXPScrollDownNorm = 0
        eImageXPScrollDownPress
        eImageXPScrollDownOver
        eImageXPScrollUpNorm
        eImageXPScrollUpPress
        eImageXPScrollUpOver
        eImageIconClock
        eImageIconFolder
        eImageIconMobile
        eImageIconTruck
        eImageIconWrench
        eImageIconCheckmark
        eImageXPMaxNorm
        eImageXPMaxOver
        eImageXPMaxPress
        eImageXPRestoreNorm
        eImageXPRestoreOver
        eImageXPRestorePress
        eImageIconEmployee
        eImageIconPOReceived
        eImageMapCircleSymbol
        eImageMapTriSymbol0
        eImageMapTriSymbol1
        eImageMapTriSymbol2
        eImageMapTriSymbol3
        eImageMapTriSymbol4
        eImageMapTriSymbol5
        eImageMapTriSymbol6
        eImageMapTriSymbol7
        eImageMapTriSymbol8
        eImageMapTriSymbol9
        eImageMapTriSymbol10
        eImageMapTriSymbol11
        eImageMapTriSymbol12
        eImageMapTriSymbol13
        eImageMapTriSymbol14
        eImageMapTriSymbol15
        eImageMapHomeSymbol
        eImageColorLiteral
    End Enum

    ''' <summary>
    ''' The order is the contract: entry N must be the image for enum value N. Inserting or removing
    ''' an Add shifts every later image onto the wrong enum member.
    ''' </summary>
    Private m_Bitmaps As Collections.Generic.List(Of Drawing.Bitmap)

    ''' <summary>
    ''' No lookup or copy takes place: the enum becomes an index and the list's own Bitmap is
    ''' returned. Callers therefore should not dispose it while this object still hands it out.
    ''' </summary>
    Public Function Image(ByVal Img As eImage) As Drawing.Bitmap
        Return m_Bitmaps.Item(Img)
    End Function

    ''' <summary>
    ''' The trailing numbers record each entry's index, and each must agree with the enum values
    ''' above. Resources are requested by file name through GetEmbeddedImage.
    ''' </summary>
    Public Sub New()
        m_Bitmaps = New Collections.Generic.List(Of Drawing.Bitmap)
        m_Bitmaps.Add(GetEmbeddedImage("imgScrollDownNorm.bmp")) '0
        m_Bitmaps.Add(GetEmbeddedImage("imgScrollDownPress.bmp")) '1
        m_Bitmaps.Add(GetEmbeddedImage("imgScrollDownOver.bmp")) '2
        m_Bitmaps.Add(GetEmbeddedImage("imgScrollUpNorm.bmp")) '3
        m_Bitmaps.Add(GetEmbeddedImage("imgScrollUpPress.bmp")) '4
        m_Bitmaps.Add(GetEmbeddedImage("imgScrollUpOver.bmp")) '5
        m_Bitmaps.Add(GetEmbeddedImage("iconClock.ico")) '6
        m_Bitmaps.Add(GetEmbeddedImage("iconFolder.ico")) '7
        m_Bitmaps.Add(GetEmbeddedImage("iconMobile.ico")) '8
        m_Bitmaps.Add(GetEmbeddedImage("icontruck.ico")) '9
        m_Bitmaps.Add(GetEmbeddedImage("iconwrench.ico")) '10
        m_Bitmaps.Add(GetEmbeddedImage("iconCheckMark.ico")) '11
        m_Bitmaps.Add(GetEmbeddedImage("imgMaxNorm.bmp")) '12
        m_Bitmaps.Add(GetEmbeddedImage("imgMaxOver.bmp")) '13
        m_Bitmaps.Add(GetEmbeddedImage("imgMaxPress.bmp")) '14
        m_Bitmaps.Add(GetEmbeddedImage("imgRestoreNorm.bmp")) '15
        m_Bitmaps.Add(GetEmbeddedImage("imgRestoreOver.bmp")) '16
        m_Bitmaps.Add(GetEmbeddedImage("imgRestorePress.bmp")) '17
        m_Bitmaps.Add(GetEmbeddedImage("iconEmployee.ico")) '18
        m_Bitmaps.Add(GetEmbeddedImage("iconPOReceived.ico")) '19
        m_Bitmaps.Add(GetEmbeddedImage("MapCircleSymbol.ico")) '20
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol0.ico")) '21
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol1.ico")) '22
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol2.ico")) '23
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol3.ico")) '24
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol4.ico")) '25
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol5.ico")) '26
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol6.ico")) '27
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol7.ico")) '28
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol8.ico")) '29
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol9.ico")) '30
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol10.ico")) '31
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol11.ico")) '32
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol12.ico")) '33
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol13.ico")) '34
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol14.ico")) '35
        m_Bitmaps.Add(GetEmbeddedImage("MapTriSymbol15.ico")) '36
        m_Bitmaps.Add(GetEmbeddedImage("MapHomeSymbol.ico")) '37
    End Sub

    ''' <summary>
    ''' After this the list is empty, so any later Image call raises ArgumentOutOfRangeException
    ''' from the list. Images become available again only by constructing a new object.
    ''' </summary>
    Public Sub Dispose()
        For Each Bmp As Drawing.Bitmap In m_Bitmaps
            Bmp.Dispose()
        Next
        m_Bitmaps.Clear()
    End Sub

End Class
