' Shows a dashboard panel that counts service agreements in the ServAgr table and lists five
' totals in a two-column grid. LoadThread runs five count queries and stores the results in the
' integer fields, then calls LoadComplete. ThreadComplete later rebuilds the grid from those
' fields and shows it. The fields are the only state the two methods share, so ThreadComplete
' shows whatever LoadThread last stored. HideContents hides the grid, and the link asks for a
' drill-down to a report command.
Imports C1.Win.C1FlexGrid
Imports SolveTia

Public Class DashboardAgreementSummary
    ''' <summary>
    ''' Counts written by LoadThread and read by ThreadComplete; each starts at 0.
    ''' </summary>
    Private m_iCurrentAgreements As Integer = 0
    Private m_iExpiringThisMonth As Integer = 0
    Private m_iExpiringNextMonth As Integer = 0
    Private m_iNewAgreementsThisMonth As Integer = 0
    Private m_iRenewedAgreementsThisMonth As Integer = 0

    Protected Overrides Sub HideContents()
        ' The grid stays hidden until ThreadComplete fills it and sets it visible again.
        Me.Grid.Visible = False
        MyBase.HideContents()
    End Sub

    Protected Overrides Sub LoadThread()
        ' Reset first so a query that fails or finds no rows shows 0, not the value from an
        ' earlier load.
        m_iCurrentAgreements = 0
        m_iExpiringThisMonth = 0
        m_iExpiringNextMonth = 0
        m_iNewAgreementsThisMonth = 0
        m_iRenewedAgreementsThisMonth = 0

        Try
            Dim l_rs As New Recordset
            With l_rs
                .QuietMode = True
                ' Sum(1) adds 1 per matching row, so it counts them; with no rows SQL Sum gives
                ' NULL, which is why DBNull is checked. This counts active agreements with no
                ' expiry date or one at or after the current moment, time included.
                .Open("SELECT Sum(1) as [Count] FROM [ServAgr] WHERE [SAInactive] = 0 AND ([ExpireDate] IS null OR [ExpireDate] >= " & ConvertADODate(m_objProperties.ConnectionObject, Now) & ")", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    If .Fields("Count").Value IsNot DBNull.Value Then
                        m_iCurrentAgreements = .Fields("Count").Value
                    End If
                End If
                .Close()
            End With
            l_rs = Nothing

            l_rs = New Recordset
            With l_rs
                ' The window starts on the 1st of the current month, inclusive, and ends on the
                ' 1st of the next month, exclusive. AddMonths rolls the year over, so in December
                ' the end is January 1st of the next year.
                .Open("SELECT Sum(1) as [Count] FROM [ServAgr] WHERE [SAInactive] = 0 AND ([ExpireDate] >= " & ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, 1)) & " AND [ExpireDate] < " & ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, 1).AddMonths(1)) & ")", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    If .Fields("Count").Value IsNot DBNull.Value Then
                        m_iExpiringThisMonth = .Fields("Count").Value
                    End If
                End If
                .Close()
            End With
            l_rs = Nothing

            l_rs = New Recordset
            With l_rs
                ' Same half-open window moved one month on: from the 1st of next month up to, not
                ' including, the 1st of the month after.
                .Open("SELECT Sum(1) as [Count] FROM [ServAgr] WHERE [SAInactive] = 0 AND ([ExpireDate] >= " & ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, 1).AddMonths(1)) & " AND [ExpireDate] < " & ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, 1).AddMonths(2)) & ")", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    If .Fields("Count").Value IsNot DBNull.Value Then
                        m_iExpiringNextMonth = .Fields("Count").Value
                    End If
                End If
                .Close()
            End With
            l_rs = Nothing

            l_rs = New Recordset
            With l_rs
                ' New agreements are those whose OrigContr falls in the current month's window.
                .Open("SELECT Sum(1) as [Count] FROM [ServAgr] WHERE [SAInactive] = 0 AND ([OrigContr] >= " & ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, 1)) & " AND [OrigContr] < " & ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, 1).AddMonths(1)) & ")", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    If .Fields("Count").Value IsNot DBNull.Value Then
                        m_iNewAgreementsThisMonth = .Fields("Count").Value
                    End If
                End If
                .Close()
            End With
            l_rs = Nothing

            l_rs = New Recordset
            With l_rs
                ' Renewals are counted by RenewDate in the current month's window.
                .Open("SELECT Sum(1) as [Count] FROM [ServAgr] WHERE [SAInactive] = 0 AND ([RenewDate] >= " & ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, 1)) & " AND [RenewDate] < " & ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, 1).AddMonths(1)) & ")", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    If .Fields("Count").Value IsNot DBNull.Value Then
                        m_iRenewedAgreementsThisMonth = .Fields("Count").Value
                    End If
                End If
                .Close()
            End With
            l_rs = Nothing
        Catch ex As Exception
            ' An exception skips the remaining queries; counts already read keep their values and
            ' the rest stay 0.
            ErrorReport(ex.Message)
        End Try

        ' Outside the Try, so it runs even after an error.
        LoadComplete()
    End Sub

    Protected Overrides Sub ThreadComplete()
        Try
            ' CreateGrid clears all rows and columns, so a repeat load does not add a second set
            ' of rows.
            Call CreateGrid()
            Dim l_row As Row = Grid.Rows.Add()
            ' Cells are addressed by the column names set in CreateGrid; the names must match
            ' there.
            l_row("Item") = "Current Agreements"
            l_row("Count") = m_iCurrentAgreements

            l_row = Grid.Rows.Add()
            l_row("Item") = "Agreements Expiring This Month"
            l_row("Count") = m_iExpiringThisMonth

            l_row = Grid.Rows.Add()
            l_row("Item") = "Agreements Expiring Next Month"
            l_row("Count") = m_iExpiringNextMonth

            l_row = Grid.Rows.Add()
            l_row("Item") = "New Agreements This Month"
            l_row("Count") = m_iNewAgreementsThisMonth

            l_row = Grid.Rows.Add()
            l_row("Item") = "Agreements Renewed This Month"
            l_row("Count") = m_iRenewedAgreementsThisMonth

            Me.Grid.Visible = True

        Catch ex As Exception
            ErrorReport(ex.Message)
        End Try
        ' Runs even if building the grid failed.
        MyBase.ThreadComplete()
    End Sub

    Private Sub CreateGrid()
        ' Zero rows also removes any fixed header rows, so the empty captions are never shown.
        Grid.Cols.Count = 0
        Grid.Rows.Count = 0
        ' The last column stretches to fill the grid, so the Count width of 25 acts only as a
        ' minimum.
        Grid.ExtendLastCol = True
        Dim l_col As Column = grid.Cols.Add
        l_col.Name = "Item"
        l_col.Caption = ""
        l_col.Width = 250
        l_col.TextAlignFixed = TextAlignEnum.CenterCenter

        l_col = grid.Cols.Add
        l_col.Name = "Count"
        l_col.Caption = ""
        l_col.Width = 25
        l_col.TextAlignFixed = TextAlignEnum.CenterCenter
    End Sub


    Private Sub linkServiceAgreementReport_Click(sender As System.Object, e As System.EventArgs) Handles linkServiceAgreementReport.Click
        Call DoDrillDown("RunCommand:ID_ServiceAgreementReport")
    End Sub
End Class
