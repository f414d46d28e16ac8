''' <summary>A job class (cost class of job costing), over SolveTia's job class controller.</summary>
Friend Class frmJobClass

    Private m_Prop As ESCProperties
    Private m_Model As SolveTia.Models.JobClassModel
    Private m_bNew As Boolean

    ''' <summary>
    ''' Points the controllers' shared connection at this company's database. AddNew and Modify both
    ''' call this, so one of them must run before OK.
    ''' </summary>
    Private Sub Setup(ByVal Prop As ESCProperties)
        m_Prop = Prop
        SolveTia.SQLControllers.SQLControllerBase.Conn = Prop.ConnectionObject
        cbWorkComp.SetConnection(Prop.ConnectionObject)
        cbWorkComp.FillNameValue(ctlADOFillCombo.FillTypeEnum.WorkmansCompCodes, "", "", False)
    End Sub

    Public Sub AddNew(ByVal Prop As ESCProperties)
        Setup(Prop)
        m_bNew = True
        ' A new class starts active, and the checkbox is set to match.
        m_Model = New SolveTia.Models.JobClassModel With {.Active = True}
        chkActive.Checked = True
    End Sub

    Public Sub Modify(ByVal Prop As ESCProperties, ByVal JobClassID As Object)
        Setup(Prop)
        m_Model = SolveTia.SQLControllers.JobClassController.Load(CStr(JobClassID))
        tbName.Text = m_Model.Name
        cbWorkComp.Value = m_Model.DefaultWorkmansCompID
        chkActive.Checked = m_Model.Active
    End Sub

    ''' <summary>
    ''' Copies the fields into the model, then adds or updates it depending on how the form was
    ''' opened. If the controller throws, its message is shown and the dialog stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_Model.Name = tbName.Text.Trim
        m_Model.DefaultWorkmansCompID = cbWorkComp.Value
        m_Model.Active = chkActive.Checked
        Try
            If m_bNew Then
                SolveTia.SQLControllers.JobClassController.Add(m_Model)
            Else
                SolveTia.SQLControllers.JobClassController.Modify(m_Model)
            End If
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
