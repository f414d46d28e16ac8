Option Strict Off
Option Explicit On

''' <summary>
''' The board's date and the details pane's promised date and time, as frmEDB handles them: a new
''' board date (picked, typed or spun) reloads the board once the board has the focus again, and
''' the map follows its panel's size.
''' </summary>
Partial Public Class frmEDBOriginal

    ''' <summary>Tag holds the date the editor had when it was entered.</summary>
    Private Sub CurrentDate_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles CurrentDate.Enter
        CurrentDate.Tag = CurrentDate.Value
    End Sub

    Private Sub CurrentDate_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles CurrentDate.AfterCloseUp, CurrentDate.Validated
        If CurrentDate.Value <> CurrentDate.Tag Then
            CurrentDate.Tag = CurrentDate.Value
            m_bDisplayDateChanged = True
            objEDB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each spin moves the date a day at once; the board reloads when 800 ms pass without another,
    ''' so quick clicks give one reload.
    ''' </summary>
    Private Sub CurrentDate_EditorSpinButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.SpinButtonClickEventArgs) Handles CurrentDate.EditorSpinButtonClick
        If Not IsDate(CurrentDate.Value) Then Exit Sub
        m_SpinButtonTimer.Stop()
        CurrentDate.Value = CDate(CurrentDate.Value).AddDays(IIf(e.ButtonType = CType(1, Infragistics.Win.UltraWinEditors.SpinButtonItem), 1, -1))
        m_SpinButtonTimer.Interval = 800
        m_SpinButtonTimer.Start()
    End Sub

    Private Sub m_SpinButtonTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_SpinButtonTimer.Tick
        m_SpinButtonTimer.Stop()
        CurrentDate_Changed(sender, e)
    End Sub

    Private Sub Promised_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles PromisedDate.Enter, PromisedTime.Enter
        If sender Is PromisedTime Then PromisedTime.SelectAll()
    End Sub

    ''' <summary>After a promised date is picked, the time is next.</summary>
    Private Sub PromisedDate_AfterCloseUp(ByVal sender As Object, ByVal e As EventArgs) Handles PromisedDate.AfterCloseUp
        PromisedTime.Focus()
    End Sub

    ''' <summary>A promised time is shown as the pane shows it (h:mm AM/PM); a promised date without a time keeps none.</summary>
    Private Sub Promised_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles PromisedDate.Validated, PromisedTime.Validated
        If IsDate(PromisedTime.Text) AndAlso PromisedTime.Text <> Format(CDate(PromisedTime.Text), "h:mm tt") Then PromisedTime.Text = Format(CDate(PromisedTime.Text), "h:mm tt")
    End Sub

    Private Sub picMap_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles picMap.Resize
        If m_MapPointObject IsNot Nothing AndAlso m_bMapPinned Then MapResized()
    End Sub

End Class
