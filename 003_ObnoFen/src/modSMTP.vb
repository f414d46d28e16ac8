''' <summary>
''' Sends a plain-text email, optionally cutting the body into pieces of iSplitSize characters. Each
''' piece goes out as its own message, with the same recipients, subject and attachments. The first
''' failed send shows a message box and stops the remaining pieces.
''' </summary>
Public Module modSMTP

    '***************************************************************************************
    '''<Summary>
    ''' Sends an email using the specified SMTP server.
    '''</Summary>
    ''' <param name="szSMTPServer">SMTP server</param>
    ''' <param name="szTo">Send to email address</param>
    ''' <param name="szFrom">From email address</param>
    ''' <param name="szSubject">Email subject line</param>
    ''' <param name="szBody">Body of message to be sent</param>
    Public Function SendEmailSMTP(ByVal szSMTPServer As String, ByVal szTo As String, ByVal szFrom As String, _
        ByVal szSubject As String, ByVal szBody As String, Optional ByVal szCC As String = "", _
        Optional ByVal szBCC As String = "", Optional ByVal szSMTPUsername As String = "", _
        Optional ByVal szSMTPPassword As String = "", Optional ByVal AttachmentFiles As ArrayList = Nothing, _
    Optional ByVal iSplitSize As Long = 0) As Boolean
        Dim lX As Integer
        Dim szLine As String
        Dim objStringCol As New System.Collections.Specialized.StringCollection
        Dim objMailMessage As System.Net.Mail.MailMessage

        ' An empty body becomes a single space, so the loop still produces one message.
        If szBody.Length = 0 Then szBody = " "

        'Start with just simple text message
        Do While szBody.Length > 0
            ' A split size of zero means no split. With a size of 1000, a body of 2500 characters
            ' gives pieces of 1000, 1000 and 500. A body of exactly 1000 gives a single piece,
            ' since the remainder is empty and the loop ends.
            If szBody.Length < iSplitSize Or iSplitSize = 0 Then
                objStringCol.Add(szBody)
                Exit Do
            Else
                objStringCol.Add(szBody.Substring(0, CInt(iSplitSize)))
            End If
            szBody = szBody.Substring(CInt(iSplitSize))
        Loop


        For Each szLine In objStringCol
            objMailMessage = New System.Net.Mail.MailMessage

            'Set properties on MailMessage
            With objMailMessage
                .To.Add(szTo)
                .From = New System.Net.Mail.MailAddress(szFrom)
                .Subject = szSubject
                .Body = szLine
                If szCC <> "" Then
                    .CC.Add(szCC)
                End If
                If szBCC <> "" Then
                    .Bcc.Add(szBCC)
                End If
                If AttachmentFiles IsNot Nothing Then
                    'Be sure the file exists
                    For lX = 0 To AttachmentFiles.Count - 1
                        ' A file is attached only when Dir finds it. Missing files are skipped
                        ' silently, and every piece carries the attachments again.
                        If Dir(CStr(AttachmentFiles.Item(CInt(lX))), FileAttribute.Normal).Length > 0 Then
                            .Attachments.Add(New System.Net.Mail.Attachment(CStr(AttachmentFiles.Item(CInt(lX)))))
                        End If

                    Next
                End If
            End With

            Try
                Dim objSMTP As New System.Net.Mail.SmtpClient(szSMTPServer)
                ' Credentials are set only when a username is given; otherwise the client sends
                ' without them.
                If szSMTPUsername.Length > 0 Then objSMTP.Credentials = New System.Net.NetworkCredential(szSMTPUsername, szSMTPPassword)
                objSMTP.Send(objMailMessage)

            Catch ex As Exception
                Try
                    ' Any error from showing the message box itself is swallowed, so the function
                    ' still returns False.
                    modUtilsBase.ShowMessageBox("Unable to send email message using server " & szSMTPServer & ":" & ex.Message & " " & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ""), _
                        MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Mail Error")
                Catch exc As Exception
                    ' Do Nothing
                End Try
                ' Pieces sent before the failure are not recalled.
                Return False
            End Try
        Next szLine
        ' This is reached only after every piece has been sent.
        Return True
    End Function
End Module
