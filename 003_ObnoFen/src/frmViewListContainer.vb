' Hosts a ViewList control bound to a ViewListViewModel built from a default report ID. The
' constructor connects the model, a dispatcher over the control, and a listener that moves Title
' changes onto the form's thread. Each activation moves focus into the list, but the first one
' waits one second on a timer. Load runs the model's Loaded command, and closing saves all
' modified views.
Imports SolveTia.ViewModels

Public Class frmViewListContainer

    Dim WithEvents m_AddSetFocus As New Timer
    Dim m_FirstTime As Boolean = True

    Public ViewModel As ViewListViewModel
    Public Delegate Sub SetTitleDelegate(ByVal title As String)

    Public Sub New(ByVal defaultReportID As String)
        InitializeComponent()

        ViewModel = New ViewListViewModel(defaultReportID)
        Dim wd As New ValvaRio.WindowsDispatcher(ViewList)
        ViewModel.Dispatcher = wd
        ViewList.ViewModel = ViewModel

        AddHandler ViewModel.PropertyChanged, AddressOf viewmodel_PropertyChanged
    End Sub

    Private Sub viewmodel_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        If e.PropertyName.Equals("Title") Then
            Dim args() As Object = {ViewModel.Title}
            ' BeginInvoke queues SetTitle on the form's UI thread, so the caption is never set
            ' from the thread that raised PropertyChanged.
            BeginInvoke(New SetTitleDelegate(AddressOf SetTitle), args)
        End If
    End Sub

    Public Sub SetTitle(ByVal title As String)
        Me.Text = title
    End Sub


    Private Sub frmViewListContainer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The first activation waits one second before focusing, and the timer tick clears the
        ' flag so that later activations focus at once.
        If m_FirstTime Then
            m_AddSetFocus.Interval = 1000
            m_AddSetFocus.Start()
        Else
            SetFocus()
        End If
    End Sub

    Private Sub m_AddSetFocus_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_AddSetFocus.Tick
        m_FirstTime = False
        m_AddSetFocus.Stop()
        SetFocus()
    End Sub

    Private Sub SetFocus()
        Me.Focus()
        ViewList.SetFocus()
    End Sub

    Private Sub frmViewListContainer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ViewList.ViewModel.UpdateAllModifiedViews()
    End Sub

    Private Sub frmViewListContainer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ViewList.ViewModel.Loaded.Execute(Nothing)
    End Sub
End Class
