Imports ADODB
Imports C1.Win.C1FlexGrid
Imports Infragistics.Win.UltraWinToolbars
Imports SolveTia.Models

Partial Public Class frmAgreement
    Inherits clsFormBase

    Public Enum EditModeEnum
        adEditNone = 0
        adEditInProgress = 1
        adEditAdd = 2
    End Enum
End Class
