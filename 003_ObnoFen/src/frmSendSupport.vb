''' <summary>
''' Gathers what support needs: the customer number, the company, the contact, the problem and,
''' if chosen, a backup of the company database. They are written to a support folder under the
''' application data folder (Support\customer number), ready for support to collect; the vendor's
''' upload service itself isn't part of these files.
''' </summary>
Friend Class frmSendSupport
    Inherits System.Windows.Forms.Form

    Private m_objProperties As ESCProperties
    Public RENBEDORCustomerNumber As String = ""

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If txtProblem.Text.Trim.Length = 0 Then
            ShowMessageBox("Please describe the problem.", MsgBoxStyle.Exclamation, "Send Data to Support")
            txtProblem.Focus()
            Return
        End If
        BeginWaitCursor()
        Try
            Dim szFolder As String = IO.Path.Combine(ApplicationDataPath(), "Support", RENBEDORCustomerNumber)
            IO.Directory.CreateDirectory(szFolder)
            Dim objConn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Customer number: " & RENBEDORCustomerNumber)
            sb.AppendLine("Company: " & m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyName))
            sb.AppendLine("Database: " & objConn.DefaultDatabase)
            sb.AppendLine("Contact: " & txtName.Text.Trim & "  " & txtPhone.Text.Trim & "  " & txtEmail.Text.Trim)
            sb.AppendLine("Sent: " & Now.ToString("yyyy-MM-dd HH:mm"))
            sb.AppendLine()
            sb.AppendLine(txtProblem.Text.Trim)
            IO.File.WriteAllText(IO.Path.Combine(szFolder, "Problem.txt"), sb.ToString)
            If chkDatabase.Checked Then
                Dim szFile As String = IO.Path.Combine(szFolder, objConn.DefaultDatabase & ".bak")
                objConn.Execute("BACKUP DATABASE [" & objConn.DefaultDatabase.Replace("]", "]]") & "] TO DISK = '" & SQLStr(szFile) & "' WITH INIT")
            End If
            EndWaitCursor()
            ShowMessageBox("The support information has been saved in " & szFolder & ".", MsgBoxStyle.Information, "Send Data to Support")
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            EndWaitCursor()
            ShowMessageBox("Unable to send the data: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
