Imports C1.Win.C1FlexGrid
Friend Module modFlexGridUtils

    '*********************************************************************************************
    '''<Summary>
    ''' Moves cursor down on flexgrid
    ''' </Summary>
    Public Sub FlexGridMoveCursorDown(ByRef fg As C1FlexGrid)
        Try
            ' Stays on the last row. Any grid error is swallowed.
            If fg.Row < fg.Rows.Count - 1 Then
                fg.Row += 1
            End If
        Catch ex As Exception
            ' Do Nothing

        End Try
    End Sub

    '************************************************************************************************
    '''<Summary>
    ''' Returns column number (where leftmost column = 0) for the first visible column
    ''' in the specified flexgrid
    ''' </Summary>
    ''' <returns>Column number or -1 if no visible columns</returns>
    Public Function FlexGridFirstVisibleColumn(ByRef fg As C1FlexGrid) As Integer
        Dim moCol As Column

        ' Cols runs left to right and includes fixed columns, so a visible fixed column is
        ' returned as 0.
        For Each moCol In fg.Cols
            If moCol.Visible Then
                Return moCol.Index ' Return the first visible column, where leftmost column equals 0
            End If
        Next
        Return -1
    End Function

    '************************************************************************************************
    '''<Summary>
    ''' Returns column number (where leftmost column = 0) for the last visible column
    ''' in the specified flexgrid
    ''' </Summary>
    ''' <returns>Column number or -1 if no visible columns</returns>
    Public Function FlexGridLastVisibleColumn(ByRef fg As C1FlexGrid) As Integer
        Dim lColCount As Integer

        lColCount = fg.Cols.Count - 1
        ' Scans from the rightmost column so the first visible hit is the last one.
        For lX As Integer = lColCount To 0 Step -1
            If fg.Cols(lX).Visible Then Return lX
        Next
        Return -1
    End Function

    '************************************************************************************************
    '''<Summary>
    ''' Returns column number (where leftmost column = 0) for the next visible column,
    ''' after the current column, in the specified flexgrid
    ''' </Summary>
    ''' <returns>Column number, or the current column if no visible column follows it</returns>
    Public Function FlexGridNextVisibleColumn(ByRef fg As C1FlexGrid) As Integer
        Dim lColCount As Integer

        ' Starts one past the current column. When nothing visible follows, fg.Col comes back
        ' unchanged, so callers detect the end by comparing with fg.Col.
        lColCount = fg.Col + 1
        For lX As Integer = lColCount To fg.Cols.Count - 1
            If fg.Cols(lX).Visible Then Return lX
        Next
        'No more columns to the right. Return the current column
        Return fg.Col
    End Function

    '***************************************************************************************************************************
    '''<Summary>
    ''' Simulates tab processing on given flexgrid
    '''</Summary>
    ''' <param name="sender">Object that fired this event</param>
    ''' <param name="fgJournal">Flexgrid to be processed</param>
    ''' <param name="m_Shift">Whether shift key was pressed with tab key</param>
    ''' <param name="FirstColumnName">Column name of first column</param>
    Public Sub FlexGridHandleTab(ByRef sender As Object, _
            ByRef fgJournal As C1FlexGrid, _
            ByVal m_Shift As Boolean, _
            ByVal FirstColumnName As String)
        ' Without Shift, moves right past hidden columns. With Shift, moves left but never wraps
        ' to the previous row.
        If Not m_Shift Then
            If fgJournal.Col < fgJournal.Cols.Count - 1 Then
                'This is not the last column. But maybe the next few columns in the flexgrid are not visible.
                'If all columns to the right are not visible, then we should process a tab key.
                'Otherwise, keep selecting the next columns until one is visible.
                Do
                    ' The loop ends on the first visible column. It wraps to the next row only
                    ' when it reaches the last column and that column is hidden.
                    If fgJournal.Col = fgJournal.Cols.Count - 1 And Not fgJournal.Cols(fgJournal.Col).Visible Then
                        'We have checked all columns to the right of the current column
                        'None are visible -- need to process tab key and get out of here
                        fgJournal.Col = fgJournal.Cols.Item(FirstColumnName).Index
                        fgJournal.Row += 1
                        Exit Do
                    Else
                        fgJournal.Col += 1
                    End If
                Loop While Not fgJournal.Cols(fgJournal.Col).Visible

            Else
                'This is the last visible column
                If fgJournal.Row < fgJournal.Rows.Count - 1 Then
                    fgJournal.Col = fgJournal.Cols.Item(FirstColumnName).Index
                    fgJournal.Row += 1
                Else
                    ' On the last row, focus leaves the grid. sender is called late-bound, so it
                    ' must expose a ProcessTabKey method taking a Boolean.
                    sender.ProcessTabKey(True)
                End If

            End If
        Else
            Do
                ' Stops at FirstColumnName even if that column is hidden, so columns to its left
                ' are never reached.
                If fgJournal.Col = fgJournal.Cols(FirstColumnName).Index Then
                    Exit Do
                Else
                    fgJournal.Col -= 1
                End If
            Loop While Not fgJournal.Cols(fgJournal.Col).Visible
        End If

        ' Focus returns to the grid after every move, including the row wrap.
        fgJournal.Focus()
    End Sub

    '********************************************************************************************
    '''<Summary>
    ''' Sizes grid column automatically. Sizes one column to fill the width left by the other visible columns.
    ''' </Summary>
    ''' <param name="fg">Flexgrid</param>
    ''' <param name="szColumn">Column name to be sized</param>
    Public Sub SizeColumn(ByVal fg As C1FlexGrid, ByVal szColumn As String)
        Try
            Dim moColumn As Column
            Dim iTotWidth As Integer
            If fg Is Nothing Then Exit Sub
            If fg.Cols.Count = 0 Then Exit Sub

            'Total all of the column widths
            iTotWidth = 0
            For Each moColumn In fg.Cols
                ' The target column and hidden columns are left out of the total.
                If moColumn.Name <> szColumn And CBool(moColumn.Visible) Then
                    iTotWidth = CInt(iTotWidth + moColumn.WidthDisplay)
                End If
            Next

            'According to the current width of the grid and the
            'other columns in the grid, determine how much room we have left
            iTotWidth = fg.ClientSize.Width - iTotWidth
            ' For example, a client width of 800 with 700 used by other columns leaves 100, raised
            ' to 150. The total can then exceed the client width.
            If iTotWidth < 150 Then iTotWidth = 150
            moColumn = fg.Cols(szColumn)
            If Not moColumn Is Nothing Then moColumn.WidthDisplay = iTotWidth
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown.
            modUtilsBase.ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error sizing grid column")
        End Try
    End Sub

End Module
