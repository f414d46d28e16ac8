' A settings dialog that copies front-office properties into controls, lets the user edit them,
' and writes them all back when OK is clicked. LoadFields must run before the form is shown,
' because the Load handler reads the properties object that LoadFields stores. The five email
' templates are held in memory in m_aEmail and share one set of edit boxes:
' lstEmail_SelectedIndexChanged writes the boxes into the template last shown, then fills them
' from the newly selected one. btnOK_Click does a final write-back of the visible template, saves
' every property, and then refreshes the integration update flags over the same connection.
' Context-menu items insert placeholder tokens into whichever message box was entered last.
Option Explicit On 

Imports SolveTia


''' <summary>
''' Keeps the caller's properties object from LoadFields until OK, changing and saving that same
''' object rather than a copy of its values.
''' </summary>
Friend Class frmSetupFrontOffice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each value is an index into m_aEmail, and lstEmail.SelectedIndex is used directly as that
    ''' index, so the list items must appear in this same order.
    ''' </summary>
    Private Enum EmailEnum
        RequestLogin = 0
        ErrorReport = 1
        RequestService = 2
        Confirm = 3
        SendAcct = 4
    End Enum

    ''' <summary>
    ''' EmailFrom holds the sender as one string in the form "Name &lt;address&gt;", which the form
    ''' splits into two text boxes for editing. ShowTo decides whether the To box is visible for the
    ''' template.
    ''' </summary>
    Private Structure STRUCT_EMAIL
        Dim EmailFrom As String
        Dim Subject As String
        Dim Body As String
        Dim EmailTo As String
        Dim ShowTo As Boolean
    End Structure

    Private m_objProperties As RENBEDORProperties
    ''' <summary>
    ''' The text box that context-menu tokens go into. It is set only by the Enter handlers of
    ''' txtAMMsgConfirm and txtBody and stays Nothing until one of them has been entered.
    ''' </summary>
    Private m_txtCur As TextBox
    ''' <summary>
    ''' Upper bound 4 gives five elements, one for each EmailEnum value.
    ''' </summary>
    Private m_aEmail(4) As STRUCT_EMAIL
    ''' <summary>
    ''' -1 means no template has been shown in the edit boxes yet, so there is nothing to write back
    ''' on the first selection change.
    ''' </summary>
    Private m_iPrevEmail As Integer = -1

    ''' <summary>
    ''' Loads the properties first and then copies each value into its control or template slot. The
    ''' three account-manager messages fall back to fixed default text when the stored value is
    ''' empty.
    ''' </summary>
    Public Sub LoadFields(ByRef PropertiesObject As RENBEDORProperties)
        m_objProperties = PropertiesObject
        m_objProperties.Load()

        txtAMMsgReason.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMMsgReason)
        ' The default applies only to an empty stored value. If the user clears the box and saves,
        ' an empty string is stored, and the next load shows the default again.
        If txtAMMsgReason.TextLength = 0 Then
            txtAMMsgReason.Text = "Please note the reason for this service."
        End If
        txtAMMsgAvail.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMMsgAvail)
        If txtAMMsgAvail.TextLength = 0 Then
            txtAMMsgAvail.Text = "Please note these times depend on availability. You will receive a confirmation about your selected times and dates."
        End If
        txtAMMsgConfirm.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMMsgConfirm)
        If txtAMMsgConfirm.TextLength = 0 Then
            txtAMMsgConfirm.Text = "We have received your request and a copy will be emailed to you."
        End If

        txtAMPrefTime1.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMPrefTime1)
        txtAMPrefTime2.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMPrefTime2)
        txtAMPrefTime3.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMPrefTime3)
        txtAMPrefTime4.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMPrefTime4)
        txtAMPrefTime5.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMPrefTime5)
        txtAMPrefTime6.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMPrefTime6)
        txtAMPrefTime7.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMPrefTime7)
        txtAMPrefTime8.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMPrefTime8)

        txtAMActTime1.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMActTime1)
        txtAMActTime2.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMActTime2)
        txtAMActTime3.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMActTime3)
        txtAMActTime4.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMActTime4)
        txtAMActTime5.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMActTime5)
        txtAMActTime6.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMActTime6)
        txtAMActTime7.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMActTime7)
        txtAMActTime8.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMActTime8)

        txtPayPalAccount.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propPayPalAccount)
        txtPayPalLogoURL.Text = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propPayPalLogoURL)

        ' The templates go into the array, not straight into the edit boxes. RequestLogin and
        ' SendAcct have no stored recipient, so their EmailTo is blanked and their To box is
        ' hidden.
        With m_aEmail(EmailEnum.RequestLogin)
            .EmailFrom = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propReqLostEmail)
            .Subject = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propReqLostSubj)
            .Body = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propReqLostBody)
            .EmailTo = ""
            .ShowTo = False
        End With
        With m_aEmail(EmailEnum.ErrorReport)
            .EmailFrom = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propErrRepEmail)
            .Subject = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propErrRepSubj)
            .Body = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propErrRepBody)
            .EmailTo = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propErrRepEmailTo)
            .ShowTo = True
        End With
        With m_aEmail(EmailEnum.RequestService)
            .EmailFrom = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propServReqEmail)
            .Subject = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propServReqSubj)
            .Body = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propServReqBody)
            .EmailTo = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propServReqEmailTo)
            .ShowTo = True
        End With
        With m_aEmail(EmailEnum.Confirm)
            .EmailFrom = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propConfEmail)
            .Subject = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propConfSubj)
            .Body = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propConfBody)
            .ShowTo = False
        End With
        With m_aEmail(EmailEnum.SendAcct)
            .EmailFrom = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propSendAcctEmail)
            .Subject = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propSendAcctSubj)
            .Body = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propSendAcctBody)
            .EmailTo = ""
            .ShowTo = False
        End With
        ' This must come after the array is filled. Changing the index raises
        ' SelectedIndexChanged, which shows the RequestLogin template and sets m_iPrevEmail to 0.
        ' If the list already sits at index 0, no change event fires.
        lstEmail.SelectedIndex = 0

        ' Assigns the stored value to Checked through Visual Basic's implicit conversion to
        ' Boolean, which is allowed because only Option Explicit is set.
        cbReqService.Checked = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMOptReqService)
        cbInvoiceHistory.Checked = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMOptInvoiceHistory)
        cbCustomerInfo.Checked = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMOptCustomerInfo)
        cbAgreements.Checked = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMOptAgreements)
        cbEquipmentInfo.Checked = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAMOptEquipmentInfo)

        cbEnableSilverlight.Checked = m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propEnableSilverlight)

    End Sub

    ''' <summary>
    ''' Steps run in this order: warn if no option is chosen, write the visible template back, copy
    ''' every control into the properties, save, then update the integration flags.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'must check if no options are selected, and if not, warn user!!!!
        If Not cbReqService.Checked And Not cbInvoiceHistory.Checked And Not cbCustomerInfo.Checked And Not cbAgreements.Checked And Not cbEquipmentInfo.Checked Then
            If modUtilsBase.ShowMessageBox("You have not selected any options to be available from the web account manager.  Are you sure you wish to save?", _
                                                  MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "No options selected") = MsgBoxResult.No Then
                Me.DialogResult = System.Windows.Forms.DialogResult.None 'this means: don't want to do anything and don't close this dialog
                Exit Sub
            End If
        End If

        ' Template edits are otherwise written back only when the list selection changes. Without
        ' this step, the changes to the template on screen would be lost. The block matches the
        ' write-back in lstEmail_SelectedIndexChanged, so keep the two in step.
        If Not m_iPrevEmail = -1 Then
            With m_aEmail(m_iPrevEmail)
                .EmailFrom = txtEmailFromName.Text & " <" & txtEmailFrom.Text & ">"
                .Subject = txtSubject.Text
                .Body = txtBody.Text
                .EmailTo = txtEmailTo.Text
            End With
        End If

        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMMsgReason, txtAMMsgReason.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMMsgAvail, txtAMMsgAvail.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMMsgConfirm, txtAMMsgConfirm.Text)

        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMPrefTime1, txtAMPrefTime1.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMPrefTime2, txtAMPrefTime2.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMPrefTime3, txtAMPrefTime3.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMPrefTime4, txtAMPrefTime4.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMPrefTime5, txtAMPrefTime5.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMPrefTime6, txtAMPrefTime6.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMPrefTime7, txtAMPrefTime7.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMPrefTime8, txtAMPrefTime8.Text)

        ' Actual times are stored after FormatTime24, while the Validating handlers show them in
        ' the box after FormatTime12. Preferred times are stored exactly as typed.
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMActTime1, StringFormatVB.FormatTime24(txtAMActTime1.Text))
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMActTime2, StringFormatVB.FormatTime24(txtAMActTime2.Text))
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMActTime3, StringFormatVB.FormatTime24(txtAMActTime3.Text))
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMActTime4, StringFormatVB.FormatTime24(txtAMActTime4.Text))
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMActTime5, StringFormatVB.FormatTime24(txtAMActTime5.Text))
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMActTime6, StringFormatVB.FormatTime24(txtAMActTime6.Text))
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMActTime7, StringFormatVB.FormatTime24(txtAMActTime7.Text))
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propAMActTime8, StringFormatVB.FormatTime24(txtAMActTime8.Text))

        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propPayPalAccount, txtPayPalAccount.Text)
        m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propPayPalLogoURL, txtPayPalLogoURL.Text)

        ' Each template saves the same fields it loaded. ShowTo is fixed in LoadFields and is
        ' never stored, and EmailTo is saved only for ErrorReport and RequestService.
        With m_aEmail(EmailEnum.RequestLogin)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propReqLostEmail, .EmailFrom)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propReqLostSubj, .Subject)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propReqLostBody, .Body)
        End With
        With m_aEmail(EmailEnum.ErrorReport)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propErrRepEmail, .EmailFrom)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propErrRepSubj, .Subject)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propErrRepBody, .Body)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propErrRepEmailTo, .EmailTo)
        End With
        With m_aEmail(EmailEnum.RequestService)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propServReqEmail, .EmailFrom)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propServReqSubj, .Subject)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propServReqBody, .Body)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propServReqEmailTo, .EmailTo)
        End With
        With m_aEmail(EmailEnum.Confirm)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propConfEmail, .EmailFrom)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propConfSubj, .Subject)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propConfBody, .Body)
        End With
        With m_aEmail(EmailEnum.SendAcct)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propSendAcctEmail, .EmailFrom)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propSendAcctSubj, .Subject)
            m_objProperties.set_ValueStr(RENBEDORPropertiesBase.eProperties.propSendAcctBody, .Body)
        End With


        m_objProperties.set_ValueBool(RENBEDORPropertiesBase.eProperties.propAMOptReqService, cbReqService.Checked)
        m_objProperties.set_ValueBool(RENBEDORPropertiesBase.eProperties.propAMOptInvoiceHistory, cbInvoiceHistory.Checked)
        m_objProperties.set_ValueBool(RENBEDORPropertiesBase.eProperties.propAMOptCustomerInfo, cbCustomerInfo.Checked)
        m_objProperties.set_ValueBool(RENBEDORPropertiesBase.eProperties.propAMOptAgreements, cbAgreements.Checked)
        m_objProperties.set_ValueBool(RENBEDORPropertiesBase.eProperties.propAMOptEquipmentInfo, cbEquipmentInfo.Checked)

        m_objProperties.set_ValueBool(RENBEDORPropertiesBase.eProperties.propEnableSilverlight, cbEnableSilverlight.Checked)

        ' The properties are saved before the flags object runs its Load, UpdateAll and Save
        ' sequence on the same connection object.
        m_objProperties.Save()
        Dim oUpdate As IIntegrationUpdateFlags = New IntegrationUpdateFlags()
        With oUpdate
            .ConnectionObject = m_objProperties.ConnectionObject
            .Load()
            .UpdateAll()
            .Save()
        End With
    End Sub

    Private Sub lstEmail_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEmail.SelectedIndexChanged
        If Not m_iPrevEmail = -1 Then
            With m_aEmail(m_iPrevEmail)
                .EmailFrom = txtEmailFromName.Text & " <" & txtEmailFrom.Text & ">"
                .Subject = txtSubject.Text
                .Body = txtBody.Text
                .EmailTo = txtEmailTo.Text
            End With
        End If

        ' This is recorded before the boxes are filled, so the next selection change or OK click
        ' writes back into this template.
        m_iPrevEmail = lstEmail.SelectedIndex
        With m_aEmail(m_iPrevEmail)
            Dim arr() As String
            arr = .EmailFrom.Split("<")
            If arr.Length = 1 Then
                txtEmailFromName.Text = ""
                txtEmailFrom.Text = arr(0).Trim
            ElseIf arr.Length = 2 Then
                txtEmailFromName.Text = arr(0).Trim
                txtEmailFrom.Text = arr(1).Substring(0, arr(1).Length - 1)
            Else
                txtEmailFromName.Text = ""
                txtEmailFrom.Text = ""
            End If
            txtSubject.Text = .Subject
            txtBody.Text = .Body
            txtEmailTo.Text = .EmailTo
            ' Only ErrorReport and RequestService have ShowTo set, so only those two show the
            ' recipient label and box.
            lblEmailTo.Visible = .ShowTo
            txtEmailTo.Visible = .ShowTo
        End With
    End Sub

#Region "Validation of Time"

    ''' <summary>
    ''' On leaving the box, the time text is rewritten in 12-hour form. e.Cancel is never set, so
    ''' focus always moves on. The handlers for the other seven actual-time boxes do the same.
    ''' </summary>
    Private Sub txtAMActTime1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAMActTime1.Validating
        txtAMActTime1.Text = StringFormatVB.FormatTime12(txtAMActTime1.Text)
    End Sub

    Private Sub txtAMActTime2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAMActTime2.Validating
        txtAMActTime2.Text = StringFormatVB.FormatTime12(txtAMActTime2.Text)
    End Sub

    Private Sub txtAMActTime3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAMActTime3.Validating
        txtAMActTime3.Text = StringFormatVB.FormatTime12(txtAMActTime3.Text)
    End Sub

    Private Sub txtAMActTime7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAMActTime7.Validating
        txtAMActTime7.Text = StringFormatVB.FormatTime12(txtAMActTime7.Text)
    End Sub

    Private Sub txtAMActTime8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAMActTime8.Validating
        txtAMActTime8.Text = StringFormatVB.FormatTime12(txtAMActTime8.Text)
    End Sub

    Private Sub txtAMActTime6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAMActTime6.Validating
        txtAMActTime6.Text = StringFormatVB.FormatTime12(txtAMActTime6.Text)
    End Sub

    Private Sub txtAMActTime5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAMActTime5.Validating
        txtAMActTime5.Text = StringFormatVB.FormatTime12(txtAMActTime5.Text)
    End Sub

    Private Sub txtAMActTime4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAMActTime4.Validating
        txtAMActTime4.Text = StringFormatVB.FormatTime12(txtAMActTime4.Text)
    End Sub

#End Region


#Region "Context Menu Events"

    ''' <summary>
    ''' Replaces the current selection, or inserts at the caret, in the last-entered message box. If
    ''' no box has been entered, m_txtCur is Nothing, the exception is caught, and the click does
    ''' nothing. Every token item below works the same way with its own token.
    ''' </summary>
    Private Sub cmDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDate.Click
        Try
            m_txtCur.SelectedText = "<DATE>"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tracks this box as the target for context-menu tokens. Only txtAMMsgConfirm and txtBody take
    ''' part.
    ''' </summary>
    Private Sub txtAMMsgConfirm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAMMsgConfirm.Enter
        m_txtCur = txtAMMsgConfirm
    End Sub

    Private Sub txtBody_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBody.Enter
        m_txtCur = txtBody
    End Sub

    Private Sub cmTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmTime.Click
        Try
            m_txtCur.SelectedText = "<TIME>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmRequestDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmRequestDate.Click
        Try
            m_txtCur.SelectedText = "<REQUESTDATE>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmRequestTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmRequestTime.Click
        Try
            m_txtCur.SelectedText = "<REQUESTTIME>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmRequestReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmRequestReason.Click
        Try
            m_txtCur.SelectedText = "<REQUESTREASON>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmCustomerNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmCustomerNumber.Click
        Try
            m_txtCur.SelectedText = "<CUSTNO>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmLocationNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmLocationNumber.Click
        Try
            m_txtCur.SelectedText = "<LOCNO>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmDispatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDispatch.Click
        Try
            m_txtCur.SelectedText = "<DISPATCH>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmUserEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmUserEmail.Click
        Try
            m_txtCur.SelectedText = "<USEREMAIL>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmUserPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmUserPassword.Click
        Try
            m_txtCur.SelectedText = "<USERPASSWORD>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmErrorMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmErrorMessage.Click
        Try
            m_txtCur.SelectedText = "<ERRORMESSAGE>"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmRequestAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmRequestAddress.Click
        Try
            m_txtCur.SelectedText = "<REQUESTADDRESS>"
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Focusing on every mouse press raises Enter, so m_txtCur points at this box before an item is
    ''' picked from its context menu.
    ''' </summary>
    Private Sub txtAMMsgConfirm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAMMsgConfirm.MouseDown
        txtAMMsgConfirm.Focus()
    End Sub

    ''' <summary>
    ''' Same as for txtAMMsgConfirm: the focus sets m_txtCur to txtBody before a token is inserted.
    ''' </summary>
    Private Sub txtBody_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBody.MouseDown
        txtBody.Focus()
    End Sub

    ''' <summary>
    ''' Opens the help topic for this dialog by its title string.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Front Office Preferences")
    End Sub

    ''' <summary>
    ''' Needs m_objProperties from LoadFields. When the account package value equals 4, the
    ''' invoice-history option is relabelled to cover paying open invoices as well.
    ''' </summary>
    Private Sub frmSetupFrontOffice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propAcctPackageInt) = 4 Then
            cbInvoiceHistory.Text = "View and pay open invoices"
        End If

    End Sub
End Class
