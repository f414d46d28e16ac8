''' <summary>
''' Lets the user add or edit a dispatch board: its name, master flag, schedule start and end times,
''' time increment, zoom level, and two ordered lists of technicians, a left list and a right list.
''' AddNew or Modify must be called first, because each stores the connection holder and then runs
''' Initialize, which points the board model and the shared technician editor at that connection.
''' Modify then loads the saved board into the controls through FillFields. When OK is pressed,
''' WriteFields checks the entries, copies the controls back into the same board model and saves it.
''' The update flag is raised only after a successful save.
''' </summary>
Public Class frmEDBsetup

    ''' <summary>
    ''' Holds the caller's properties object, whose ConnectionObject is used by every query, load
    ''' and save on this form.
    ''' </summary>
    Private m_objProperties As DorteRio = Nothing
    ''' <summary>
    ''' True only after AddNew is called, and it turns on the duplicate-name check in WriteFields.
    ''' Modify makes the name read-only instead, so no rename check is needed there.
    ''' </summary>
    Private m_bAddMode As Boolean = False
    ''' <summary>
    ''' One combo editor serves the Tech column of both grids. Its Value after an edit is the chosen
    ''' technician's id, which the AfterEdit handlers copy into the hidden TechID column.
    ''' </summary>
    Private m_objTechEditor As New ctlADOFillCombo
    ''' <summary>
    ''' Board model that FillFields reads from and WriteFields fills and saves.
    ''' </summary>
    Private m_objDispatchBoardSetup As New DispatchBoardSetup

#Region "Boiler Plate Methods"
    Private Sub frmEDBsetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
#End Region

#Region "Add or Modify"
    ''' <summary>
    ''' Fills new-board defaults before Initialize runs. Index 1 of cbSchedIncrement maps to
    ''' HalfHour in WriteFields. cbIncrementSize is left at whatever index the designer set.
    ''' </summary>
    Public Sub AddNew(ByRef objProperties As DorteRio)
        Me.Text = "Add New Dispatch Board"

        m_objProperties = objProperties
        m_bAddMode = True
        txtSchedFrom.Text = "08:00 AM"
        txtSchedTo.Text = "06:00 PM"
        cbSchedIncrement.SelectedIndex = 1
        chkMaster.Checked = False

        Initialize()

        txtBoardName.Focus()
    End Sub

    ''' <summary>
    ''' The board name becomes read-only, so the name that FillFields loads is the same one
    ''' WriteFields later saves under.
    ''' </summary>
    Public Sub Modify(ByRef objProperties As DorteRio, ByVal BoardName As String)
        Me.Text = "Edit " + BoardName

        m_objProperties = objProperties
        m_bAddMode = False
        txtBoardName.Text = BoardName
        txtBoardName.ReadOnly = True

        Initialize()
        FillFields()

        fgLeft.Focus()

    End Sub

    ''' <summary>
    ''' Must run before FillFields or WriteFields, because both depend on the connection set here.
    ''' The editor list is cleared before it is filled, so a repeated call does not add duplicate
    ''' entries.
    ''' </summary>
    Private Sub Initialize()

        m_objDispatchBoardSetup.SetConnection(m_objProperties.ConnectionObject)
        m_objTechEditor.SetConnection(m_objProperties.ConnectionObject)

        m_objTechEditor.ClearNameValue()
        m_objTechEditor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Tech, "", "", False)

        fgLeft.Rows.DefaultSize = 22
        fgRight.Rows.DefaultSize = 22
        fgLeft.Cols("Tech").Editor = m_objTechEditor
        fgRight.Cols("Tech").Editor = m_objTechEditor

        ' TechID stays in each row as the key that is saved, but only the Tech display text is
        ' shown.
        fgLeft.Cols("TechID").Visible = False
        fgRight.Cols("TechID").Visible = False


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' On failure the form stays open, so the user can correct the entry that WriteFields
        ' reported.
        If WriteFields() Then
            SetUpdateFlag(m_objProperties.ConnectionObject, IntegrationUpdateFlags.eTables.DispScrn)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Loads by the trimmed board name. An enum value missing from the Select Case lists leaves
    ''' that combo's index unchanged.
    ''' </summary>
    Private Sub FillFields()

        With m_objDispatchBoardSetup
            If .Load(txtBoardName.Text.Trim()) Then
                Dim objTech As DispatchBoardSetup.BoardTech
                Dim objRow As C1.Win.C1FlexGrid.Row

                txtBoardName.Text = .Name
                chkMaster.Checked = .Master
                txtSchedFrom.Text = FormatTime12(.SchedFrom)
                txtSchedTo.Text = FormatTime12(.SchedTo)

                Select Case .SchedIncrement
                    Case DispatchBoardSetup.eBoardSchedIncrements.Hour
                        cbSchedIncrement.SelectedIndex = 0
                    Case DispatchBoardSetup.eBoardSchedIncrements.HalfHour
                        cbSchedIncrement.SelectedIndex = 1
                    Case DispatchBoardSetup.eBoardSchedIncrements.QuarterHour
                        cbSchedIncrement.SelectedIndex = 2
                End Select

                Select Case .IncrementSize
                    Case DispatchBoardSetup.eBoardZoomLevels.p100
                        cbIncrementSize.SelectedIndex = 0
                    Case DispatchBoardSetup.eBoardZoomLevels.p150
                        cbIncrementSize.SelectedIndex = 1
                    Case DispatchBoardSetup.eBoardZoomLevels.p200
                        cbIncrementSize.SelectedIndex = 2
                    Case DispatchBoardSetup.eBoardZoomLevels.p300
                        cbIncrementSize.SelectedIndex = 3
                End Select

                ' Count 1 keeps only the header row, so reloading does not append technicians to
                ' old rows. Each row shows the technician's name, a space, then the employee
                ' number, and keeps the number in TechID.
                fgLeft.Rows.Count = 1
                For Each objTech In .LeftSideTechs
                    objRow = fgLeft.Rows.Add
                    objRow("TechID") = objTech.EmpNo
                    objRow("Tech") = objTech.EmpName + " " + objTech.EmpNo
                Next

                fgRight.Rows.Count = 1
                For Each objTech In .RightSideTechs
                    objRow = fgRight.Rows.Add
                    objRow("TechID") = objTech.EmpNo
                    objRow("Tech") = objTech.EmpName & " " + objTech.EmpNo
                Next


            Else
                ShowMessageBox("Error loading: " & .ErrorMessage, MsgBoxStyle.Critical, "Error")
            End If


        End With

    End Sub

    ''' <summary>
    ''' Returns False after showing a message, and the caller keeps the form open. Validation
    ''' happens in this order: non-blank name, unique name in add mode, then at most one master
    ''' board. Only after all three pass is the model overwritten and saved.
    ''' </summary>
    Private Function WriteFields() As Boolean
        With txtBoardName

            If String.IsNullOrEmpty(.Text.Trim) Then
                ShowMessageBox("You must enter a board name", MsgBoxStyle.Critical, "Entry Error")
                .Focus()
                Return False
            End If

        End With

        Dim i As Integer = 0
        ' Only data rows count here: row 0 is the header, and rows with a blank Tech or TechID are
        ' skipped.
        For Each objRow As C1.Win.C1FlexGrid.Row In fgLeft.Rows
            If objRow.Index = 0 Then Continue For
            If String.IsNullOrEmpty(objRow("Tech")) Then Continue For
            If String.IsNullOrEmpty(objRow("TechID")) Then Continue For
            i += 1
        Next
        For Each objRow As C1.Win.C1FlexGrid.Row In fgRight.Rows
            If objRow.Index = 0 Then Continue For
            If String.IsNullOrEmpty(objRow("Tech")) Then Continue For
            If String.IsNullOrEmpty(objRow("TechID")) Then Continue For
            i += 1
        Next

        ' Another board already using this name rejects the add. The name goes through SQLStr
        ' before it is placed in the query text.
        If m_bAddMode Then
            Dim qryCheck As New SolveTia.Recordset
            With qryCheck
                .Open("SELECT * FROM DispScrn WHERE Screen='" & SQLStr(txtBoardName.Text.Trim()) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    .Close()
                    ShowMessageBox("A board with the name '" & txtBoardName.Text.Trim() & "' already exists.  Please choose another name.", MsgBoxStyle.Critical, "Board Name Error")
                    txtBoardName.Focus()
                    Return False
                End If
                .Close()
            End With
            qryCheck = Nothing
        End If

        ' Every board is scanned. Any other board with master set blocks this one from becoming
        ' master, and the checkbox is cleared. The current board's own row is skipped by comparing
        ' names, so re-saving an existing master passes.
        If chkMaster.Checked Then
            Dim objRS As New SolveTia.Recordset
            With objRS
                .Open("SELECT * FROM DispScrn ORDER BY Screen;", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                Do While Not .EOF
                    If CBool(.Fields("master").Value) And .Fields("Screen").Value <> txtBoardName.Text.Trim() Then
                        ShowMessageBox(CStr(.Fields("Screen").Value) + " is already set as the master board!", MsgBoxStyle.Critical, "Entry Error")
                        chkMaster.Checked = False
                        .Close()
                        Return False
                    End If
                    .MoveNext()
                Loop
                .Close()
            End With
            objRS = Nothing
        End If

        'Move data from form into object and then save it to the database

        With m_objDispatchBoardSetup
            ' Loading first keeps any stored values that the controls below do not overwrite, for
            ' example when a combo has no selection. In add mode, the result of this load is
            ' ignored.
            .Load(txtBoardName.Text.Trim())
            .Name = txtBoardName.Text
            .Master = chkMaster.Checked
            ' The times are stored as the box text, which the LostFocus handlers have already
            ' passed through FormatTime12.
            .SchedFrom = txtSchedFrom.Text
            .SchedTo = txtSchedTo.Text

            Select Case cbSchedIncrement.SelectedIndex
                Case 0
                    .SchedIncrement = DispatchBoardSetup.eBoardSchedIncrements.Hour
                Case 1
                    .SchedIncrement = DispatchBoardSetup.eBoardSchedIncrements.HalfHour
                Case 2
                    .SchedIncrement = DispatchBoardSetup.eBoardSchedIncrements.QuarterHour
            End Select
            Select Case cbIncrementSize.SelectedIndex
                Case 0
                    .IncrementSize = DispatchBoardSetup.eBoardZoomLevels.p100
                Case 1
                    .IncrementSize = DispatchBoardSetup.eBoardZoomLevels.p150
                Case 2
                    .IncrementSize = DispatchBoardSetup.eBoardZoomLevels.p200
                Case 3
                    .IncrementSize = DispatchBoardSetup.eBoardZoomLevels.p300
            End Select
            ' Both technician lists are rebuilt entirely from the grids, so rows removed or moved
            ' in the UI are dropped from the saved lists.
            .LeftSideTechs.Clear()
            .RightSideTechs.Clear()

            ' SortIndex counts on across both grids instead of restarting. With three valid left
            ' rows and two right rows, the left rows get 1 to 3 and the right rows get 4 and 5,
            ' following the grid order on screen.
            Dim iSort As Integer = 0

            For Each objRow As C1.Win.C1FlexGrid.Row In fgLeft.Rows
                If objRow.Index = 0 Then Continue For
                If String.IsNullOrEmpty(objRow("Tech")) Then Continue For
                If String.IsNullOrEmpty(objRow("TechID")) Then Continue For

                Dim objTech As New DispatchBoardSetup.BoardTech
                iSort += 1
                objTech.EmpNo = objRow("TechID")
                objTech.EmpName = objRow("Tech")
                objTech.SortIndex = iSort
                .LeftSideTechs.Add(objTech)
            Next
            For Each objRow As C1.Win.C1FlexGrid.Row In fgRight.Rows
                If objRow.Index = 0 Then Continue For
                If String.IsNullOrEmpty(objRow("Tech")) Then Continue For
                If String.IsNullOrEmpty(objRow("TechID")) Then Continue For

                Dim objTech As New DispatchBoardSetup.BoardTech
                iSort += 1
                objTech.EmpNo = objRow("TechID")
                objTech.EmpName = objRow("Tech")
                objTech.SortIndex = iSort
                .RightSideTechs.Add(objTech)
            Next


            ' If the save fails, the model's ErrorMessage is shown and the form stays open, and
            ' btnOK_Click does not raise the update flag.
            If Not .Save Then
                ShowMessageBox(.ErrorMessage, MsgBoxStyle.Critical, "Error Saving")
                Return False
            End If


        End With

        Return True
    End Function
#End Region

#Region "Cancel"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Setup Dispatch Boards")
    End Sub
    ''' <summary>
    ''' Clearing the editor's selection empties both Tech and TechID, and WriteFields then skips
    ''' that row. A chosen technician stores its id in the hidden TechID cell, and the Tech cell
    ''' keeps the display text from the editor.
    ''' </summary>
    Private Sub fg_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgLeft.AfterEdit
        Select Case fgLeft.Cols(e.Col).Name
            Case "Tech"
                If String.IsNullOrEmpty(m_objTechEditor.Value) Then
                    fgLeft.Rows(e.Row)("Tech") = ""
                    fgLeft.Rows(e.Row)("TechID") = ""
                Else
                    fgLeft.Rows(e.Row)("TechID") = m_objTechEditor.Value
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Does the same for the right grid as fg_AfterEdit does for the left, since both grids share
    ''' one editor.
    ''' </summary>
    Private Sub fgRight_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgRight.AfterEdit
        Select Case fgRight.Cols(e.Col).Name
            Case "Tech"
                If String.IsNullOrEmpty(m_objTechEditor.Value) Then
                    fgRight.Rows(e.Row)("Tech") = ""
                    fgRight.Rows(e.Row)("TechID") = ""
                Else
                    fgRight.Rows(e.Row)("TechID") = m_objTechEditor.Value
                End If
        End Select
    End Sub

#End Region

#Region "Time Formatting"
    ''' <summary>
    ''' Reformats whatever was typed into the 12-hour form when focus leaves, so the saved text
    ''' matches the format FillFields shows.
    ''' </summary>
    Private Sub txtSchedFrom_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSchedFrom.LostFocus
        txtSchedFrom.Text = FormatTime12(txtSchedFrom.Text)

    End Sub
    Private Sub txtSchedTo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSchedTo.LostFocus
        txtSchedTo.Text = FormatTime12(txtSchedTo.Text)
    End Sub


#End Region

#Region "Technician List"

    ''' <summary>
    ''' Row 0 is the header, so Delete acts only on a selected data row, and only after the user
    ''' confirms.
    ''' </summary>
    Private Sub fgLeft_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgLeft.KeyDown

        If e.KeyCode = Keys.Delete AndAlso fgLeft.Row > 0 Then
            If ShowMessageBox("Are you sure you wish to delete this technician from the board?", MsgBoxStyle.YesNo, "Delete Technician") = MsgBoxResult.Yes Then
                fgLeft.Rows.Remove(fgLeft.Row)
            End If
        End If

    End Sub

    Private Sub fgRight_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgRight.KeyDown

        If e.KeyCode = Keys.Delete AndAlso fgRight.Row > 0 Then
            If ShowMessageBox("Are you sure you wish to delete this technician from the board?", MsgBoxStyle.YesNo, "Delete Technician") = MsgBoxResult.Yes Then
                fgRight.Rows.Remove(fgRight.Row)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected right-grid technician to a new row at the end of the left grid, then
    ''' removes the source row. The moved technician therefore gets the highest left-side SortIndex
    ''' on save. Nothing happens for the header row or a row with no technician.
    ''' </summary>
    Private Sub cmdMoveLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveLeft.Click

        Dim objRowFrom As C1.Win.C1FlexGrid.Row, objRowTo As C1.Win.C1FlexGrid.Row
        If fgRight.Row < 1 Then Return
        objRowFrom = fgRight.Rows(fgRight.Row)

        If String.IsNullOrEmpty(objRowFrom("Tech")) Then
            Return
        End If

        objRowTo = fgLeft.Rows.Add
        objRowTo("Tech") = objRowFrom("Tech")
        objRowTo("TechID") = objRowFrom("TechID")

        fgRight.Rows.Remove(objRowFrom)

    End Sub

    ''' <summary>
    ''' Mirror of cmdMoveLeft_Click: moves the selected left technician to the end of the right
    ''' grid.
    ''' </summary>
    Private Sub cmdMoveRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveRight.Click

        Dim objRowFrom As C1.Win.C1FlexGrid.Row, objRowTo As C1.Win.C1FlexGrid.Row
        If fgLeft.Row < 1 Then Return
        objRowFrom = fgLeft.Rows(fgLeft.Row)

        If String.IsNullOrEmpty(objRowFrom("Tech")) Then
            Return
        End If

        objRowTo = fgRight.Rows.Add
        objRowTo("Tech") = objRowFrom("Tech")
        objRowTo("TechID") = objRowFrom("TechID")

        fgLeft.Rows.Remove(objRowFrom)

    End Sub

#End Region

End Class
