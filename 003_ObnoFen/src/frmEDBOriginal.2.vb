' Routes incoming report-view activity messages to external dispatch load and refresh handlers,
' keyed by the message's dispatch number. It also exposes logon, license and map settings as plain
' properties and wires in the connection and accounting objects. The constructor builds the
' toolbar and the dispatch board, giving the board the date captured when the form instance was
' created.
Imports SolveTia.Models
Imports ObnoFen.DispTechUpdateEvents
Imports ValvaRio

Partial Public Class frmEDBOriginal
    Inherits clsFormBase


    Private WithEvents m_DispatchUpdate As DispatchUpdate
    Public Sub HandleMessage(ByVal e As ReportViewActivityModel)
        ' Only these two activity IDs are handled. Any other ID falls through the Select and is
        ' ignored.
        Select Case e.ActivityID
            Case ReportViewActivityModel.ActivityIDEnum.FORMS_EXT_LOAD_DISPATCH
                ExtLoadDispatch(e.Value(ReportViewActivityFieldModel.ParamEnum.DISPATCH_NO))

            Case ReportViewActivityModel.ActivityIDEnum.FORMS_EXT_REFRESH_DISPATCH_EDIT
                ExtRefreshDispatchEdit(e.Value(ReportViewActivityFieldModel.ParamEnum.DISPATCH_NO))
        End Select
    End Sub

    Private m_NotesDataChanged As Boolean = False
    ''' <summary>
    ''' Holds today's date with no time part. Field initializers run after MyBase.New and before the
    ''' rest of the constructor, so this value is already set when the board receives it.
    ''' </summary>
    Private m_dCurrentDate As Date = Now.Date
    Public Property IsActiveForm() As Boolean
        Get
            Return m_Active
        End Get
        Set(ByVal Value As Boolean)
            m_Active = Value
        End Set
    End Property
    Public Property MapPointObject() As MapPointForm
        Get
            Return m_MapPointObject
        End Get
        Set(ByVal Value As MapPointForm)
            m_MapPointObject = Value
        End Set
    End Property
    Public Property LicenseObject() As LansaZo
        Get
            Return m_Lic
        End Get
        Set(ByVal Value As LansaZo)
            m_Lic = Value
        End Set
    End Property
    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal Value As String)
            m_LogonName = Value
        End Set
    End Property
    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
    End Property
    Public Sub SetProperties(ByRef prop As RENBEDORProperties)
        m_Prop = prop
        ' The connection is given to the Tech combo and stored back on the properties object
        ' before the combo is filled with technician entries.
        Dim tmpConn As SolveTia.DatabaseConnection = m_Prop.ConnectionObject
        Tech.SetConnection(tmpConn)
        m_Prop.ConnectionObject = tmpConn
        Tech.FillNameValue(ctlADOFillCombo.FillTypeEnum.Tech)
    End Sub
    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PT = PTObject
    End Sub
    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QB = QBObject
    End Sub

    Private m_LogonName As String = ""
    Private m_Active As Boolean = True
    Private m_Busy As Boolean = False
    Private m_SplitterDistance As Integer = 0
    Private m_bToUpdateMobile As Boolean = True
    Private m_szTechCount As String = ""
    Private m_dPromDate As Date = Date.MinValue
    Private m_bMultiTech As Boolean = False
    Private m_AllowAutoRefresh As Boolean = True
    Private m_HasFocus As Boolean = False

    ''' <summary>
    ''' Elapsed events from a System.Timers.Timer can run on a thread-pool thread, unlike the
    ''' Windows Forms timer below, which ticks on the UI thread.
    ''' </summary>
    Private WithEvents m_TimerResetUpdateBoardFlag As New System.Timers.Timer()
    Private WithEvents m_SpinButtonTimer As New System.Windows.Forms.Timer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Outside legacy mode, the QUALIFICATION tool is removed before the activities toolbar is
        ' initialized.
        If (SolveTia.RENBEDORBase.RENBEDORBase.Properties.LegacyMode = False) Then
            'Remove the QUALIFICATION tool ASQ tool no longer applies
            tb.Tools.Remove(tb.Tools("QUALIFICATION"))
        End If


        Activities.InitializeToolbar()


        Me.CurrentDate.ButtonsRight.Add(New Infragistics.Win.UltraWinEditors.SpinEditorButton())

        ' Double-click behavior and the current date are set before Initialize is called, and the
        ' board style is applied last.
        With objEDB
            .DoubleClickBehavior = DispatchBoards.eDoubleClickBehavior.eRecall
            .CurrentDate = m_dCurrentDate
            .Initialize()
            .SetBoardStyle(DispatchBoards.eSchType.eTypeDispath)
        End With

    End Sub

End Class
