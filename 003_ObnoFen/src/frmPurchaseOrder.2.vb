' Declares two public, event-bound auto-fill controls on the purchase order form, with implicit
' conversions and late binding allowed.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports ObnoFen.clsGeneralMain
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmPurchaseOrder
    Inherits clsFormBase

#Region " Windows Form Designer generated code "
#End Region

#Region "POP UP PROPERTIES"
#End Region

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new control to it moves any Handles-bound event
    ''' handlers to that control.
    ''' </summary>
    Public WithEvents m_Dispatch As ObnoFen.ctlAutoFillText
    Public WithEvents m_JobClassExt As ObnoFen.ctlAutoFillCombo

End Class
