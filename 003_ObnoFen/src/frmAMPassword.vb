' Lets an administrator set, clear or regenerate an account's password and admin flag, and email
' the password to the account's address. Before showing the form, a caller passes settings through
' SetProperties and fills FromEmail, Subject, Body, EmailAddress, Password and Security. Password
' and Security read back only what was captured at the last OK click. In the Security text, the
' first character is the admin flag. Mail server, port, credentials, SSL and StartTLS come from
' the shared ESCProperties object, so it must be set before sending.
Imports SolveTia

Friend Class frmAMPassword
	Private m_Prop As ESCProperties
	Private m_szPassword As String
	Private m_szSecurity As String
	Private m_szFromEmail As String
	Private m_szSubject As String
	Private m_szBody As String
	''' <summary>
	''' Raised while the Security setter changes the checkbox, so chkAdmin_CheckedChanged does not
	''' treat that change as a user edit and enable OK.
	''' </summary>
	Private m_bWorking As Boolean

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	''' <summary>
	''' Keeps the reference; the send handler reads its mail settings from it at click time.
	''' </summary>
	Public Sub SetProperties(ByRef Prop As ESCProperties)
		m_Prop = Prop
	End Sub
	Public WriteOnly Property FromEmail() As String
		Set(ByVal Value As String)
			m_szFromEmail = Value
		End Set
	End Property
	Public WriteOnly Property Subject() As String
		Set(ByVal Value As String)
			m_szSubject = Value
		End Set
	End Property
	Public WriteOnly Property Body() As String
		Set(ByVal Value As String)
			m_szBody = Value
		End Set
	End Property
	Public WriteOnly Property EmailAddress() As String
		Set(ByVal Value As String)
			Me.txtEmail.Text = Value
		End Set
	End Property
	''' <summary>
	''' The getter returns what the last OK click saved, not the text box, so reading it before OK
	''' gives Nothing or the earlier value; the setter only fills the text box.
	''' </summary>
	Public Property Password() As String
		Get
			Return m_szPassword
		End Get
		Set(ByVal Value As String)
			Me.txtPassword.Text = Value
		End Set
	End Property
	''' <summary>
	''' Only the first character decides the checkbox: text starting with "1" checks it, and any
	''' other text, or an empty string, clears it. For example, "0111" clears it.
	''' </summary>
	Public Property Security() As String
		Get
			Return m_szSecurity
		End Get
		Set(ByVal Value As String)
			m_bWorking = 1
			If Value = "" Then
				Me.chkAdmin.Checked = 0
			Else
				If Value.Length > 0 Then
					If Value.Substring(0, 1) = "1" Then
						Me.chkAdmin.Checked = 1
					Else
						Me.chkAdmin.Checked = 0
					End If
				Else
					Me.chkAdmin.Checked = 1
				End If
			End If
			m_bWorking = 0
		End Set
	End Property
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		m_szPassword = Me.txtPassword.Text

		'user doest have a password
		m_szSecurity = ""
		' An empty password leaves Security empty, so no admin flag is kept for a user without a
		' password. Otherwise the result is "1" (admin checked) or "0", followed by a fixed run of
		' zeros.
		If m_szPassword.Length > 0 Then
			If Me.chkAdmin.Checked Then
				m_szSecurity = m_szSecurity & "1"
			Else
				m_szSecurity = m_szSecurity & "0"
			End If
			m_szSecurity = m_szSecurity & "0000000000000000000000000000000000000000000000000"
		End If
	End Sub

	Private Sub btnDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisable.Click
		' After this, an OK click stores an empty password and an empty Security string.
		txtPassword.Text = ""
		chkAdmin.Checked = 0
		btnOK.Enabled = 1
		btnOK.Focus()
	End Sub

	Private Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
		' Default GUID text begins with eight hex digits, so the first seven give a random hex
		' password such as "3f2a9c1"; it is kept only if OK is then clicked.
		Dim szGuid As String = Guid.NewGuid.ToString

		Me.txtPassword.Text = szGuid.Substring(0, 7)

		btnOK.Enabled = 1
		btnOK.Focus()
	End Sub

	Private Sub chkAdmin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdmin.CheckedChanged
		If m_bWorking = 0 Then
			btnOK.Enabled = 1
		End If
	End Sub

       Private Sub btnSendPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendPassword.Click
           Dim o As SolveTia.ISMTP
           ' Each placeholder is replaced by the current short date or time or by a text box
           ' value, so the mail carries the password now on screen even if OK has not been
           ' clicked.
           Dim szBody As String = m_szBody
           szBody = szBody.Replace("<DATE>", Format(Now, "Short Date"))
           szBody = szBody.Replace("<TIME>", Format(Now, "Short Time"))
           szBody = szBody.Replace("<USEREMAIL>", Me.txtEmail.Text)
           szBody = szBody.Replace("<USERPASSWORD>", Me.txtPassword.Text)

           If m_Prop.Value(ESCProperties.eProperties.propSMTPUseStartTLS) = True Then
               o = New SolveTia.SMTP
           Else
               o = New SMTP
           End If

           o.LoginMethod = m_Prop.Value(ESCProperties.eProperties.propSMTPLoginMethod)
           o.UseSSL = m_Prop.Value(ESCProperties.eProperties.propSMTPUseSSL)
           o.UseStartTLS = m_Prop.Value(ESCProperties.eProperties.propSMTPUseStartTLS)

           ' On a failed logon, the error description is shown and nothing is sent.
           If o.Logon(m_Prop.Value(ESCProperties.eProperties.propSMTPServer), "", m_szFromEmail, m_Prop.Value(ESCProperties.eProperties.propSMTPServerUser), m_Prop.Value(ESCProperties.eProperties.propSMTPServerPW), m_Prop.Value(ESCProperties.eProperties.propSMTPPort)) = True Then
               o.AddRecipient(txtEmail.Text)
               o.Subject = m_szSubject
               o.Message = szBody
               If o.Send() = True Then
                   ShowMessageBox("The password has been sent successfully.", MsgBoxStyle.Information, "OK")
               Else
                   ShowMessageBox("Email was not sent successfully.  The error returned was: " & o.ErrorDescription, MsgBoxStyle.Exclamation, Nothing)
               End If
               ' Runs after both send outcomes, but only when logon succeeded.
               o.Logoff()
           Else
               ShowMessageBox("Could not logon to SMTP server.  The error returned was: " & o.ErrorDescription, MsgBoxStyle.Exclamation, Nothing)
           End If
       End Sub

       Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
           ShowHelp("Manage Front Office Account")
       End Sub
   End Class
