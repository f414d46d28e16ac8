' Declares the designer-managed half of a user control built from panels, Infragistics scroll
' bars, a splitter, a hover timer and a context menu, together with the events it raises to its
' host. The private fields hold the board's state: the current view type, per-view scroll
' positions, hover and balloon tracking, drag tracking for job duration, and the dates in view.
' Dispose releases the designer's component container before handing off to the base control.
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports SolveTia
Imports ObnoFen.Enums
#If RAPIDSPELL Then
Imports Keyoti.RapidSpell
#End If
Imports Infragistics.Win.UltraWinEditors
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Threading
#If MESSAGING2008 Then
Imports Microsoft.Office.Interop
#End If
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DispatchBoards
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Container for designer-created components, filled by designer code and released in Dispose
    ''' only when it is not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tsmItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pUnassigned As System.Windows.Forms.Panel
    Friend WithEvents hsAssigned As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
    Friend WithEvents pUnassignHeader As System.Windows.Forms.Panel
    Friend WithEvents vsUnassigned As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
    Friend WithEvents pAssigned As System.Windows.Forms.Panel
    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set, so any handler that touches controls depends on that setting.
    ''' </summary>
    Friend WithEvents timerHover As System.Timers.Timer
    Friend WithEvents splBoard As System.Windows.Forms.Splitter
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pHeader As System.Windows.Forms.Panel
    Friend WithEvents pFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pUnassignFooter As System.Windows.Forms.Panel
    Friend WithEvents hsUnassigned As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
    Friend WithEvents cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoomToDispatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

   #Region "events"
    ''' <summary>
    ''' Each event lets the hosting form supply data or act on a request from the board, since the
    ''' control itself holds no handlers for these.
    ''' </summary>
    Public Event PlotTechRoute As PlotTechRouteEventHandler
    Public Event LoadTechnicians As LoadTechniciansEventHandler
    Public Event RetrieveCurrentDispatch As RetrieveCurrentDispatchEventHandler
    Public Event LoadDispatch As LoadDispatchEventHandler
    Public Event MappingLoaded As MappingLoadedEventHandler
    Public Event CheckToSave As CheckToSaveEventHandler
    Public Event IsActiveForm As IsActiveFormEventHandler
    Public Event PlotDispatchOnMap As PlotDispatchOnMapEventHandler
    Public Event ZoomToDispatch As ZoomToDispatchEventHandler
    Public Event CheckDisallowBalloonDisplay As CheckDisallowBalloonDisplayEventHandler
    Public Event CheckToRefresh As CheckToRefreshEventHandler
    Public Event DoubleClicked As DoubleClickedEventHandler
    Public Event MouseMoved As MouseMovedEventHandler
    Public Event GotFocus As GotFocusEventHandler
    Public Event ModifyDuration As ModifyDurationEventHandler
    Public Event ModifyStatus As ModifyStatusEventHandler
    Public Event ModifyTechAndStartDate As ModifyTechAndStartDateEventHandler
    Public Event TransferToTech As TransferToTechEventHandler
#End Region ' events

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

    ''' <summary>
    ''' Starts as eTypeDispath, because VB initialises an enum field to its zero value until code
    ''' assigns another view.
    ''' </summary>
    Private SchType As eSchType

#Region "constants"
    ''' <summary>
    ''' One width per view, matched by name to eSchType; the dispatch view's width is zero.
    ''' </summary>
    Private Const SIDE_PANEL_WIDTH_DISPATCH As Integer = 0

    Private Const SIDE_PANEL_WIDTH_GHANT As Integer = 88
    Private Const SIDE_PANEL_WIDTH_MONTH As Integer = 30
#End Region ' constants

#Region "Properties"
    Private m_szFilterTech As String

    Private m_Initialized As Boolean

    Private m_szScheduleFrom As String
    Private m_szScheduleTo As String
    Private m_iScheduleIncrement As Integer
    Private m_iIncrementSize As Integer
    Private m_iHorzSplit As Integer
    Private m_iRtSelectedJob As Integer

    Private m_objPriority As PriorityClass

    Private m_objStatus As Status

    Private m_objTechs As TechClass

    ''' <summary>
    ''' Declared WithEvents, so assigning a new JobClass moves any Handles-based subscriptions to
    ''' the new instance and drops them from the old one.
    ''' </summary>
    Private WithEvents m_objJobs As JobClass

    Private m_objImages As clsImages

    Private m_bAutoLoadOnHighlight As Boolean
#End Region ' Properties

#Region "Paint/Draw/Size/Keys/Mouse Functions"
    ''' <summary>
    ''' Both hover fields start at eNone (0) until hover handling sets them.
    ''' </summary>
    Private _HoverObject As eHoverObject
    Private _HoverMode As eHoverMode

    Private m_objUnassign As DispatchView
    Private m_objMonth As MonthView
    Private m_objGhant As GhantView
    Private m_objDispatch As DispatchView

    Private m_bJobBalloonDisplayed As Boolean
    Private m_objBalloon As System.Windows.Forms.ToolTip
    Private m_iBalloonPrevJob As Integer
#End Region ' Paint/Draw/Size/Keys/Mouse Functions

#Region "Date Functions"
    Private m_dCurrentDate As Date
    Private m_dWeeklyEndDate As Date

    ''' <summary>
    ''' Stays Nothing until it is ReDim'd, so reading it first would see no array.
    ''' </summary>
    Private m_dWeekList() As Date

#End Region ' Date Functions


    Private m_iOldColRef As Integer

#Region "Drag Functions"
    ''' <summary>
    ''' The flag and the row, reference, slot and return values are separate fields, so a duration
    ''' drag's state persists between mouse events.
    ''' </summary>
    Private m_bDragJobDur As Boolean
    Private m_iDragJobDurRow As Integer
    Private m_iDragJobDurRef As Integer
    Private m_iDragJobDurSlot As Integer
    Private m_iDragJobDurRet As Integer
#End Region ' Drag Functions

    ''' <summary>
    ''' Separate previous vertical and horizontal positions for each of the three views, so each
    ''' view keeps its own scroll offsets.
    ''' </summary>
    Private m_iPrevVSDispatch As Integer
    Private m_iPrevVSGhant As Integer
    Private m_iPrevVSMonth As Integer
    Private m_iPrevHSDispatch As Integer
    Private m_iPrevHSGhant As Integer
    Private m_iPrevHSMonth As Integer

    Private m_ptMouseStartPos As Point
    Private m_iSelectedBoard As Integer

#Region "Double click behavior"
    ''' <summary>
    ''' Starts as eRecall, which is value 0.
    ''' </summary>
    Private m_eDblClickBehavior As eDoubleClickBehavior

#End Region

    ''' <summary>
    ''' The debugger steps over this method instead of stopping in it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, as on a finalizer call, AndAlso skips the container so no
            ' managed components are touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base control's cleanup still runs if releasing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
