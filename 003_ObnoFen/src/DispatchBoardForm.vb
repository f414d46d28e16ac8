Imports System.Runtime.CompilerServices

''' <summary>
''' The electronic dispatch board for a host: the newer board (frmEDB, whose details pane is WPF)
''' where WPF hosting is available, else the WinForms board (frmEDBOriginal) with the same
''' commands. Set the properties, QuickBooks and Peachtree objects, licence and logon, then
''' InitializeForm and Show.
''' </summary>
Public Class DispatchBoardForm

    Private ReadOnly m_frm As System.Windows.Forms.Form

    Public Sub New()
        Try
            m_frm = NewWpfBoard()
        Catch ex As Exception
            ' TypeLoadException / FileNotFoundException: no WindowsFormsIntegration here.
            m_frm = New frmEDBOriginal
        End Try
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Shared Function NewWpfBoard() As System.Windows.Forms.Form
        Return New frmEDB
    End Function

    ''' <summary>The board window (frmEDB or frmEDBOriginal).</summary>
    Public ReadOnly Property Form() As System.Windows.Forms.Form
        Get
            Return m_frm
        End Get
    End Property

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        CObj(m_frm).SetProperties(Prop)
    End Sub

    Public Sub SetQuickbooksObject(ByRef QB As QBInterface)
        CObj(m_frm).SetQuickbooksObject(QB)
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        CObj(m_frm).SetPeachtreeObject(PT)
    End Sub

    Public Property LicenseObject() As LansaZo
        Get
            Return CObj(m_frm).LicenseObject
        End Get
        Set(ByVal Value As LansaZo)
            CObj(m_frm).LicenseObject = Value
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return CObj(m_frm).LogonName
        End Get
        Set(ByVal Value As String)
            CObj(m_frm).LogonName = Value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return CObj(m_frm).LogonDate
        End Get
        Set(ByVal Value As Date)
            CObj(m_frm).LogonDate = Value
        End Set
    End Property

    ''' <summary>The map the WinForms board draws on (the newer board has its own).</summary>
    Public WriteOnly Property MapPointObject() As MapPointForm
        Set(ByVal Value As MapPointForm)
            If TypeOf m_frm Is frmEDBOriginal Then CType(m_frm, frmEDBOriginal).MapPointObject = Value
        End Set
    End Property

    ''' <summary>Reads the dispatcher's screens, technicians, statuses and priorities and draws the board.</summary>
    Public Sub InitializeForm()
        CObj(m_frm).InitializeForm()
    End Sub

    Public Sub Show()
        m_frm.Show()
    End Sub

    Public Sub ToolbarCommand(ByVal Tool As String)
        CObj(m_frm).ToolbarCommand(Tool)
    End Sub

    Public Sub HandleMessage(ByVal e As SolveTia.Models.ReportViewActivityModel)
        CObj(m_frm).HandleMessage(e)
    End Sub

    Public Sub RefreshBoard(ByVal HandleMobile As Boolean)
        CObj(m_frm).RefreshBoard(HandleMobile)
    End Sub

    Public Sub RecallDispatch()
        CObj(m_frm).RecallDispatch()
    End Sub

    Public Sub ShutDown()
        CObj(m_frm).ShutDown()
    End Sub

End Class
