Partial Public Class DispatchBoards

    ''' <summary>The board's views; the numbers are IDispatchUtilities.BOARDSTYLEENUM's and are saved in DispScrn.BoardStyle.</summary>
    Public Enum eSchType
        eTypeDispath = 0
        eTypeGhant = 1
        eTypeMonth = 2
    End Enum

    Public Enum eDoubleClickBehavior
        eRecall = 0
        eZoom = 1
    End Enum

    Private Enum eHoverObject
        eNone = 0
        eJob = 1
    End Enum

    Private Enum eHoverMode
        eNone = 0
        eBalloon = 1
    End Enum

End Class
