Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinToolBars
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win
Imports C1.Win.C1FlexGrid
Imports RENBEDORUtils
Imports RENBEDORSupp.FormValidation
Imports RENBEDORSupp.clsIni
Imports RENBEDORSupp.clsForms


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEDBOriginal
    Inherits ObnoFen.clsFormBase


    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component list
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, so the component list is
            ' not touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmEDB_Fill_Panel As System.Windows.Forms.Panel
    ''' <summary>
    ''' These four dock areas host the toolbars of tb, one for each edge of the form.
    ''' </summary>
    Friend WithEvents _frmEDB_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEDB_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEDB_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEDB_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents splitEDBHorz As System.Windows.Forms.SplitContainer
    Friend WithEvents splitEDBVert As System.Windows.Forms.SplitContainer
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' The promised time is a plain TextBox, so it takes any text and is kept apart from
    ''' PromisedDate.
    ''' </summary>
    Friend WithEvents PromisedTime As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Status, Tech, PromisedDate and PromisedTime are the only input controls among the dispatch
    ''' fields. The values shown in Labels can only be set from code.
    ''' </summary>
    Friend WithEvents PromisedDate As ctlDateEditor
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Status As ctlADOFillCombo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tech As ctlADOFillCombo
    ''' <summary>
    ''' DispatchType, Priority, Contact, LocationNo, Customer and DispatchNo are Labels that show
    ''' values, not captions.
    ''' </summary>
    Friend WithEvents DispatchType As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Priority As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Contact As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LocationNo As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Customer As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DispatchNo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CurrentDate As ctlDateEditor
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Notes As SpellCheckNotes
    Friend WithEvents Complaints As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gridPhone As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents picMap As System.Windows.Forms.Panel
    Friend WithEvents objEDB As DispatchBoards

    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents tt As System.Windows.Forms.ToolTip
    Friend WithEvents lblOptimize As System.Windows.Forms.Label
    Friend WithEvents Activities As ActivitiesToolbar


#Region "CONSTANTS"
    ' #### CONSTANTS ####
    Private Const MAXCOL = 20
#End Region

#Region "DECLARATIONS"
    ' #### DECLARATIONS ####
    Private m_LogonDate As DateTime
    Private m_Prop As RENBEDORProperties           'class to hold the properties
    Private m_Lic As LansaZo               'class to hold license information
    Private m_MapPointObject As MapPointForm
    Private m_PT As PeachtreeInt        ' Peachtree object
    Private m_QB As QBInterface         'QuickBooks object
    '687-VE6.2 Update EDB grid if items update

#End Region

#Region "CLASS VARIABLES"
    ' #### CLASS VARIABLES ####
    Private m_szDispatcher As String    'currently selected dispatcher
    Private m_szSelectedScreen As String    'currently selected screen
    Private m_szOldSelectedScreen As String 'used to restore screen for the checker board
    ''' <summary>
    ''' Zone and priority bounds are held as strings, so any range test on them compares text, not
    ''' numbers.
    ''' </summary>
    Private m_szZoneBegin As String     'begin zone selection
    Private m_szZoneEnd As String       'end zone selection
    Private m_szPriorityBegin As String     'begin priority selection
    Private m_szPriorityEnd As String       'end priority selection
    ''' <summary>
    ''' Only 0, 1 and 2 are given a meaning here.
    ''' </summary>
    Private m_iDispDisplay As Integer       'current selected display screen incomplete =0 schedule =1 scheduled/completed = 2
    ''' <summary>
    ''' In range mode (1) a start and an end date apply. In single mode (0) only one day is shown.
    ''' </summary>
    Private m_iDateMode As Integer          'date mode, show only one day for a single, start date for range in date mode =0  show range of dates =1
    Private m_szDispTerms As String         'types of dispatch statuses displayed on form
    Private m_bSaveFlag As Boolean          'indicates if form returned to tstate before opening screen
    Private m_bLoadOnActivate As Boolean    'load and adjust form handled in form activate event if not shown during frmopenscreen() event
    Private m_bMapEnabled As Boolean        'indicates if the map is open or closed
    Private m_bMapPinned As Boolean         'indicates if the map is pinned or unpinned when collapsed it is unpinnned
    Private m_iSchedIncrement As Integer    'schedule increment in minutes
    Private m_szSchedFrom As String         'start time of schedule
    Private m_szSchedTo As String           'end time of schedule
    Private m_iIncrementSize As Integer     'increment size for schedule board
    Private m_iHorizontalSplit As Integer   'used to determine horizontal split on board
    ''' <summary>
    ''' Only 0 and 1 are given a meaning here.
    ''' </summary>
    Private m_iBoardStyle As Integer        'indicates horizontal or vertical orientation of board = 0 horizontal = 1 vertical
    Private m_MapDrawColor As Integer       'color used to draw routes on board and checker board
    Private m_iGPSInterval As Integer       'GPS data connection interval every (m_igpsinterval) minutes
    Private m_bDisplayDateChanged As Boolean 'flagged when the display date of a dispatch is modified
    Private m_bIncomingMessage As Boolean   'flagged when an incoming message is recieved
    Private m_bIncomingDispatch As Boolean  'flagged when a new dispatch is received
    'declarations to manage error when searching particular location that does not exist and then
    'pressing the specific location item repeatedly
    Private m_PrevSearchIndex As Integer
    Private m_PrevSearch As String
    ' Used to control if the EDB will be updated by the auto update

    ' Used to track if the form has the focus

    ' Timer for resetting m_AllowAutoRefresh

    ' Timer for resetting m_SpinButtonTimer
#End Region

End Class
