' AddNew or Modify has to run first. Each fills the transfer-tech combo from the connection, then
' sets m_Model: a blank model for a new code, or one loaded through DispatchStatusCodeController.
' ShowModel copies the model into the controls, and cmdOK_Click copies the controls back and
' saves. OriginalName is the one piece of state that decides between Add and Modify. Each enum
' maps straight to a combo index, so the items in every combo must stay in enum order.
Imports SolveTia.Models

''' <summary>
''' Enters or changes one dispatch status code (StatCode) through SolveTia's
''' DispatchStatusCodeController: what choosing the status does to a tech line (dispatch date and
''' time, time on and off, dispatcher, assigned or not, transfer), whether it is billable, shown on
''' mobile devices and mailed to the customer. A renamed code is renamed on the tech lines too.
''' </summary>
Public Class frmStatusCodes

    ''' <summary>
    ''' Shared by ShowModel and cmdOK_Click; an empty OriginalName marks a code not yet saved.
    ''' </summary>
    Private m_Model As DispatchStatusCodeModel

    Public Sub AddNew(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties)
        FillTechs(Conn)
        ' The string fields start as "" and each action as DoNothing, so ShowModel and the save
        ' never meet Nothing or an undefined choice.
        m_Model = New DispatchStatusCodeModel With {.Name = "", .OriginalName = "", .NotifySubject = "", .NotifyRawHTML = "", .TransferTechID = "",
            .DispatchDate = DispatchStatusCodeModel.DispatchDateEnum.DoNothing, .DispatchTime = DispatchStatusCodeModel.DispatchTimeEnum.DoNothing,
            .TimeOn = DispatchStatusCodeModel.TimeOnEnum.DoNothing, .TimeOff = DispatchStatusCodeModel.TimeOffEnum.DoNothing, .UserName = DispatchStatusCodeModel.UserNameEnum.DoNothing}
        ShowModel()
    End Sub

    ''' <summary>Shows the status code; False (with the message shown) when it cannot be loaded.</summary>
    Public Function Modify(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties, ByVal Code As String) As Boolean
        FillTechs(Conn)
        Try
            m_Model = SolveTia.SQLControllers.DispatchStatusCodeController.Load(Code)
            ' Keeps the loaded name apart from the editable Name. Being non-empty, it also makes
            ' cmdOK_Click call Modify rather than Add.
            m_Model.OriginalName = m_Model.Name
        Catch ex As Exception
            ' Any load error returns False, and the controls stay unfilled, so the caller should
            ' not show the form.
            ShowMessageBox("Error loading: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Return False
        End Try
        ShowModel()
        Return True
    End Function

    Private Sub FillTechs(ByVal Conn As SolveTia.DatabaseConnection)
        cbTransferTech.SetConnection(Conn)
        cbTransferTech.FillNameValue(ctlADOFillCombo.FillTypeEnum.Tech, "", "", False)
    End Sub

    Private Sub ShowModel()
        With m_Model
            tbName.Text = .Name
            ' Clamps Order into 0..Maximum, so Order 500 with a Maximum of 100 shows 100, and -3
            ' shows 0.
            nudOrder.Value = Math.Max(0, Math.Min(nudOrder.Maximum, .Order))
            ' Each enum value is used directly as the index of its combo item.
            cbDispatchDate.SelectedIndex = CInt(.DispatchDate)
            cbDispatchTime.SelectedIndex = CInt(.DispatchTime)
            cbTimeOn.SelectedIndex = CInt(.TimeOn)
            cbTimeOff.SelectedIndex = CInt(.TimeOff)
            cbUserName.SelectedIndex = CInt(.UserName)
            ' If(x, "") replaces a Nothing from the database with an empty string.
            cbTransferTech.Value = If(.TransferTechID, "")
            tbNotifySubject.Text = If(.NotifySubject, "")
            chkBillable.Checked = .StatusBillable
            chkSetAssign.Checked = .SetAssign
            chkSetUnassign.Checked = .SetUnassgn
            chkLeave.Checked = .Leave
            chkMobile.Checked = .Mobile
            chkNotify.Checked = .Notify
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        With m_Model
            .Name = tbName.Text.Trim
            .Order = CInt(nudOrder.Value)
            ' The selected index is cast back to the enum, the reverse of the mapping in
            ' ShowModel.
            .DispatchDate = CType(cbDispatchDate.SelectedIndex, DispatchStatusCodeModel.DispatchDateEnum)
            .DispatchTime = CType(cbDispatchTime.SelectedIndex, DispatchStatusCodeModel.DispatchTimeEnum)
            .TimeOn = CType(cbTimeOn.SelectedIndex, DispatchStatusCodeModel.TimeOnEnum)
            .TimeOff = CType(cbTimeOff.SelectedIndex, DispatchStatusCodeModel.TimeOffEnum)
            .UserName = CType(cbUserName.SelectedIndex, DispatchStatusCodeModel.UserNameEnum)
            .TransferTechID = cbTransferTech.Value
            .NotifySubject = tbNotifySubject.Text
            .StatusBillable = chkBillable.Checked
            .SetAssign = chkSetAssign.Checked
            .SetUnassgn = chkSetUnassign.Checked
            .Leave = chkLeave.Checked
            .Mobile = chkMobile.Checked
            .Notify = chkNotify.Checked
        End With
        Try
            ' AddNew leaves OriginalName "", so a new code is added; a loaded one is modified.
            If String.IsNullOrEmpty(m_Model.OriginalName) Then
                SolveTia.SQLControllers.DispatchStatusCodeController.Add(m_Model)
            Else
                SolveTia.SQLControllers.DispatchStatusCodeController.Modify(m_Model)
            End If
        Catch ex As Exception
            ' The model already holds the edits, and the dialog stays open so the user can correct
            ' them and press OK again.
            ShowMessageBox("Error saving: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Return
        End Try
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Status Codes")
    End Sub

End Class
