Partial Public Class frmAccountManageLogin
    Inherits System.Windows.Window


    Private m_LicenseInfo As MainWebService.LicenseInformation120059 = Nothing
    ''' <summary>
    ''' Set only after a successful login, so the caller can reuse the password for later service
    ''' calls.
    ''' </summary>
    Public Property PasswordLogin() As String


#Region "Properties"


    Public Property LicenseInfo() As MainWebService.LicenseInformation120059
        Get
            Return m_LicenseInfo
        End Get
        Set(ByVal value As MainWebService.LicenseInformation120059)
            m_LicenseInfo = value
            ' Prefills the email box; the value must not be Nothing, because its Email is read at
            ' once.
            Email.Text = m_LicenseInfo.Email
        End Set
    End Property


#End Region


#Region "Main Form Events"


    Private Sub button1_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles button1.Click
        Dim SaveCursor As System.Windows.Input.Cursor = Cursor

        Cursor = System.Windows.Input.Cursors.Wait

        Try
            Dim MW As New MainWebService.MainWebService120059SoapClient()


            ' Allows the service call up to five minutes before it times out.
            MW.InnerChannel.OperationTimeout = New TimeSpan(0, 5, 0)
            m_LicenseInfo = MW.GetLicenseInformation("YOUR-APP-KEY", Email.Text, Password.Password)
            ' The service reports a rejected login through ErrorDescription, not through an
            ' exception; the license is cleared and the window stays open for another try.
            If Not String.IsNullOrEmpty(m_LicenseInfo.ErrorDescription) Then
                MsgBox(m_LicenseInfo.ErrorDescription, MsgBoxStyle.Exclamation, "Error Loggin In")
                m_LicenseInfo = Nothing
            Else
                ' The password is recorded before the dialog closes with success, so the caller
                ' can read both PasswordLogin and LicenseInfo afterwards.
                PasswordLogin = Password.Password
                DialogResult = True
                Close()
            End If
        Catch ex As Exception
            ' Clearing the license on a failed call stops a caller from reading stale information.
            m_LicenseInfo = Nothing
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        Cursor = SaveCursor
    End Sub

    Private Sub Window_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Puts the caret in the email box each time the window is activated.
        Email.Focus()
    End Sub


#End Region


#Region "Button Events"


    Private Sub Button2_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Button2.Click
        ' Tells the caller the login was cancelled.
        DialogResult = False
        Close()
    End Sub


#End Region

#Region "TextBlock Events"


    Private Sub TextBlock1_MouseUp(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs) Handles TextBlock1.MouseUp
        Dim SaveCursor As System.Windows.Input.Cursor = Cursor

        Cursor = System.Windows.Input.Cursors.Wait

        Try
            Dim MW As New MainWebService.MainWebService120059SoapClient()


            MW.InnerChannel.OperationTimeout = New TimeSpan(0, 5, 0)
            ' Asks the service to email the password for whatever address is in the box; only the
            ' exact reply "Success" counts as done.
            Dim vRet As String = MW.RecoverLicensePassword("YOUR-APP-KEY", Email.Text)
            If vRet = "Success" Then
                MsgBox("The password has been emailed to the specified email address.", MsgBoxStyle.Information, "OK")
            Else
                MsgBox("The password could not be retrieved: " & vRet, MsgBoxStyle.Exclamation, "OK")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        Cursor = SaveCursor
    End Sub


#End Region


End Class
