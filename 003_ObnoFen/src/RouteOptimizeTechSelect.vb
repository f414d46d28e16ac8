''' <summary>
''' Chooses the technicians (and the date) whose routes are optimized, plotted or calculated, and
''' where an optimized route ends. In simple select mode it only picks techs; in calculate-only
''' mode the buttons calculate the route without reordering it.
''' </summary>
Public Class RouteOptimizeTechSelect
    Implements IRouteOptimizeTechSelect

    Private m_lstIDs As New List(Of String)
    Private m_eResult As IRouteOptimizeTechSelect.DialogResults = IRouteOptimizeTechSelect.DialogResults.Cancel
    Private m_objProperties As RENBEDORProperties

    Public Property OptimizeDate() As Date Implements IRouteOptimizeTechSelect.OptimizeDate
        Get
            Return dtpDate.Value.Date
        End Get
        Set(ByVal value As Date)
            dtpDate.Value = value
        End Set
    End Property

    Public Property Properties() As RENBEDORProperties
        Get
            Return m_objProperties
        End Get
        Set(ByVal value As RENBEDORProperties)
            m_objProperties = value
        End Set
    End Property

    ''' <summary>Where the route ends; the list follows RouteOptimizedEndPointEnum's order.</summary>
    Public Property EndPoint() As SolveTia.Models.PropertiesLocalUserModel.RouteOptimizedEndPointEnum
        Get
            Return CType(Math.Max(cbEndPoint.SelectedIndex, 0), SolveTia.Models.PropertiesLocalUserModel.RouteOptimizedEndPointEnum)
        End Get
        Set(ByVal value As SolveTia.Models.PropertiesLocalUserModel.RouteOptimizedEndPointEnum)
            cbEndPoint.SelectedIndex = CInt(value)
        End Set
    End Property

    Public ReadOnly Property FormResult() As IRouteOptimizeTechSelect.DialogResults Implements IRouteOptimizeTechSelect.FormResult
        Get
            Return m_eResult
        End Get
    End Property

    ''' <summary>The numbers of the checked techs, followed by one empty entry.</summary>
    Public ReadOnly Property SelectedTechs() As String() Implements IRouteOptimizeTechSelect.SelectedTechs
        Get
            Dim lst As New List(Of String)
            For Each i As Integer In clbTechs.CheckedIndices
                lst.Add(m_lstIDs(i))
            Next
            lst.Add("")
            Return lst.ToArray()
        End Get
    End Property

    Public Sub AddTech(ByVal szTech As String, ByVal szID As String) Implements IRouteOptimizeTechSelect.AddTech
        clbTechs.Items.Add(szTech)
        m_lstIDs.Add(szID)
    End Sub

    Public Sub ShowForm() Implements IRouteOptimizeTechSelect.ShowForm
        m_eResult = IRouteOptimizeTechSelect.DialogResults.Cancel
        ShowDialog()
    End Sub

    Public Sub SetSimpleSelectMode() Implements IRouteOptimizeTechSelect.SetSimpleSelectMode
        Text = "Select Technicians to Plot"
        cmdOptimize.Text = "OK"
        cmdOptimizePrint.Visible = False
        lblEndPoint.Visible = False
        cbEndPoint.Visible = False
    End Sub

    Public Sub SetCalcOnlyMode() Implements IRouteOptimizeTechSelect.SetCalcOnlyMode
        Text = "Select Technicians to Route"
        cmdOptimize.Text = "Calculate"
        cmdOptimizePrint.Text = "Calculate && Print"
    End Sub

    Private Sub DisposeForm() Implements IRouteOptimizeTechSelect.Dispose
        Dispose()
    End Sub

    Private Sub Choose(ByVal eResult As IRouteOptimizeTechSelect.DialogResults)
        If clbTechs.CheckedIndices.Count = 0 Then
            ShowMessageBox("Select at least one technician.", MsgBoxStyle.Exclamation, Text)
            Return
        End If
        m_eResult = eResult
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub cmdOptimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptimize.Click
        Choose(IRouteOptimizeTechSelect.DialogResults.Optimize)
    End Sub

    Private Sub cmdOptimizePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptimizePrint.Click
        Choose(IRouteOptimizeTechSelect.DialogResults.OptimizePrint)
    End Sub

End Class
