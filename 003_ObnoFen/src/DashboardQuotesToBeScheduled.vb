' Loads the accepted quotes that are not yet scheduled or billed, then rebuilds the panel's grid
' from them. LoadThread fetches the list into m_Quotes and calls LoadComplete. ThreadComplete
' reads that list and lays out four columns with one row per quote. The grid stays hidden until it
' has been filled.
Imports C1.Win.C1FlexGrid
Imports SolveTia

''' <summary>
''' Dashboard panel listing the quotes that were accepted but not yet scheduled or billed
''' (the view ViewDashboardQuotesToBeScheduled).
''' </summary>
Public Class DashboardQuotesToBeScheduled
    ''' <summary>
    ''' LoadThread replaces this list and ThreadComplete reads it. After a failed load it is empty,
    ''' so the grid shows only its caption row.
    ''' </summary>
    Private m_Quotes As New List(Of Models.ViewDashboardQuotesToBeScheduledModel)

    Protected Overrides Sub HideContents()
        Me.Grid.Visible = False
        MyBase.HideContents()
    End Sub

    Protected Overrides Sub LoadThread()
        Try
            m_Quotes = SQLControllers.ViewDashboardQuotesToBeScheduledController.List(New Models.SQLControllerListCriteriaModel)
        Catch ex As Exception
            ' The failed assignment may leave the earlier load's quotes in place, so the list is
            ' emptied here to keep them off the grid.
            m_Quotes.Clear()
            ErrorReport(ex.Message)
        End Try
        LoadComplete()
    End Sub

    Protected Overrides Sub ThreadComplete()
        Try
            Grid.Cols.Count = 0
            ' Keeping one row drops the quote rows of any earlier load before the new ones are
            ' added.
            Grid.Rows.Count = 1
            Grid.Cols.Fixed = 0
            For Each szCol As String In {"Quote Number", "Quote Date", "Customer Name", "Quote Amount"}
                Dim l_col As Column = Grid.Cols.Add
                l_col.Name = szCol
                l_col.Caption = szCol
                l_col.Width = 110
            Next
            ' Amounts are shown in the current culture's currency format.
            Grid.Cols("Quote Amount").Format = "c"
            For Each q As Models.ViewDashboardQuotesToBeScheduledModel In m_Quotes
                Dim l_row As Row = Grid.Rows.Add()
                l_row("Quote Number") = q.Quote_Number
                ' A quote without a date leaves its cell empty.
                If q.Quote_Date.HasValue Then l_row("Quote Date") = q.Quote_Date.Value.ToShortDateString
                l_row("Customer Name") = q.Customer_Name
                l_row("Quote Amount") = q.Quote_Amount
            Next
            Me.Grid.Visible = True
        Catch ex As Exception
            ErrorReport(ex.Message)
        End Try
        MyBase.ThreadComplete()
    End Sub
End Class
