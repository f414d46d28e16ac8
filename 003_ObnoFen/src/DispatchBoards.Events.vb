Option Strict Off
Option Explicit On

''' <summary>
''' The board's remaining handlers: the unassigned calls scrolled sideways, the wheel and the arrow
''' keys scrolling the board, the focus shown, no drops taken, and the balloon
''' with the call under the mouse after it rests there (none when the host disallows it, and none
''' once the mouse is off the calls).
''' </summary>
Partial Public Class DispatchBoards

    Private Sub hsUnassigned_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles hsUnassigned.ValueChanged
        m_objUnassign.LeftColumn = hsUnassigned.Value
        RedrawBoard()
    End Sub

    Private Sub Board_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pAssigned.Click, pUnassigned.Click
        CType(sender, Control).Focus()
    End Sub

    Private Sub Board_FocusChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pAssigned.GotFocus, pAssigned.LostFocus, pUnassigned.GotFocus, pUnassigned.LostFocus
        If Not CType(sender, Control).Focused Then HideBalloon()
        CType(sender, Control).Invalidate()
    End Sub

    ''' <summary>Calls move on the board by its own mouse handlers; nothing of the program drops onto it.</summary>
    Private Sub Board_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles pAssigned.DragOver, pUnassigned.DragOver
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>The wheel scrolls the board under the mouse by rows.</summary>
    Private Sub Board_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pAssigned.MouseWheel, pUnassigned.MouseWheel
        ScrollBy(IIf(sender Is pUnassigned, vsUnassigned, vsAssigned), -Math.Sign(e.Delta) * 3)
    End Sub

    ''' <summary>The arrow keys and Page Up/Down scroll the board.</summary>
    Private Sub Board_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles pAssigned.PreviewKeyDown, pUnassigned.PreviewKeyDown
        Dim vs As ScrollBar = IIf(sender Is pUnassigned, vsUnassigned, vsAssigned)
        Dim hs As ScrollBar = IIf(sender Is pUnassigned, hsUnassigned, hsAssigned)
        Select Case e.KeyCode
            Case Keys.Up : ScrollBy(vs, -1)
            Case Keys.Down : ScrollBy(vs, 1)
            Case Keys.PageUp : ScrollBy(vs, -Math.Max(1, vs.LargeChange))
            Case Keys.PageDown : ScrollBy(vs, Math.Max(1, vs.LargeChange))
            Case Keys.Left : ScrollBy(hs, -1)
            Case Keys.Right : ScrollBy(hs, 1)
            Case Else : Exit Sub
        End Select
        e.IsInputKey = True
    End Sub

    Private Shared Sub ScrollBy(ByVal sb As ScrollBar, ByVal Delta As Integer)
        sb.Value = Math.Max(sb.Minimum, Math.Min(sb.Maximum, sb.Value + Delta))
    End Sub

    Private Sub Board_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pAssigned.MouseEnter, pUnassigned.MouseEnter
        timerHover.Start()
    End Sub

    Private Sub Board_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pAssigned.MouseLeave
        HideBalloon()
    End Sub

    ''' <summary>Off the calls (scroll bars, headers, side panel) no balloon is shown.</summary>
    Private Sub OffBoard_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles hsAssigned.MouseMove, hsUnassigned.MouseMove, vsAssigned.MouseMove, vsUnassigned.MouseMove, pHeader.MouseMove, pSidePanel.MouseMove, pUnassignHeader.MouseMove
        HideBalloon()
    End Sub

    ''' <summary>
    ''' While the mouse is over a board, every tick looks at the call under it: a new call gets its
    ''' balloon (dispatch, customer, address, start and length); no call hides it.
    ''' </summary>
    Private Sub timerHover_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles timerHover.Elapsed
        Dim pnl As Panel = Nothing
        For Each p As Panel In New Panel() {pAssigned, pUnassigned}
            If p.Visible AndAlso p.RectangleToScreen(p.ClientRectangle).Contains(Cursor.Position) Then pnl = p
        Next
        If pnl Is Nothing OrElse m_bDragging OrElse m_objJobs Is Nothing Then HideBalloon() : Exit Sub
        Dim pt As Point = pnl.PointToClient(Cursor.Position)
        Dim szTech As String = ""
        Dim dSlot As Date
        Dim iRef As Integer = HitTest(pnl, pt.X, pt.Y, szTech, dSlot)
        If iRef < 0 Then
            HideBalloon()
        ElseIf iRef <> m_iBalloonPrevJob OrElse Not m_bJobBalloonDisplayed Then
            Dim bDisallow As Boolean = False
            RaiseEvent CheckDisallowBalloonDisplay(bDisallow)
            If bDisallow Then Exit Sub
            If m_objBalloon Is Nothing Then m_objBalloon = New ToolTip
            Dim szText As String = m_objJobs.Name(iRef) & " - " & m_objJobs.CustName(iRef) & vbCrLf & m_objJobs.Addr(iRef) & ", " & m_objJobs.City(iRef) & vbCrLf &
                Format(m_objJobs.DateStart(iRef), "ddd M/d h:mm tt") & " (" & m_objJobs.Duration(iRef) & " min)"
            m_objBalloon.Show(szText, pnl, pt.X + 12, pt.Y + 12, 5000)
            m_bJobBalloonDisplayed = True
            m_iBalloonPrevJob = iRef
        End If
    End Sub

    Private Sub DispatchBoards_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        timerHover.Stop()
    End Sub

    Private Sub HideBalloon()
        If m_bJobBalloonDisplayed AndAlso m_objBalloon IsNot Nothing Then
            m_objBalloon.Hide(pAssigned)
            m_objBalloon.Hide(pUnassigned)
        End If
        m_bJobBalloonDisplayed = False
        m_iBalloonPrevJob = -1
        If Not (pAssigned.RectangleToScreen(pAssigned.ClientRectangle).Contains(Cursor.Position) OrElse pUnassigned.RectangleToScreen(pUnassigned.ClientRectangle).Contains(Cursor.Position)) Then timerHover.Stop()
    End Sub

End Class
