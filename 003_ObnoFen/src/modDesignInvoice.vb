''' <summary>
''' Enums of the invoice designer. Layout files store Align and FrameStyle as their numbers.
''' </summary>
Public Module modDesignInvoice
    Public Enum DesignInvAlign
        DesignInvAlignLeft = 0
        DesignInvAlignRight = 1
        DesignInvAlignCenter = 2
    End Enum

    Public Enum DesignInvFrameStyle
        DesignInvFrameNone = 0
        DesignInvFrameSquare = 1
        DesignInvFrameRound = 2
    End Enum

    Public Enum DesignOutputType
        DesignOutputPageBuild = 0
        DesignOutputPrerender = 1
    End Enum

    Public Enum DesignInvoiceObjType
        DesignInvObjField = 0
        DesignInvObjLabel
        DesignInvObjFrame
        DesignInvObjBody
        DesignInvObjLine
        DesignInvObjImage
    End Enum

    ''' <summary>
    ''' Which part of a selected item the mouse drags in the designer.
    ''' </summary>
    Public Enum HotSpotDragType
        HSDNone = 0
        HSDItem
        HSDLeft
        HSDTop
        HSDRight
        HSDBottom
        HSDLeftRight
        HSDLineStart
        HSDLineEnd
    End Enum
End Module
