' Edits one column of one table as a list in a grid, handing loading, drawing, key handling and
' saving to a FlexEditList helper bound to that grid. InitForm must run before the form is shown,
' because it sets the caption, stores the table, field and data type, and loads the rows.
' Lowercase letters are capitalised as they are typed. Save commits the open cell edit first, and
' the form closes only when the helper reports success.
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports SolveTia
Imports C1.Win.C1FlexGrid

Friend Class frmSingleEntry
    Inherits System.Windows.Forms.Form

    Dim varTable As String
    Dim varField As String
    ''' <summary>
    ''' A value of 0 capitalises only the first letter of each word, and any other value capitalises
    ''' every letter typed.
    ''' </summary>
    Dim varDataType As Integer

    Private objGridList As New FlexEditList


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp(Me.Text)
    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            ' Commits the cell that is still being edited, so its value is included in the save.
            gridList.FinishEditing()

            With objGridList

                '   Save all flexible controls
                If Not .Save Then
                    ' A failed save leaves the form open so the user can correct the entries.
                    Exit Sub
                End If
            End With


            Me.Close()

        Catch ex As Exception

            ShowMessageBox(String.Concat("The following error occurred: ", ex.Message), MsgBoxStyle.Exclamation, "Error")

        End Try

    End Sub


    Public Sub InitForm(ByRef Connection As DatabaseConnection, ByVal FormCaption As String, ByVal TableName As String, ByVal FieldName As String, ByVal dataType As Integer)
        Me.Text = FormCaption

        varTable = TableName
        varField = FieldName
        varDataType = dataType

        gridList.ExtendLastCol = True

        With objGridList
            .Grid = gridList
            .Connection = Connection
            .Table = varTable
            '   Cannot sort this code list
            .AddField(varField, varField, 200, FlexEditList.feFieldType.feFieldText, "")
            .FormatGrid()
            .Load()
        End With


    End Sub


    Private Sub frmSingleEntry_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        objGridList = Nothing

    End Sub


    Private Sub gridList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridList.Click

    End Sub


    Private Sub gridList_AfterEdit(ByVal sender As Object, ByVal e As Global.C1.Win.C1FlexGrid.RowColEventArgs) Handles gridList.AfterEdit

        Try
            ' Errors raised while the helper processes an edit are caught and ignored, so editing
            ' carries on.
            objGridList.Event_AfterEdit(e.Row, e.Col)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub gridList_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles gridList.KeyPressEdit

        Dim varEdit As TextBox

        varEdit = gridList.Editor

        ' Mid is 1-based, so Mid(text, SelectionStart, 1) reads the character just before the
        ' caret; with "new york" and the caret at 4 it returns " ", so a typed y becomes Y.
        If varDataType = 0 Then
            If varEdit.SelectionStart = 0 Then
                If (e.KeyChar >= "a" And e.KeyChar <= "z") Then
                    ' Writing to SelectedText inserts the capital at the caret, replacing any
                    ' selection, and Handled stops the original lowercase key.
                    varEdit.SelectedText = UCase(e.KeyChar)
                    e.Handled = True
                End If
            Else
                If VB.Mid(varEdit.Text, varEdit.SelectionStart, 1) = " " Then
                    If (e.KeyChar >= "a" And e.KeyChar <= "z") Then
                        varEdit.SelectedText = UCase(e.KeyChar)
                        e.Handled = True
                    End If
                End If
            End If

        Else

            If (e.KeyChar >= "a" And e.KeyChar <= "z") Then
                varEdit.SelectedText = UCase(e.KeyChar)
                e.Handled = True
            End If

        End If


    End Sub


    Private Sub gridList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridList.KeyUp

        objGridList.Event_KeyUp(e)

    End Sub


    Private Sub gridList_OwnerDrawCell(ByVal sender As Object, ByVal e As Global.C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles gridList.OwnerDrawCell

        objGridList.Event_OwnerDrawCell(e)

    End Sub

End Class
