''' <summary>
''' The time-of-day editor of the employee screen (work hours per day): the date/time editor with
''' the time mask the designer sets ("{LOC}hh:mm tt") and spin buttons.
''' </summary>
Public Class ctlTimeEditor
    Inherits Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
End Class
