''' <summary>
''' Month-end file maintenance: for each area of PurgeMon (months to keep), the records dated
''' before the logon date less those months are counted and, on Remove, deleted with their lines.
''' An area without a row, or kept 999 months, is left alone.
''' </summary>
Friend Class frmMonthlyMaintenance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ConnectionObject must be set before the form loads, because Load fills the list through it.
    ''' The same connection carries the purge transaction in btnPurge_Click.
    ''' </summary>
    Public ConnectionObject As SolveTia.DatabaseConnection
    Public PropertiesObject As ESCProperties
    ''' <summary>
    ''' The cutoff is counted back from the date part of LogonDate, so the time of day that Now
    ''' carries has no effect on it.
    ''' </summary>
    Public LogonDate As Date = Now

    ''' <summary>
    ''' Per area: its name, the main table's rows to remove (WHERE on the cutoff date ?), and the
    ''' statements that remove them, the lines first.
    ''' </summary>
    Private Shared ReadOnly s_Areas As String()() = {
        New String() {"SALES", "Invoices", "FROM Sales WHERE Post = 'P' AND InvDate < ?",
            "DELETE FROM SalesLed WHERE Invoice IN (SELECT Invoice FROM Sales WHERE Post = 'P' AND InvDate < ?)",
            "DELETE FROM SalesEmp WHERE Invoice IN (SELECT Invoice FROM Sales WHERE Post = 'P' AND InvDate < ?)",
            "DELETE FROM SalesFRP WHERE Invoice IN (SELECT Invoice FROM Sales WHERE Post = 'P' AND InvDate < ?)",
            "DELETE FROM Sales WHERE Post = 'P' AND InvDate < ?"},
        New String() {"RECEIVE", "Paid receivables", "FROM Receivab WHERE Paid >= InvAmt AND InvDate < ?",
            "DELETE FROM RecLed WHERE EXISTS (SELECT * FROM Receivab WHERE Receivab.CustNo = RecLed.CustNo AND Receivab.Invoice = RecLed.Invoice AND Receivab.Paid >= Receivab.InvAmt AND Receivab.InvDate < ?)",
            "DELETE FROM Receivab WHERE Paid >= InvAmt AND InvDate < ?"},
        New String() {"DISPATCH", "Completed dispatches", "FROM Dispatch WHERE Complete < ?",
            "DELETE FROM DispTech WHERE Dispatch IN (SELECT Dispatch FROM Dispatch WHERE Complete < ?)",
            "DELETE FROM DispParts WHERE Dispatch IN (SELECT Dispatch FROM Dispatch WHERE Complete < ?)",
            "DELETE FROM DispComp WHERE Dispatch IN (SELECT Dispatch FROM Dispatch WHERE Complete < ?)",
            "DELETE FROM Dispatch WHERE Complete < ?"},
        New String() {"HISTORY", "Service history", "FROM HistLed WHERE [Date] < ?",
            "DELETE FROM HistLed WHERE [Date] < ?"},
        New String() {"DOCUMENTS", "Attached documents", "FROM DocAttach WHERE DateAdded < ?",
            "DELETE FROM DocAttach WHERE DateAdded < ?"}}

    Private Sub frmMonthlyMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The columns follow the order in which FillAreas adds sub-items: area, months kept,
        ' cutoff date, then record count.
        lvAreas.Columns.Add("Area", 140)
        lvAreas.Columns.Add("Months kept", 80)
        lvAreas.Columns.Add("Before", 90)
        lvAreas.Columns.Add("Records", 70)
        FillAreas()
    End Sub

    ''' <summary>The months kept for an area; 999 when it has none.</summary>
    Private Function MonthsKept(ByVal ModuleName As String) As Integer
        ' 999 is the value returned when PurgeMon has no row for the area. FillAreas reads it as
        ' "keep everything".
        MonthsKept = 999
        ' ModuleName is bound to the single ? parameter. Only the first row returned is read.
        With ParamOpen(ConnectionObject, ADODB.LockTypeEnum.adLockReadOnly, "SELECT Months FROM PurgeMon WHERE [Module] = ?", ModuleName)
            If Not .EOF Then MonthsKept = CInt(.Fields("Months").Value)
            .Close()
        End With
    End Function

    Private Sub FillAreas()
        ' The list is cleared because FillAreas runs again after a purge. Items are then added in
        ' s_Areas order, so item i is area i, and btnPurge_Click depends on that.
        lvAreas.Items.Clear()
        For Each area As String() In s_Areas
            Dim iMonths As Integer = MonthsKept(area(0))
            Dim item As New System.Windows.Forms.ListViewItem(area(1))
            item.SubItems.Add(CStr(iMonths))
            ' Any value of 999 or more gets no cutoff, no count and no Tag, so the purge skips the
            ' area.
            If iMonths >= 999 Then
                item.SubItems.Add("")
                item.SubItems.Add("")
            Else
                ' For example, with 12 months kept the cutoff is the same day twelve months before
                ' the logon date. When that day does not exist in the target month, such as the
                ' 31st, DateAdd uses the month's last day.
                Dim dtCutoff As Date = DateAdd(DateInterval.Month, -iMonths, LogonDate.Date)
                item.SubItems.Add(Format(dtCutoff, "MM/dd/yyyy"))
                ' area(2) holds the same FROM and WHERE text as the area's delete statements, so
                ' the count shown is the number of main-table rows that Remove takes. The cutoff
                ' fills its one ?.
                With ParamOpen(ConnectionObject, ADODB.LockTypeEnum.adLockReadOnly, "SELECT COUNT(*) AS N " & area(2), dtCutoff)
                    item.SubItems.Add(CStr(.Fields("N").Value))
                    .Close()
                End With
                ' The Tag keeps the cutoff that was shown, so Remove deletes with that exact date
                ' rather than working it out again.
                item.Tag = dtCutoff
            End If
            lvAreas.Items.Add(item).Name = area(0)
        Next
    End Sub

    Private Sub btnPurge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurge.Click
        ' Any answer but Yes leaves before the transaction starts.
        If ShowMessageBox("Remove the records listed?  They can't be brought back except from a backup.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Monthly Maintenance") <> MsgBoxResult.Yes Then Return
        BeginWaitCursor()
        ' All areas are deleted in one transaction, so a failure in any statement undoes every
        ' area.
        ConnectionObject.BeginTrans()
        Try
            For i As Integer = 0 To s_Areas.Length - 1
                ' Items with no Tag are areas kept 999 months or more.
                If lvAreas.Items(i).Tag Is Nothing Then Continue For
                ' Statements start at index 3. The line tables come before the main table because
                ' their subqueries select from main-table rows that must still exist; deleting
                ' Sales first would leave the line deletes matching nothing.
                For j As Integer = 3 To s_Areas(i).Length - 1
                    ' Each statement has one ?, and the cutoff fills it.
                    ParamExecute(ConnectionObject, s_Areas(i)(j), lvAreas.Items(i).Tag)
                Next
            Next
            ConnectionObject.CommitTrans()
        Catch ex As Exception
            ' After the rollback nothing has changed, so the list is not refilled.
            ConnectionObject.RollbackTrans()
            EndWaitCursor()
            ShowMessageBox("Maintenance failed: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Return
        End Try
        ' The list is refilled so that the counts show what remains after the purge.
        FillAreas()
        EndWaitCursor()
        ShowMessageBox("Monthly maintenance is complete.", MsgBoxStyle.Information, "Done")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
