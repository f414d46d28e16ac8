' Keeps one inventory markup code: its name and the cost ranges, each with the percent that prices
' A, B and C are marked up by. AddNew starts an empty model and Modify loads a saved one and lists
' its ranges in the grid. Either call must come first, because each one sets the connection shared
' by the SQL controllers and the model that btnOK_Click fills. On OK the model's ranges are
' rebuilt from the grid, and the model is added or updated depending on which of the two calls
' opened the form.
Option Strict Off
Option Explicit On

''' <summary>
''' A markup code of inventory pricing: by cost range, the percentages prices A, B and C are
''' marked up from cost (InMarkup, over SolveTia's inventory markup controller).
''' </summary>
Friend Class frmInvMarkupCodes

    ''' <summary>
    ''' The model being edited. It is created empty by AddNew or loaded by Modify, and it is
    ''' refilled from the form on OK.
    ''' </summary>
    Private m_Model As SolveTia.Models.InventoryMarkupModel
    ''' <summary>
    ''' Set only by AddNew. It decides whether OK adds a new code or modifies an existing one.
    ''' </summary>
    Private m_bNew As Boolean

    Public Sub AddNew(ByVal Conn As SolveTia.DatabaseConnection)
        ' The connection is set on SQLControllerBase itself, so every controller that uses it
        ' afterwards goes through this connection.
        SolveTia.SQLControllers.SQLControllerBase.Conn = Conn
        m_bNew = True
        m_Model = New SolveTia.Models.InventoryMarkupModel
    End Sub

    Public Sub Modify(ByVal Conn As SolveTia.DatabaseConnection, ByVal Markup As Object)
        SolveTia.SQLControllers.SQLControllerBase.Conn = Conn
        ' The code is loaded by its name, given as Markup turned into a string. m_bNew stays
        ' False, so OK updates this record rather than adding a new one.
        m_Model = SolveTia.SQLControllers.InventoryMarkupController.Load(CStr(Markup))
        tbName.Text = m_Model.Name
        ' Each saved range gets its own grid row, in the order the model holds them, with the same
        ' five columns that btnOK_Click reads back.
        For Each r As SolveTia.Models.InventoryMarkupRangeModel In m_Model.Ranges
            Dim row As C1.Win.C1FlexGrid.Row = fgRanges.Rows.Add()
            row("MoreThan") = r.IfBaseMoreThan
            row("LessThan") = r.IfBaseLessThan
            row("PriceA") = r.MarkupPercentPriceA
            row("PriceB") = r.MarkupPercentPriceB
            row("PriceC") = r.MarkupPercentPriceC
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Commits a cell that is still being edited, so the value just typed is read below.
        fgRanges.FinishEditing()
        m_Model.Name = tbName.Text.Trim
        ' The model's ranges are thrown away and rebuilt from the grid, so rows deleted from the
        ' grid disappear from the saved code.
        m_Model.Ranges.Clear()
        ' Starts at 1 because row 0 is the grid's fixed header row.
        For i As Integer = 1 To fgRanges.Rows.Count - 1
            Dim row As C1.Win.C1FlexGrid.Row = fgRanges.Rows(i)
            ' A row with neither bound entered is skipped. A row with only one bound is kept, and
            ' the missing bound becomes 0.
            If row("LessThan") Is Nothing And row("MoreThan") Is Nothing Then Continue For
            ' Each cell is joined with "" so an empty cell reads as "" and Val gives 0. Val also
            ' stops at the first character it can't read, so "12.5%" gives 12.5.
            m_Model.Ranges.Add(New SolveTia.Models.InventoryMarkupRangeModel With {.IfBaseMoreThan = CDec(Val(row("MoreThan") & "")), .IfBaseLessThan = CDec(Val(row("LessThan") & "")),
                               .MarkupPercentPriceA = CDec(Val(row("PriceA") & "")), .MarkupPercentPriceB = CDec(Val(row("PriceB") & "")), .MarkupPercentPriceC = CDec(Val(row("PriceC") & ""))})
        Next
        ' When Add or Modify fails, the message is shown and the form stays open with what the
        ' user entered. DialogResult is set to OK only after a save succeeds.
        Try
            If m_bNew Then
                SolveTia.SQLControllers.InventoryMarkupController.Add(m_Model)
            Else
                SolveTia.SQLControllers.InventoryMarkupController.Modify(m_Model)
            End If
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
