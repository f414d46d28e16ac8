''' <summary>What dragging a hot spot of a form-design object does: move it, or move one of its edges or line ends.</summary>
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
