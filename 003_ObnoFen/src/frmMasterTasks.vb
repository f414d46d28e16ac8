''' <summary>A master task (a job step with its time and skill), over Task.</summary>
Friend Class frmMasterTasks

    Private m_Task As New Task
    Private m_Lic As SolveTia.Interfaces.ILansaZo

    ''' <summary>
    ''' Prop is not used here; Lic is kept in m_Lic. Clear resets the record before entry, and a new
    ''' task starts out marked active.
    ''' </summary>
    Public Sub AddNew(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties, ByVal Lic As SolveTia.Interfaces.ILansaZo)
        m_Lic = Lic
        m_Task.SetConnectionObject(Conn)
        m_Task.Clear()
        chkActive.Checked = True
    End Sub

    Public Sub Modify(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties, ByVal Lic As SolveTia.Interfaces.ILansaZo, ByVal TaskName As Object)
        m_Lic = Lic
        m_Task.SetConnectionObject(Conn)
        m_Task.Task = CStr(TaskName)
        ' The controls are filled only when Load finds the task. Otherwise the form stays blank,
        ' but m_Task.Task still holds the name that was passed in. The name box is made read-only
        ' so the key cannot change before saving.
        If m_Task.Load() Then
            tbTask.Text = m_Task.Task
            tbDesc.Text = m_Task.Description
            tbTime.Text = m_Task.Time
            tbSkill.Text = m_Task.Skill
            tbLongDesc.Text = m_Task.LongDescription
            chkActive.Checked = m_Task.Active
            tbTask.ReadOnly = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A blank or whitespace-only name stops here. Only the name is trimmed; the other fields
        ' are saved exactly as typed.
        If tbTask.Text.Trim.Length = 0 Then
            ShowMessageBox("Please enter the task.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        m_Task.Task = tbTask.Text.Trim
        m_Task.Description = tbDesc.Text
        m_Task.Time = tbTime.Text
        m_Task.Skill = tbSkill.Text
        m_Task.LongDescription = tbLongDesc.Text
        m_Task.Active = chkActive.Checked
        ' On a failed save the dialog stays open with the user's entries, so they can correct them
        ' and press OK again.
        If Not m_Task.Save() Then
            ShowMessageBox("The task could not be saved.", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
