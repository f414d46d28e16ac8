''' <summary>
''' A dashboard panel with nothing to fetch: LoadThread signals completion at once, and each link
''' label asks DashboardPanel for a drill-down whose string names a help topic after the "ShowHelp:"
''' prefix.
''' </summary>
Public Class DashboardGettingStarted
    Inherits DashboardPanel

    Public Sub New()

        InitializeComponent()
    End Sub

    Protected Overrides Sub HideContents()

        MyBase.HideContents()
    End Sub
    Protected Overrides Sub LoadThread()

        LoadComplete()

    End Sub

    Protected Overrides Sub ThreadComplete()

        MyBase.ThreadComplete()

    End Sub

    Private Sub llGettingStartedGuide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llGettingStartedGuide.Click
        DoDrillDown("ShowHelp:Getting Started Guide")
    End Sub

    Private Sub llDispatching_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llDispatching.Click
        DoDrillDown("ShowHelp:Getting Started with Dispatching")
    End Sub
End Class
