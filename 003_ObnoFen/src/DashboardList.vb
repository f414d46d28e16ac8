' A dashboard panel that hides its grid while loading. It builds the grid on the load path, waits
' one second, signals completion, and makes the grid visible again in ThreadComplete.
Imports C1.C1Excel

Public Class DashboardList
    Inherits DashboardPanel


    Public Sub New()

        InitializeComponent()

    End Sub

    Protected Overrides Sub HideContents()

        Me.Grid.Visible = False

        MyBase.HideContents()
    End Sub
    Protected Overrides Sub LoadThread()

        CreateGrid()

        System.Threading.Thread.Sleep(1000)

        LoadComplete()

    End Sub

    Protected Overrides Sub ThreadComplete()

        Me.Grid.Visible = True
        MyBase.ThreadComplete()

    End Sub

    Private Sub CreateGrid()

    End Sub

    Private Sub Grid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.Click

    End Sub

End Class
