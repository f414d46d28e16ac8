''' <summary>
''' Keeps the label sheet layouts (LabelCFG) labels are printed on: labels across and down, their
''' size and the sheet's margins in inches. ShowDialog through ILabelsCustomForm tells whether a
''' layout was saved.
''' </summary>
Public Class frmLabelConfigure
    Implements ILabelsCustomForm

    Private m_objConn As SolveTia.DatabaseConnection
    Private m_objProperties As ESCProperties
    ''' <summary>
    ''' Set by any save and never cleared. ShowDialog returns it, so it stays True even if a layout
    ''' is deleted afterwards.
    ''' </summary>
    Private m_bSaved As Boolean

    Public Sub SetConnection(ByVal objConn As SolveTia.DatabaseConnection) Implements ILabelsCustomForm.SetConnection
        m_objConn = objConn
    End Sub

    Public Sub SetProperties(ByVal objProp As ESCProperties) Implements ILabelsCustomForm.SetProperties
        m_objProperties = objProp
    End Sub

    ''' <summary>Lists the layouts and shows the first.</summary>
    Public Sub Initialize()
        lstLabels.Items.Clear()
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [Name] FROM [LabelCFG] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Do While Not rs.EOF
            lstLabels.Items.Add(rs.Fields("Name").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        ' Selecting the first name raises SelectedIndexChanged, which loads that layout into the
        ' fields.
        If lstLabels.Items.Count > 0 Then lstLabels.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Rebuilds the list before showing, then reports whether any layout was saved while the dialog
    ''' was open.
    ''' </summary>
    Private Function ShowDialogLabels() As Boolean Implements ILabelsCustomForm.ShowDialog
        Initialize()
        MyBase.ShowDialog()
        Return m_bSaved
    End Function

    Private Sub DisposeLabels() Implements ILabelsCustomForm.Dispose
        MyBase.Dispose()
    End Sub

    Private Sub lstLabels_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLabels.SelectedIndexChanged
        ' Index −1 comes from New or an emptied list; the fields keep what they show.
        If lstLabels.SelectedIndex < 0 Then Return
        ' If the name no longer exists, the controls keep the previous layout's values.
        Dim rs As SolveTia.Recordset = ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT * FROM [LabelCFG] WHERE [Name] = ?", CStr(lstLabels.SelectedItem))
        If Not rs.EOF Then
            txtName.Text = rs.Fields("Name").Value
            chkLandscape.Checked = CBool(rs.Fields("Landscape").Value)
            nudAcross.Value = CDec(rs.Fields("Across").Value)
            nudDown.Value = CDec(rs.Fields("Down").Value)
            nudWidth.Value = CDec(rs.Fields("Width").Value)
            nudHeight.Value = CDec(rs.Fields("Height").Value)
            nudLeft.Value = CDec(rs.Fields("Left").Value)
            nudTop.Value = CDec(rs.Fields("Top").Value)
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Only the selection and name are cleared. The sizes and margins of the layout last shown stay
    ''' as the starting point for the new one.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        lstLabels.SelectedIndex = -1
        txtName.Text = ""
        txtName.Focus()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim szName As String = txtName.Text.Trim
        If szName.Length = 0 Then
            ShowMessageBox("Enter a name for the label layout.", MsgBoxStyle.Exclamation, "Label Layouts")
            Return
        End If
        ' Looks the layout up by name. An existing name is overwritten in place and a new name
        ' adds a row, so typing an existing name after New replaces that layout.
        Dim rs As SolveTia.Recordset = ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockOptimistic, "SELECT * FROM [LabelCFG] WHERE [Name] = ?", szName)
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("Name").Value = szName
        Else
            rs.Edit()
        End If
        rs.Fields("Landscape").Value = chkLandscape.Checked
        rs.Fields("Across").Value = nudAcross.Value
        rs.Fields("Down").Value = nudDown.Value
        rs.Fields("Width").Value = nudWidth.Value
        rs.Fields("Height").Value = nudHeight.Value
        rs.Fields("Left").Value = nudLeft.Value
        rs.Fields("Top").Value = nudTop.Value
        rs.Update()
        rs.Close()
        m_bSaved = True
        ' Reloads the list and selects the saved name again; a new layout appears in its sorted
        ' place.
        Initialize()
        lstLabels.SelectedItem = szName
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstLabels.SelectedIndex < 0 Then Return
        If ShowMessageBox("Delete the label layout " & CStr(lstLabels.SelectedItem) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Label Layouts") <> MsgBoxResult.Yes Then Return
        ' Deletes by name, then reloads the list, which selects the first remaining layout if
        ' there is one.
        ParamExecute(m_objConn, "DELETE FROM [LabelCFG] WHERE [Name] = ?", CStr(lstLabels.SelectedItem))
        Initialize()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
