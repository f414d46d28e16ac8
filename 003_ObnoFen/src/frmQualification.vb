' Declares the controls and state fields of a form built on clsFormBase: an Infragistics dock
' manager with its docking areas, dockable windows and content panels, four copy context menus, a
' custom-fields control and an activities toolbar. Each control is declared WithEvents, so
' handlers can attach with Handles clauses. Option Strict Off permits late-bound member calls on
' the Object-typed fields at the end.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports DrateVexNet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmQualification
    Inherits clsFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The dock manager hosts each DockableWindow and WindowDockingArea below, and moves panes
    ''' between docked and unpinned states.
    ''' </summary>
    Friend WithEvents udm As Infragistics.Win.UltraWinDock.UltraDockManager
    ''' <summary>
    ''' There is one unpinned tab area per form edge. The dock manager shows a pane's tab on the
    ''' matching edge when that pane is unpinned.
    ''' </summary>
    Friend WithEvents _frmQualificationUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmQualificationUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmQualificationUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmQualificationUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    ''' <summary>
    ''' Each DockableWindow wraps one hosted control. Each WindowDockingArea is the container that
    ''' docked windows sit in.
    ''' </summary>
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    ''' <summary>
    ''' This panel and the other System.Windows.Forms panels are content containers placed inside
    ''' dockable windows.
    ''' </summary>
    Friend WithEvents pnlCustomFields As System.Windows.Forms.Panel
    Friend WithEvents DockableWindow9 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow10 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow12 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea12 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea14 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea13 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea15 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents pnlLocationNotes As System.Windows.Forms.Panel
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents pnlAddressInfo As System.Windows.Forms.Panel
    Friend WithEvents DockableWindow11 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents pnlAgreements As System.Windows.Forms.Panel
    Friend WithEvents DockableWindow13 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents pnlBalances As System.Windows.Forms.Panel
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow14 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents ctlCustom As ctlCustomFields
    ''' <summary>
    ''' Each ContextMenuStrip is declared just before its menu item. The item being WithEvents lets
    ''' a Click handler bind with Handles.
    ''' </summary>
    Friend WithEvents mnuCopyBillAddr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyLocAddr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyLocAddrItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyBillContact As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyBillContactItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyLocContact As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyLocContactItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Declared WithEvents so handlers can subscribe to the toolbar's events with Handles.
    ''' </summary>
    Friend WithEvents Activities As ActivitiesToolbar

    ''' <summary>
    ''' These three fields are private, so only this class can reach them.
    ''' </summary>
    Private m_objProperties As DorteRio
    Private m_objPT As PeachtreeInt
    Private m_objQB As QBInterface
    ''' <summary>
    ''' Typed As Object, so calls on m_Ctl and m_EditCtl are resolved at run time, which Option
    ''' Strict Off allows. A missing member fails only when called. Friend access lets code in the
    ''' same assembly read and replace them.
    ''' </summary>
    Friend m_Ctl As Object
    Friend m_EditCtl As Object
End Class
