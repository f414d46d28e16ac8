''' <summary>
''' Dialog for creating or editing a history code through one InventoryPart object. AddNew or Modify
''' must be called first so the part gets its properties, and Modify also loads an existing code
''' into the text boxes. Save copies the fields back into the part and saves it. On success it
''' raises a report-view activity carrying the part's ItemID, then closes with OK.
''' </summary>
Friend Class frmHistoryCode
    Private m_Prop As ESCProperties = Nothing
    Private m_objPart As New InventoryPart

    Public Sub AddNew(ByRef Prop As ESCProperties)
        m_Prop = Prop
        m_objPart.SetProperties(Prop)
        ' The active box is set before ClearFields, which leaves it alone, so a new code starts
        ' active.
        chkActive.Checked = True
        ClearFields()
    End Sub

    Public Sub Modify(ByRef Prop As ESCProperties, ByVal szCode As String)
        m_Prop = Prop
        ClearFields()
        If Len(szCode) > 0 Then
            With m_objPart
                .SetProperties(m_Prop)
                ' If the code is not found, the boxes stay cleared and the active box keeps
                ' whatever it already held.
                If .LoadByPart(szCode) Then
                    Me.tbCode.Text = .Part
                    Me.tbDescription.Text = .Description
                    Me.tbUsage.Text = .UsageType
                    ' The box shows the inverse of Inactive, so Inactive True leaves it unchecked.
                    Me.chkActive.Checked = IIf(.Inactive, False, True)
                End If
            End With
        End If
    End Sub

    Private Sub ClearFields()
        tbCode.Text = ""
        tbDescription.Text = ""
        tbUsage.Text = ""
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' With no code, nothing is saved and the dialog stays open.
        If tbCode.Text = "" Then Exit Sub

        With m_objPart
            .ProcessMode = InventoryPart.ProcessModeEnum.ProcessModePartOnly
            .ItemType = InventoryPartEnum.ItemTypeEnum.History
            .Part = Me.tbCode.Text
            .Description = Me.tbDescription.Text
            .UsageType = Me.tbUsage.Text
            .Inactive = IIf(Me.chkActive.Checked, False, True)
            ' This is read before Save is called, so the activity choice below uses the value held
            ' before saving.
            Dim lngMode As Boolean = .IsEditMode
            If Not .Save Then
                ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error")
            Else
                Dim activity As SolveTia.Models.ReportViewActivityModel = New SolveTia.Models.ReportViewActivityModel

                ' This is declared As Object, so the Fields.Add call below is resolved at run
                ' time.
                Dim fields As Object = New SolveTia.Models.ReportViewActivityFieldsModel
                If lngMode = False Then
                    activity.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.EditHistoryCode
                Else
                    activity.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.CreateHistoryCode
                End If
                'add Part id as param
                Dim field As SolveTia.Models.ReportViewActivityFieldModel = New SolveTia.Models.ReportViewActivityFieldModel()
                field.Value = .ItemID
                field.ParamType = SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.PartID
                fields.Fields.Add(field)
                activity.LaunchValues.Add(fields)
                SolveTia.EventRouting.Events.Handler.RaiseActivity(activity)

                ' Setting OK and closing ends the ShowDialog call in HistoryCodeForm; after a
                ' failed save the dialog stays open for correction.
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If
        End With
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Enter History Codes")
    End Sub

    Private Sub tbDescription_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDescription.KeyPress
        Properstring(sender, e, True)
    End Sub
End Class
