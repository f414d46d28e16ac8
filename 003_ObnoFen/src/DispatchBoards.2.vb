' Declares the child controls and public events of the DispatchBoards user control, a partial
' class whose board is laid out as assigned and unassigned areas with their own panels and scroll
' bars. The control fields are WithEvents, so methods elsewhere in the class can attach to them
' through Handles clauses. The events let the container do work such as loading technicians and
' dispatches, plotting on a map and checking whether to save.
Imports System.Resources
Imports C1.C1Excel
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports Infragistics.Win.UltraWinCalcManager.Utilities
Imports Infragistics.Win.UltraWinScrollBar
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports System.Drawing.Printing
Imports System.Security
Imports System.Threading
Imports SolveTia.EscCommon
Imports SolveTia.EscDispatch
Imports SolveTia.DateStuff
Imports ValvaRio
Imports MivaRo
Imports System.Windows.Forms.Integration
Partial Public Class DispatchBoards
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents tsmItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pUnassigned As System.Windows.Forms.Panel
    Friend WithEvents hsAssigned As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
    Friend WithEvents pUnassignHeader As System.Windows.Forms.Panel
    Friend WithEvents vsUnassigned As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
    Friend WithEvents pAssigned As System.Windows.Forms.Panel
    ''' <summary>
    ''' This is a System.Timers.Timer, not a Forms timer. Unless SynchronizingObject is set, Elapsed
    ''' runs on a thread-pool thread, so any handler that touches controls must marshal back to the
    ''' UI thread.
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

    ''' <summary>
    ''' RaiseEvent on any of these with no subscribed handler does nothing, so the host form must
    ''' handle the ones whose results the board relies on.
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

End Class
