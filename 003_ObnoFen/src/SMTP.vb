' Wraps a PowerTCP Smtp object to send one mail at a time. Callers first call Logon, which only
' stores the sender, credentials, server and port and sets the logged-in flag. They then fill
' Subject, Message, HTMLText or HTMLPath, the recipients and Attachments, and call Send. Send
' builds a MessageStream in fixed stages; a failing stage records an error description, sets
' ErrorNumber to -1 and returns False. After the stages it applies security, port and DSN
' settings, sends, and disposes the message and its attachment streams. Send does not clear the
' recipient arrays or the attachment list, so they carry over to the next message.
Imports System.ComponentModel
Imports Dart.PowerTCP.Mail

''' <summary>
''' define members of class for in-house emailing (SMTP)
''' </summary>
''' <remarks></remarks>
Public Class SMTP
    Implements SolveTia.ISMTP

    Dim varSubject As String = ""
    Dim varMessage As String = ""  'plain text alternative
    Dim varHTML As String = ""
    ''' <summary>
    ''' Each address array always ends with one empty slot. New sizes it to one element, and every
    ''' add writes into the last slot and then grows the array by one. After n addresses UBound is
    ''' n, and slots 0 to n-1 hold them.
    ''' </summary>
    Dim varAddress() As String    'recipients
    Dim varCC() As String
    Dim varBCC() As String

    Dim varSessionID As Integer = 0
    ''' <summary>
    ''' Set to -1 by any failing stage of Send and to the runtime error number by Logoff. Send does
    ''' not reset it after a success, so it keeps the last failure.
    ''' </summary>
    Dim iResult As Integer = 0   'error number
    Dim varErrDesc As String = ""   'error description
    Dim varMessageID As String = ""

    ''' <summary>
    ''' Set by Logon and cleared by Logoff. Send refuses to run while it is False.
    ''' </summary>
    Dim varLoggedIn As Boolean = False

    Dim m_ReadReceiptAddr As String = ""
    ''' <summary>
    ''' Accepts the server certificate only when it chains to a trusted root and its dates are
    ''' valid. Either check failing sets Accept back to False.
    ''' </summary>
    Private Sub objSMTP_CertificateReceived(ByVal sender As Object, ByVal e As Dart.PowerTCP.Mail.CertificateReceivedEventArgs) Handles objSMTP.CertificateReceived
        e.Accept = True
        If Not e.TrustedRoot Or Not e.ValidDate Then e.Accept = False
    End Sub

    ''' <summary>
    ''' send message already dimensioned and set
    ''' </summary>
    ''' <returns>true if successful</returns>
    ''' <remarks></remarks>
    Function Send() As Boolean Implements SolveTia.ISMTP.Send
        Dim fSend As Boolean = True
        ' Logon must have succeeded first. On this path fSend is never returned, so Send returns
        ' False, the default of its own return value; every later Exit Function in the stages
        ' works the same way.
        If Not varLoggedIn Then
            fSend = False
            varErrDesc = "SMTP not initialized"
            iResult = -1

            Exit Function
        End If

        Dim i As Integer

        Dim vMessage As MessageStream
        Try

            ' Body source order: HTMLText wins when set, and is read as bytes in the system
            ' default encoding with .\\ as the lookup path. Otherwise a blank HTMLPath gives an
            ' empty MessageStream, and a set HTMLPath gives one built from that path.
            If String.IsNullOrEmpty(m_szHTMLText) = False Then

                Dim vMessageStream As IO.Stream = New IO.MemoryStream(System.Text.Encoding.Default.GetBytes(m_szHTMLText))

                Dim oURILookup As String = ".\\"
                vMessage = New MessageStream(vMessageStream, oURILookup)
            ElseIf varHTML.Length = 0 Then
                vMessage = New MessageStream
            Else
                vMessage = New MessageStream(varHTML)
            End If

        Catch ex As Exception
            fSend = False
            varErrDesc = "Error creating message stream: " & ex.Message
            iResult = -1
            Exit Function
        End Try
        Try
            With vMessage
                .From = objSMTP.MailFrom
                    .Subject = varSubject
                    If Len(varMessage) > 0 Then .Text = varMessage

                    ' A blank text part is forced only when both Message and HTMLPath are empty.
                    ' This includes the case where only HTMLText supplies the body.
                    If (Len(varMessage) = 0 And Len(varHTML) = 0) Then ' if send email on html its adding the message text in also 
                        .Text = " "   'no html parts so far, can't send empty mail
                    End If
             End With

        Catch ex As Exception
            fSend = False
            varErrDesc = "Error setting From, Subject, or Text: " & ex.Message
            iResult = -1
            Exit Function
        End Try


        Try
            'add recipients to the mailaddress collection
            If UBound(varAddress) > 0 Then
                For i = 0 To UBound(varAddress) - 1
                    vMessage.To.Add(New MailAddress(varAddress(i)))
                Next i
            End If
        Catch ex As Exception
            fSend = False
            varErrDesc = "Error building recipient list: " & ex.Message
            iResult = -1
            Exit Function
        End Try

        Try
            'add CC's to the mailaddress collection
            If UBound(varCC) > 0 Then
                For i = 0 To UBound(varCC) - 1
                    vMessage.CC.Add(New MailAddress(varCC(i)))
                Next i
            End If
        Catch ex As Exception
            fSend = False
            varErrDesc = "Error building CC list: " & ex.Message
            iResult = -1
            Exit Function
        End Try

        Try
            'add BCC's to the mailaddress collection
            If UBound(varBCC) > 0 Then
                For i = 0 To UBound(varBCC) - 1
                    vMessage.BCC.Add(New MailAddress(varBCC(i)))
                Next i
            End If
        Catch ex As Exception
            fSend = False
            varErrDesc = "Error building BCC list: " & ex.Message
            iResult = -1
            Exit Function
        End Try
        Try

            'attach files
            If (_attachments.Count > 0) Then
                Dim ms As MimeAttachmentStream = Nothing
                For Each sAttachment As String In _attachments
                    ms = New MimeAttachmentStream(New IO.FileStream(sAttachment, IO.FileMode.Open))
                    vMessage.Attachments.Add(ms)
                    ms = Nothing
                Next
            End If
        Catch ex As Exception
            fSend = False
            varErrDesc = "Error attaching files: " & ex.Message
            iResult = -1
            Exit Function
        End Try


        Try
            ' Msg.tmp is reused on every Send, and this call comes before the read-receipt header
            ' and the Date are added.
            vMessage.Store(ApplicationDataPath() & "\Msg.tmp")    'create temp file
        Catch ex As Exception
            fSend = False
            varErrDesc = "Error initializing store path: " & ex.Message
            iResult = -1
            Exit Function
        End Try

        Try
            If m_ReadReceiptAddr.Length > 0 Then
                vMessage.Header.Add("Disposition-Notification-To:" & m_ReadReceiptAddr)
            End If
        Catch ex As Exception
            fSend = False
            varErrDesc = "Error adding read receipt to header: " & ex.Message
            iResult = -1
            Exit Function
        End Try

        With vMessage
            ' zz gives the signed hour offset as two digits and the literal 00 completes it, so an
            ' offset of minus five hours yields -0500. ddd and MMM follow the current culture.
            .Date = Format(Now, "ddd, dd MMM yyyy HH:mm:ss zz00")
        End With

        ' UseStartTLS matters only when UseSSL is True. UseSSL off gives security value 0, UseSSL
        ' alone gives 1, and UseSSL with UseStartTLS gives 2.
        If m_UseSSL Then
            If Not m_UseStartTLS Then
                objSMTP.Security = CType(1, Dart.PowerTCP.Mail.Security)
            Else
                objSMTP.Security = CType(2, Dart.PowerTCP.Mail.Security)
            End If
        Else
            objSMTP.Security = CType(0, Dart.PowerTCP.Mail.Security)
        End If
        Try
            ' DSN type and port are applied on every send. The port is whatever Logon last stored,
            ' or 0 if it never got a non-zero port.
            objSMTP.DSN.Type = CType(2, DSNType)
            objSMTP.ServerPort = m_iPort
            objSMTP.Send(vMessage)    'send message
        Catch ex As Exception
            ' A send failure does not exit, so the cleanup below still runs and False comes back
            ' through fSend.
            fSend = False
            varErrDesc = "Error sending: " & ex.Message
            iResult = -1
        End Try

        ' Attachment streams are disposed one by one before the message itself. A failure here
        ' only overwrites ErrorDescription and leaves the result alone, so Send can return True
        ' with a disposal message set.
        Try
            For i = 0 To vMessage.Attachments.Count - 1
                vMessage.Attachments(i).Dispose()
            Next
            vMessage.Attachments.Clear()
            vMessage.Dispose()
            vMessage = Nothing
        Catch ex As Exception
            varErrDesc = "Error disposing message: " & ex.Message

        End Try

        Return (fSend)
    End Function

    ''' <summary>
    ''' Starts each address array at one empty slot and creates the Smtp object. If creation fails,
    ''' a message box is shown and objSMTP stays Nothing.
    ''' </summary>
    Public Sub New()
        varLoggedIn = False

        _attachments = New List(Of String)
        ReDim varAddress(0)
        ReDim varCC(0)
        ReDim varBCC(0)

        varMessageID = ""
        Try
            objSMTP = New Dart.PowerTCP.Mail.Smtp   'create the smtp object

        Catch ex As Exception
            ShowMessageBox("The following error occurred while attempting to create the SMTP mail object: " & ex.Message, Microsoft.VisualBasic.MsgBoxStyle.Critical + Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub


    ''' <summary>
    '''msg body
    '''</summary>
    ''' <value>plain text message</value>
    ''' <returns>plain text message</returns>
    Public Property Message() As String Implements SolveTia.ISMTP.Message
        Get
            Return varMessage
        End Get
        Set(ByVal Value As String)
            varMessage = Value
        End Set
    End Property

    ''' <summary>
    ''' msg subject
    ''' </summary>
    '''<value>subject line</value>
    ''' <returns>subject line</returns>
    Public Property Subject() As String Implements SolveTia.ISMTP.Subject
        Get
            Return varSubject
        End Get
        Set(ByVal Value As String)
            varSubject = Value
        End Set
    End Property

    ''' <summary>
    ''' add recipient addresses
    ''' </summary>
    '''<value>smtp address of addressee</value>
    Public Sub AddRecipient(ByVal MailAddr As String) Implements SolveTia.ISMTP.AddRecipient
        ' A string with no semicolon is stored as given, untrimmed. With semicolons it is split,
        ' each piece is trimmed and empty pieces are dropped, so "A; ;B;" adds two addresses and
        ' moves UBound from 0 to 2.
        If InStr(MailAddr, ";") = 0 Then
            varAddress(UBound(varAddress)) = MailAddr
            ReDim Preserve varAddress(UBound(varAddress) + 1)
        Else
            Dim sAddrs() As String = MailAddr.Split(";")
            For i As Integer = 0 To sAddrs.Length - 1
                If sAddrs(i).Trim.Length > 0 Then
                    varAddress(UBound(varAddress)) = sAddrs(i).Trim
                    ReDim Preserve varAddress(UBound(varAddress) + 1)
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' add CC addresses
    ''' </summary>
    '''<value>smtp address of addressee</value>
    Public Sub AddCC(ByVal MailAddr As String) Implements SolveTia.ISMTP.AddCC
        ' Same splitting, trimming and trailing-slot rules as AddRecipient, applied to the CC
        ' array.
        If InStr(MailAddr, ";") = 0 Then
            varCC(UBound(varCC)) = MailAddr
            ReDim Preserve varCC(UBound(varCC) + 1)
        Else
            Dim sAddrs() As String = MailAddr.Split(";")
            For i As Integer = 0 To sAddrs.Length - 1
                If sAddrs(i).Trim.Length > 0 Then
                    varCC(UBound(varCC)) = sAddrs(i).Trim
                    ReDim Preserve varCC(UBound(varCC) + 1)
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' add BCC addresses
    ''' </summary>
    '''<value>smtp address of addressee</value>
    Public Sub AddBCC(ByVal MailAddr As String) Implements SolveTia.ISMTP.AddBCC
        ' Same splitting, trimming and trailing-slot rules as AddRecipient, applied to the BCC
        ' array.
        If InStr(MailAddr, ";") = 0 Then
            varBCC(UBound(varBCC)) = MailAddr
            ReDim Preserve varBCC(UBound(varBCC) + 1)
        Else
            Dim sAddrs() As String = MailAddr.Split(";")
            For i As Integer = 0 To sAddrs.Length - 1
                If sAddrs(i).Trim.Length > 0 Then
                    varBCC(UBound(varBCC)) = sAddrs(i).Trim
                    ReDim Preserve varBCC(UBound(varBCC) + 1)
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Paths of files to attach. Send opens each one in turn and does not empty the list
    ''' afterwards.
    ''' </summary>
    Private _attachments As List(Of String)
    Public Property Attachments As List(Of String) Implements SolveTia.ISMTP.Attachments
        Get
            Return _attachments
        End Get
        Set(ByVal value As List(Of String))
            _attachments = value
        End Set
    End Property
    ''' <summary>
    ''' error description
    ''' </summary>
    '''<value>current errordescription</value>
    ''' <returns>error description</returns>
    ''' <remarks>errors from send()</remarks>
    Public ReadOnly Property ErrorDescription() As String Implements SolveTia.ISMTP.ErrorDescription
        Get
            Return varErrDesc
        End Get
    End Property

    ''' <summary>
    ''' error number
    ''' </summary>
    '''<value>error num 0-> no error</value>
    ''' <returns>smtp-specific error number, 0 => no errors thus far</returns>
    ''' <remarks>set and returned errors from send()</remarks>
    Public ReadOnly Property ErrorNumber() As Integer
        Get
            ' Not part of ISMTP, so callers holding only the interface cannot read it. It is 0
            ' until a Send stage or Logoff fails.
            Return iResult
        End Get

    End Property

    ''' <summary>
    ''' logon process, prep for sending
    ''' </summary>
    ''' <param name="Server">mail host</param>
    ''' <param name="FromName">Name of outgoing mail sender for From field</param>
    ''' <param name="FromAddress">Address of outgoing mail sender for From field</param>
    ''' <param name="UserID">mail username</param>
    ''' <param name="UserPassword">mail password</param>
    ''' <returns>true if successful</returns>
    Public Function Logon(ByVal Server As String, ByVal FromName As String _
     , ByVal FromAddress As String _
     , ByVal UserID As String, ByVal UserPassword As String, Optional ByVal Port As Integer = Nothing) As Boolean Implements SolveTia.ISMTP.Logon
        Dim fLogOn As Boolean

        Try


            ' Closes any earlier session first, so calling Logon again resets the connection
            ' before the new settings are applied.
            Logoff()

            ' With a display name the address is built as Name <address>; otherwise the bare
            ' address is used. An invalid address throws here, so Logon returns False with the
            ' message in ErrorDescription.
            If Len(FromName) = 0 Then
                objSMTP.MailFrom = New MailAddress(FromAddress)
            Else
                objSMTP.MailFrom = New MailAddress(FromName & " <" & FromAddress & ">")
            End If
            objSMTP.Username = UserID
            objSMTP.Password = UserPassword
            objSMTP.Server = Server
            ' Port defaults to Nothing, which is 0 for an Integer, so passing 0 or omitting the
            ' port keeps the previously stored m_iPort.
            If Port <> Nothing Then
                m_iPort = Port
            End If
            varLoggedIn = True
            fLogOn = True
        Catch ex As Exception
            varErrDesc = ex.Message
            fLogOn = False
        End Try
        Return (fLogOn)
    End Function

    ''' <summary>
    '''logout, closes the smtp connection and clears the logged-in flag
    ''' </summary>
    Public Sub Logoff() Implements SolveTia.ISMTP.LogOff
        ' Errors from Close are recorded in ErrorNumber and ErrorDescription instead of being
        ' raised. varLoggedIn then stays True, because the assignment after Close is skipped.
        On Error GoTo ErrorTrap
        If varLoggedIn = True Then
            objSMTP.Close()
            varLoggedIn = False
        End If
        Exit Sub
ErrorTrap:
        iResult = Err.Number
        varErrDesc = Err.Description
        Err.Number = 0
    End Sub

    ''' <summary>
    ''' html body, if any
    ''' </summary>
    ''' <value>HTML file path</value>
    ''' <returns>full path to message html file</returns>
    Public Property HTMLPath() As String Implements SolveTia.ISMTP.HTMLPath
        Get
            ' Used by Send only when HTMLText is empty.
            Return varHTML
        End Get
        Set(ByVal Value As String)
            varHTML = Value
        End Set
    End Property
    ''' <summary>
    ''' Raw HTML body, which takes precedence over HTMLPath in Send.
    ''' </summary>
    Private m_szHTMLText As String = ""
    Public Property HTMLText() As String Implements SolveTia.ISMTP.HTMLText
        Get
            Return (m_szHTMLText)
        End Get
        Set(ByVal Value As String)
            m_szHTMLText = Value
        End Set
    End Property
    Public Sub Dispose() Implements SolveTia.ISMTP.Dispose

        ' After this objSMTP is Nothing, so Logon, Send and LoginMethod can no longer be used on
        ' this instance.
        objSMTP.Dispose()
        objSMTP = Nothing
    End Sub


    ''' <summary>
    ''' Hidden from IntelliSense. When non-empty, Send adds a Disposition-Notification-To header
    ''' carrying this address.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property ReadReceiptAddress() As String Implements SolveTia.ISMTP.ReadReceiptAddress
        Get
            Return (m_ReadReceiptAddr)
        End Get
        Set(ByVal value As String)
            m_ReadReceiptAddr = value
        End Set
    End Property

    Private WithEvents objSMTP As Dart.PowerTCP.Mail.Smtp

    Private m_UseSSL As Boolean = False

    Private m_UseStartTLS As Boolean = False

    Public Property UseSSL As Boolean Implements SolveTia.ISMTP.UseSSL
        Get
            Return m_UseSSL
        End Get
        Set(value As Boolean)
            m_UseSSL = value
        End Set
    End Property

    Public Property UseStartTLS As Boolean Implements SolveTia.ISMTP.UseStartTLS
        Get
            Return m_UseStartTLS
        End Get
        Set(value As Boolean)
            m_UseStartTLS = value
        End Set
    End Property

    ''' <summary>
    ''' Stored by Logon only for a non-zero port, and applied to ServerPort on each Send.
    ''' </summary>
    Private m_iPort As Integer = 0

    Public Property LoginMethod As Integer Implements SolveTia.ISMTP.LoginMethod
        Get
            ' Passed straight through to the Smtp object, so the value survives repeated Logon
            ' calls.
            Return objSMTP.LoginMethod
        End Get
        Set(value As Integer)
            objSMTP.LoginMethod = value
        End Set
    End Property
End Class
