' Pulls dispatch emails from a POP mailbox set up in the shared properties object. For each
' message, it turns the dispatch.xml attachment into a job and a dispatch record, then reports the
' outcome per message in a results form. Callers set ConnectionObject and PropertiesObject, then
' call GetEmails (or GetEmailCount) to fill the shared POP object, then call ProcessEmails to walk
' the messages that object holds. Each outcome can be forwarded by SMTP to a processed address or
' an error address, and Close or Dispose releases the POP object.
Imports Dart.PowerTCP.Mail
Imports System.IO
Imports ADODB

''' <summary>
''' The fetch, count and process methods record failures in m_szErrorMessage instead of throwing, so
''' callers read ErrorMessage after a False or -1 result.
''' </summary>
Public Class AmericanHomeShield
    Implements IAmericanHomeShield

    ''' <summary>
    ''' Connection supplied by the caller. It is used for the customer lookups and handed to the
    ''' match form and to dispatch records; this class never opens or closes it.
    ''' </summary>
    Private m_Conn As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' Source of every server, port, credential, forward address and default value used here. Each
    ''' fetch, process and send path reads it, so it must be set before any of them runs.
    ''' </summary>
    Private m_Prop As ESCProperties = Nothing
    ''' <summary>
    ''' Cleared at the start of each fetch, process and send, so it only describes the latest
    ''' operation. SendEmail clears it too, so a forward during ProcessEmails replaces earlier text.
    ''' </summary>
    Private m_szErrorMessage As String = ""
    ''' <summary>
    ''' Defaults to the moment the object was created. It is copied onto each imported dispatch
    ''' record together with m_szLogonName.
    ''' </summary>
    Private m_dtLogonDate As Date = Now()
    Private m_szLogonName As String = ""
    ''' <summary>
    ''' Only GetEmails applies this value, as the mail client's AutoDelete; GetEmailCount always
    ''' fetches with deletion off.
    ''' </summary>
    Private m_bDeleteEmails As Boolean = False
    ''' <summary>
    ''' Created by the first fetch and reused afterwards. Its Messages list is what ProcessEmails
    ''' iterates, so it links the fetch and the processing until Close sets it back to Nothing.
    ''' </summary>
    Private m_objPopEmail As POP = Nothing

#Region "IAmericanHomeShield"
    ''' <summary>
    ''' Must be assigned before ProcessEmails, because the customer queries and the match form run
    ''' against it.
    ''' </summary>
    Public Property ConnectionObject() As SolveTia.DatabaseConnection Implements IAmericanHomeShield.ConnectionObject
        Get
            ConnectionObject = m_Conn
        End Get
        Set(ByVal value As SolveTia.DatabaseConnection)
            m_Conn = value
        End Set
    End Property

    Public Property PropertiesObject() As ESCProperties Implements IAmericanHomeShield.PropertiesObject
        Get
            PropertiesObject = m_Prop
        End Get
        Set(ByVal value As ESCProperties)
            m_Prop = value
        End Set
    End Property

    Public ReadOnly Property ErrorMessage() As String Implements IAmericanHomeShield.ErrorMessage
        Get
            ErrorMessage = m_szErrorMessage
        End Get
    End Property

    Public Property LogonDate() As DateTime Implements IAmericanHomeShield.LogonDate
        Get
            LogonDate = m_dtLogonDate
        End Get
        Set(ByVal value As DateTime)
            m_dtLogonDate = value
        End Set
    End Property

    Public Property LogonName() As String Implements IAmericanHomeShield.LogonName
        Get
            LogonName = m_szLogonName
        End Get
        Set(ByVal value As String)
            m_szLogonName = value
        End Set
    End Property

    Public Property DeleteEmails() As Boolean Implements IAmericanHomeShield.DeleteEmails
        Get
            DeleteEmails = m_bDeleteEmails
        End Get
        Set(ByVal value As Boolean)
            m_bDeleteEmails = value
        End Set
    End Property

    ''' <summary>
    ''' Only calls Close; because the POP object is recreated on demand, a later fetch still works.
    ''' </summary>
    Public Sub Dispose() Implements IAmericanHomeShield.Dispose
        Close()
    End Sub

    ''' <summary>
    ''' Connects with the stored mailbox settings and counts the waiting messages without deleting
    ''' any. Returns -1 when the mail client reports a failure, with the client's text in
    ''' ErrorMessage. Returns 0 when an exception is thrown (for example, when no properties object
    ''' is set), because the initial value is never replaced.
    ''' </summary>
    Public Function GetEmailCount() As Integer Implements IAmericanHomeShield.GetEmailCount
        Call BeginWaitCursor()
        GetEmailCount = 0
        m_szErrorMessage = ""
        Try
            ' Created only on first use, so repeated calls share one client and its settings are
            ' simply overwritten.
            If m_objPopEmail Is Nothing Then m_objPopEmail = New POP

            With m_objPopEmail
                .AutoDelete = False
                .AutoLogout = False
                ' Every setting is read and converted again on each call, so property changes take
                ' effect on the next fetch.
                .UseSSL = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSUseSSL))
                .UseStartTLS = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSUseStartTLS))
                .LoginMethod = IPOP.eLoginMethod.Clear
                .Server = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPopServer))
                .Port = CInt(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPOPPort))
                .User = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPopUser))
                Dim pwcryptkey As New EncryptString
                ' The stored password is decrypted only here, just before it is assigned to the
                ' client.
                .Password = pwcryptkey.Decrypt(CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPopPassword)))
                ' The client's GetEmails downloads the messages into .Messages, and the count is
                ' taken from the length of that array.
                If .GetEmails Then
                    Debug.WriteLine("Messages: " & .Messages.Length.ToString)
                    GetEmailCount = .Messages.Length
                Else
                    m_szErrorMessage = .ErrorMessage
                    GetEmailCount = -1
                End If
                ' Logs out explicitly because AutoLogout is off. ProcessEmails later reads the
                ' messages already held in .Messages.
                .Logout()
            End With
        Catch ex As Exception
            m_szErrorMessage = ex.Message
        End Try
        Call EndWaitCursor()
    End Function

    Public Function GetEmails() As Boolean Implements IAmericanHomeShield.GetEmails
        ' The license check runs before the wait cursor is shown, so this early return needs no
        ' cursor reset.
        If m_Prop.Value(ESCPropertiesBase.eProperties.propAHSLicensed) = False Then
            m_szErrorMessage = "The American Home Shield integration is not licensed, or you are not running the latest version of the connection server.  To correct this, make sure you are running the latest version of the Connection Server.  Stop and re-start the connection server and re-launch ESC.  If the problem persists, please contact melleLor to license the AHS integration."
            Return False
        End If


        Call BeginWaitCursor()
        GetEmails = False
        m_szErrorMessage = ""
        Try
            If m_objPopEmail Is Nothing Then m_objPopEmail = New POP

            With m_objPopEmail
                ' With DeleteEmails True, messages are removed on the server by the fetch. After
                ' that they exist only in this object's Messages, so calling Close before
                ' ProcessEmails discards them.
                .AutoDelete = m_bDeleteEmails
                .AutoLogout = False
                .UseSSL = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSUseSSL))
                .UseStartTLS = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSUseStartTLS))
                .LoginMethod = IPOP.eLoginMethod.Clear
                .Server = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPopServer))
                .Port = CInt(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPOPPort))
                .User = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPopUser))
                Dim pwcryptkey As New EncryptString
                .Password = pwcryptkey.Decrypt(CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSPopPassword)))
                ' Success requires both a successful download and a still-connected client;
                ' otherwise the client's own error text is reported.
                If .GetEmails() And .Connected Then
                    GetEmails = True
                Else
                    m_szErrorMessage = .ErrorMessage
                End If
                .Logout()
            End With
        Catch ex As Exception
            m_szErrorMessage = ex.Message
        End Try
        Call EndWaitCursor()
    End Function

    ''' <summary>
    ''' Walks the messages left by the last GetEmails call, imports each one and shows the results.
    ''' Returns True once the loop ends and the form or message box has been shown, even if
    ''' individual messages failed. With no prior fetch, m_objPopEmail is Nothing, the loop is
    ''' skipped and the user sees "No new emails".
    ''' </summary>
    Public Function ProcessEmails() As Boolean Implements IAmericanHomeShield.ProcessEmails
        ProcessEmails = False
        m_szErrorMessage = ""

        ' Counts the messages seen; zero after the loop selects the information box instead of the
        ' results form.
        Dim p As Integer = 0

        ' A single results form collects one row per message and is disposed in the Finally below.
        Dim frm As New frmAmericanHomeShieldResults
        With frm
            Try
                If Not m_objPopEmail Is Nothing Then
                    With m_objPopEmail
                        For Each objmessage As PopMessage In .Messages
                            p += 1

                            ' Per-message result fields. The number fields stay empty until their
                            ' step succeeds, so the results row shows how far the message got.
                            Dim szResult As String = ""
                            Dim szCustNo As String = ""
                            Dim szJobNo As String = ""
                            Dim szDispatchNo As String = ""

                            ' A message with no attachments at all is forwarded as an error
                            ' straight away.
                            If objmessage.Message.Attachments.Count > 0 Then
                                Try
                                    For Each objAttachment As AttachmentStream In objmessage.Message.Attachments()
                                        Dim blnFound As Boolean = False

                                        ' Names are compared trimmed and lower-cased, so "
                                        ' Dispatch.XML" also matches.
                                        If objAttachment.FileName.Trim.ToLower = "dispatch.xml" Then
                                            blnFound = True

                                            ' Each attachment is saved under a unique name
                                            ' (dispatch, a new GUID, .tmp) so saves never collide.
                                            ' These files are removed by the wildcard cleanup
                                            ' after each message.
                                            Dim szFile As String = ApplicationDataPath() & "\dispatch" & Guid.NewGuid.ToString & ".tmp"
                                            Try
                                                objAttachment.Save(szFile, True)

                                                Dim objDispatch As New clsAmericanHomeShieldDispatchXML
                                                ' After parsing, an automatic match is tried first.
                                                ' If it fails, a modal match form is shown and given
                                                ' the same dispatch object, and the CustNo and LocNo
                                                ' checked next are read from that object.
                                                If objDispatch.LoadXML(szFile) Then

                                                    'Try To Match
                                                    If FindCustomerMatch(objDispatch) = False Then
                                                        'Run the customer and location matching form
                                                        With New frmAmericanHomeShieldCustomerMatch
                                                            .ConnectionObject = m_Conn
                                                            .PropertiesObject = m_Prop
                                                            .DispatchXML = objDispatch
                                                            .ShowDialog()
                                                            .Dispose()
                                                        End With
                                                    End If

                                                    ' Both numbers must be non-empty. A failed or
                                                    ' abandoned match goes to the "not selected or
                                                    ' created" branch and the message is forwarded as an
                                                    ' error.
                                                    If objDispatch.CustNo <> "" And objDispatch.LocNo <> "" Then
                                                        'Create Job and Disptach

                                                        'Lets get the first and last name of the customer
                                                        Dim szFirstName As String = ""
                                                        ' The customer name is read only to build the job
                                                        ' name. If no customer row is found, both names stay
                                                        ' empty and szCustNo stays blank in the results row.
                                                        Dim szLastName As String = ""
                                                        With New SolveTia.Recordset
                                                            With CType(.Self, SolveTia.Recordset)
                                                                .Open("SELECT [FirstName], [LastName] FROM [Customer] WHERE [CustNo] = '" & SQLStr(objDispatch.CustNo) & "'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                                                If Not .EOF Then
                                                                    szFirstName = CStr(.Fields("FirstName").Value)
                                                                    szLastName = CStr(.Fields("LastName").Value)
                                                                    szCustNo = objDispatch.CustNo
                                                                End If
                                                                .Close()
                                                            End With
                                                        End With

                                                        ' Set only when a job is found or created; it gates
                                                        ' the dispatch step.
                                                        Dim blnProcess As Boolean = False

                                                        Dim objJob As New JobRecord
                                                        With objJob
                                                            .SetProperties(m_Prop)
                                                            ' The job name is the first 13 characters of "last
                                                            ' first" followed by the customer number. For
                                                            ' example, last "Abcdefghij" and first "Klmno" give
                                                            ' "Abcdefghij Kl", and customer 0012345 gives
                                                            ' "Abcdefghij Kl0012345". A short name like "Ab Cd"
                                                            ' is kept whole, giving "Ab Cd0012345".
                                                            Dim szJobNumber As String = Strings.Mid(szLastName & " " & szFirstName, 1, 13) & objDispatch.CustNo

                                                            ' An existing job with that name is reused, so later
                                                            ' dispatches for the same customer name and number
                                                            ' share one job.
                                                            If .Load(szJobNumber) = False Then
                                                                ' A new job is assigned to the default customer from
                                                                ' the properties, not to the matched customer; the
                                                                ' matched number appears only in the job name.
                                                                .CustNo = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSCustomer))
                                                                .JobName = szJobNumber
                                                                .Start = Now.Date
                                                                .JobID = Guid.NewGuid.ToString
                                                                .JobStatus = modJobEnum.JobStatusEnum.eStatusOpen
                                                                .JobNotes = "** Job added during American Home Shield Import on " & Now.ToString & " **"
                                                                .Inactive = False

                                                                ' Validate runs before Save. Either failure records
                                                                ' the job's error text and forwards the message, and
                                                                ' no dispatch is created.
                                                                If .Validate Then
                                                                    If .Save Then
                                                                        szJobNo = szJobNumber
                                                                        blnProcess = True
                                                                    Else
                                                                        szResult = "Unable to save Job Data.  Error:" & .ErrorDescription
                                                                        If (ForwardError(objmessage, szResult)) Then
                                                                            szResult &= "  Fowarded to error email."
                                                                        Else
                                                                            szResult &= "  Ignored."
                                                                        End If
                                                                    End If
                                                                Else
                                                                    szResult = "Unable to validate Job Data.  Error:" & .ErrorDescription
                                                                    If (ForwardError(objmessage, szResult)) Then
                                                                        szResult &= "  Fowarded to error email."
                                                                    Else
                                                                        szResult &= "  Ignored."
                                                                    End If
                                                                End If
                                                            Else
                                                                szJobNo = szJobNumber
                                                                blnProcess = True 'Found the job
                                                            End If

                                                            ' The job record is disposed whether or not the save
                                                            ' worked.
                                                            .Dispose()
                                                        End With

                                                        If blnProcess Then
                                                            'Create Dispatch

                                                            'Check to see if we have already loaded this Dispatch
                                                            With New DispatchRecord
                                                                ' Loading by the incoming dispatch number detects a
                                                                ' repeat import; an existing dispatch is never
                                                                ' overwritten and the message is forwarded as an
                                                                ' error.
                                                                .SetConnection(m_Conn)
                                                                .SetProperties(m_Prop)
                                                                If .Load(objDispatch.Dispatch) Then
                                                                    'already loaded, ignore
                                                                    szResult = "Error. Dispatch " & objDispatch.Dispatch & " already exists in the system."

                                                                    If (ForwardError(objmessage, szResult)) Then
                                                                        szResult &= "  Fowarded to error email."
                                                                    Else
                                                                        szResult &= "  Ignored."
                                                                    End If

                                                                Else
                                                                    'Import
                                                                    .Dispatch = objDispatch.Dispatch
                                                                    ' The dispatch is tied to the matched customer and
                                                                    ' location and to the job found or created above.
                                                                    ' The incoming dispatch number is also stored as
                                                                    ' PurchaseOrder.
                                                                    .Customer = objDispatch.CustNo
                                                                    .Location = objDispatch.LocNo
                                                                    .Job = szJobNo
                                                                    ' Priority is cut to its first 6 characters, and
                                                                    ' Zone takes the first 5 characters of the ZIP, so
                                                                    ' "12345-6789" becomes "12345".
                                                                    .Priority = Mid(objDispatch.Priority, 1, 6)
                                                                    .ReceivedDate = Now.Date
                                                                    .ReceivedTime = Now.ToShortTimeString
                                                                    .ReceivedBy = "AHS"
                                                                    .LogonDate = m_dtLogonDate
                                                                    .LogonName = m_szLogonName
                                                                    .Zone = Mid(objDispatch.Zip, 1, 5)
                                                                    .Terms = "AHS"
                                                                    .AHSDispatch = True
                                                                    .PurchaseOrder = objDispatch.Dispatch

                                                                    'Fill the notes with the rest of the data
                                                                    Dim notes As New System.Text.StringBuilder
                                                                    ' The notes begin with the incoming notes, then
                                                                    ' labelled lines for dispatch ID, type and the three
                                                                    ' service fee amounts formatted as currency. Contact
                                                                    ' phones follow when there are any, and a
                                                                    ' timestamped import marker ends the text.
                                                                    notes.Append(objDispatch.DispatchNotes)
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append("Dispatch ID:")
                                                                    notes.Append(objDispatch.Dispatch)
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append("AHS Dispatch Type:")
                                                                    notes.Append(objDispatch.DispatchType)
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append("Service Fee Amount:")
                                                                    notes.Append(Format(objDispatch.ServiceFeeAmount, "Currency"))
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append("Service Fee Open Amount:")
                                                                    notes.Append(Format(objDispatch.ServiceFeeOpenAmount, "Currency"))
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append("Service Fee Paid Amount:")
                                                                    notes.Append(Format(objDispatch.ServiceFeePaidAmount, "Currency"))
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append(vbCrLf)
                                                                    If objDispatch.DispatchPhoneCount > 0 Then
                                                                        notes.Append("Contract Contact Information:")
                                                                        notes.Append(vbCrLf)
                                                                        ' Phone labels and numbers are read as pairs by
                                                                        ' index, from 0 to DispatchPhoneCount - 1.
                                                                        For I As Integer = 0 To objDispatch.DispatchPhoneCount - 1
                                                                            notes.Append(objDispatch.DispatchPhoneLabel(I))
                                                                            notes.Append(": ")
                                                                            notes.Append(objDispatch.DispatchPhone(I))
                                                                            notes.Append(vbCrLf)
                                                                        Next
                                                                        notes.Append(vbCrLf)
                                                                    End If
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append(vbCrLf)
                                                                    notes.Append("** Dispatch added during American Home Shield Import on ")
                                                                    notes.Append(Now.ToString)
                                                                    notes.Append(" **")

                                                                    .Notes = notes.ToString()

                                                                    ' A single tech line with counter 001 is added. It
                                                                    ' uses the default tech and status from the
                                                                    ' properties, and the dispatch's date and time as
                                                                    ' the promised date and time.
                                                                    Dim objTech As New DispatchTech
                                                                    With objTech
                                                                        .Counter = "001"
                                                                        .Tech = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propDefTech))
                                                                        .PromisedDate = objDispatch.DispatchDate.ToShortDateString
                                                                        .TruePromisedTime = objDispatch.DispatchDate.ToShortTimeString
                                                                        .Status = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propDefStatus))
                                                                        .Dispatcher = "AHS"
                                                                        .Mobile = False
                                                                    End With
                                                                    'Save it
                                                                    .Techs.Add(objTech)
                                                                    ' After a successful save, the original message is
                                                                    ' forwarded to the processed address; the forward's
                                                                    ' result does not change the "Success" text.
                                                                    If .Validate Then
                                                                        If .Save Then
                                                                            szResult = "Success"
                                                                            szDispatchNo = objDispatch.Dispatch

                                                                            Call ForwardSuccess(objmessage)
                                                                        Else
                                                                            szResult = "Unable to save Dispatch Data.  Error:" & .ErrorDescription
                                                                            If (ForwardError(objmessage, szResult)) Then
                                                                                szResult &= "  Fowarded to error email."
                                                                            Else
                                                                                szResult &= "  Ignored."
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        szResult = "Invalid Dispatch Data.  Error:" & .ErrorDescription
                                                                        If (ForwardError(objmessage, szResult)) Then
                                                                            szResult &= "  Fowarded to error email."
                                                                        Else
                                                                            szResult &= "  Ignored."
                                                                        End If
                                                                    End If
                                                                End If
                                                            End With
                                                        End If
                                                    Else
                                                        szResult = "Customer and/or Location not selected or created."
                                                        If (ForwardError(objmessage, szResult)) Then
                                                            szResult &= "  Fowarded to error email."
                                                        Else
                                                            szResult &= "  Ignored."
                                                        End If
                                                    End If
                                                Else
                                                    szResult = "Unable to parse XML in DISPATCH.XML"
                                                    If (ForwardError(objmessage, szResult)) Then
                                                        szResult &= "  Fowarded to error email."
                                                    Else
                                                        szResult &= "  Ignored."
                                                    End If
                                                End If
                                            Catch ex As Exception
                                                ' Exceptions from saving, parsing, matching or
                                                ' record saves are caught here for each attachment,
                                                ' so one bad message does not stop the loop.
                                                szResult = "Error processing message.  Error:" & ex.Message
                                                If (ForwardError(objmessage, szResult)) Then
                                                    szResult &= "  Fowarded to error email."
                                                Else
                                                    szResult &= "  Ignored."
                                                End If
                                            End Try
                                        End If

                                        ' Raised for an attachment whose name is not dispatch.xml.
                                        ' Whether the forward succeeded decides if the text says
                                        ' Forwarded or Ignored.
                                        If blnFound = False Then
                                            If (ForwardError(objmessage, "No valid attachments")) Then
                                                szResult = "No valid attachments.  Forwarded to error email."
                                            Else
                                                szResult = "No valid attachments.  Ignored."
                                            End If
                                        End If
                                    Next
                                Catch
                                End Try
                            Else
                                ' ForwardError returns False when no error address or SMTP server
                                ' is configured, and that is reported as "Ignored".
                                If (ForwardError(objmessage, "No attachments")) Then
                                    szResult = "No attachments.  Forwarded to error email."
                                Else
                                    szResult = "No attachments.  Ignored."
                                End If
                            End If
                            ' One row per message is added, after all of its attachments are
                            ' handled.
                            frm.AddResult(objmessage, szResult, szCustNo, szJobNo, szDispatchNo)

                            Try
                                ' Deletes every dispatch*.tmp file in the application data folder
                                ' after each message, including leftovers from earlier runs;
                                ' failures are ignored.
                                Dim dirinfo As New System.IO.DirectoryInfo(ApplicationDataPath)
                                Dim files() As System.IO.FileInfo = dirinfo.GetFiles("dispatch*.tmp")
                                For Each file As System.IO.FileInfo In files
                                    file.Delete()
                                Next
                            Catch ex As Exception

                            End Try

                        Next
                    End With
                End If

                ' With no messages the results form is never shown, only an information box.
                If p = 0 Then
                    ShowMessageBox("No new emails", vbOKOnly + MsgBoxStyle.Information, "American Home Shield Import")
                Else
                    .ShowDialog()
                End If

                ' Reached only if nothing above threw. An exception leaves the result False and
                ' puts its text in ErrorMessage.
                ProcessEmails = True
            Catch ex As Exception
                m_szErrorMessage = ex.Message
            Finally
                ' The form is disposed on every path.
                .Dispose()
            End Try
        End With
    End Function

#End Region

#Region "Support Functions"
    ''' <summary>
    ''' Sends to the configured error address with "Unable to process: " plus the original subject.
    ''' The body is the error text, a blank line, then the original message text.
    ''' </summary>
    Private Function ForwardError(ByRef objmessage As PopMessage, ByVal szError As String) As Boolean
        Return SendEmail(CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSErrorForward)), "Unable to process: " & objmessage.Message.Subject, "Error:" & szError & vbCrLf & vbCrLf & objmessage.Message.Text)
    End Function
    ''' <summary>
    ''' Sends the original text unchanged to the configured processed address, with the subject
    ''' prefixed "Processed: ".
    ''' </summary>
    Private Function ForwardSuccess(ByRef objmessage As PopMessage) As Boolean
        Return SendEmail(CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSProcessedForward)), "Processed: " & objmessage.Message.Subject, objmessage.Message.Text)
    End Function

    ''' <summary>
    ''' Sends one plain email through the configured SMTP server. Without trying, it returns False
    ''' when the recipient is blank or no SMTP server is set, so both forwards are optional
    ''' settings.
    ''' </summary>
    Private Function SendEmail(ByVal szRecipient As String, ByVal szSubject As String, ByVal szBody As String) As Boolean
        m_szErrorMessage = ""

        If szRecipient.Trim = "" Then Return False
        If m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPServer) = "" Then Return False

        Dim blnSent As Boolean = False

        Try
            Dim objSMTP As SolveTia.ISMTP
            ' The StartTLS setting chooses which SMTP client class is created; both are used
            ' through the ISMTP members set below.
            If m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPUseStartTLS) = True Then
                objSMTP = New SolveTia.SMTP
            Else
                objSMTP = New SMTP
            End If
            With objSMTP
                .LoginMethod = CInt(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPLoginMethod))
                .UseSSL = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPUseSSL))
                .UseStartTLS = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPUseStartTLS))
                ' Logon takes the server and the sender name and address from the properties, plus
                ' the SMTP user, password and port. A failed logon returns False with the client's
                ' error text.
                If .Logon(CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPServer)), CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSEmailFromName)), CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propAHSEmailFromAddress)), CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPServerUser)), CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPServerPW)), CInt(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPPort))) = False Then
                    m_szErrorMessage = .ErrorDescription
                    Return False
                End If
                .Subject = szSubject
                .Message = szBody
                .AddRecipient(szRecipient)
                ' A file named dispatch.xml in the application data folder is attached whenever
                ' one exists there. The attachments saved during import use GUID-based .tmp names
                ' instead.
                If System.IO.File.Exists(ApplicationDataPath() & "\dispatch.xml") Then
                    .Attachments.Add(ApplicationDataPath() & "\dispatch.xml")
                End If
                If .Send() Then
                    m_szErrorMessage = .ErrorDescription
                Else
                    blnSent = True
                End If
                .Logoff()
            End With
        Catch ex As Exception
            ' Any exception returns False and keeps its message for ErrorMessage.
            m_szErrorMessage = ex.Message
        End Try

        Return blnSent
    End Function

    ''' <summary>
    ''' Looks for exactly one customer and location pair matching the dispatch address and, where
    ''' present, its first phone number. On success it writes CustNo and LocNo onto the dispatch
    ''' object and returns True.
    ''' </summary>
    Private Function FindCustomerMatch(ByRef objDispatchXML As clsAmericanHomeShieldDispatchXML) As Boolean
        'Try to find the customer match
        FindCustomerMatch = False

        If objDispatchXML.CustomerPhoneCount > 0 And objDispatchXML.LocationPhoneCount > 0 Then Return False

        'create the where for the join recordset
        Dim szWHERE As String = "WHERE Customer.CustNo <> '0000000'"
        ' Address1 is compared with either address line of the location, and customer number
        ' 0000000 is always excluded.
        szWHERE &= " AND (Location.[Add1] = '" & SQLStr(objDispatchXML.Address1.Trim) & "' or Location.[Add2] = '" & SQLStr(objDispatchXML.Address1.Trim) & "')"
        Dim szPHONE As String = ""
        ' Phone conditions use only the first phone in each list. Each number is formatted with
        ' FormatPhone and compared against all four phone columns.
        If objDispatchXML.CustomerPhoneCount > 0 Then szPHONE = "(Customer.[Phone1] = '" & SQLStr(FormatPhone(m_Prop, objDispatchXML.CustomerPhone(0))) & "' or Customer.[Phone2] = '" & SQLStr(FormatPhone(m_Prop, objDispatchXML.CustomerPhone(0))) & "' or Customer.[Phone3] = '" & SQLStr(FormatPhone(m_Prop, objDispatchXML.CustomerPhone(0))) & "' or Customer.[Phone4] = '" & SQLStr(FormatPhone(m_Prop, objDispatchXML.CustomerPhone(0))) & "'"

        ' The opening parenthesis is added by whichever phone group comes first and the closing
        ' one by whichever comes last. For example, a location phone alone gives
        ' "(Location.[Phone1] = '...' or ... Location.[Phone4] = '...')".
        If objDispatchXML.LocationPhoneCount > 0 Then
            If szPHONE.Length = 0 Then
                szPHONE &= "("
            Else
                szPHONE &= " OR "
            End If
            szPHONE &= "Location.[Phone1] = '" & SQLStr(FormatPhone(m_Prop, objDispatchXML.LocationPhone(0))) & "' or Location.[Phone2] = '" & SQLStr(FormatPhone(m_Prop, objDispatchXML.LocationPhone(0))) & "' or Location.[Phone3] = '" & SQLStr(FormatPhone(m_Prop, objDispatchXML.LocationPhone(0))) & "' or Location.[Phone4] = '" & SQLStr(FormatPhone(m_Prop, objDispatchXML.LocationPhone(0))) & "')"
        Else
            If szPHONE.Length > 0 Then szPHONE &= ")"
        End If

        ' With no phones at all, only the address filter applies.
        If szPHONE.Length > 0 Then
            szWHERE &= " AND " & szPHONE
        End If

        With New SolveTia.Recordset
            Try
                With CType(.Self, SolveTia.Recordset)
                    .Open("SELECT Customer.CustNo, LocNo FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo " & szWHERE, m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' Exactly one row must match. Zero or several rows return False, and the
                    ' caller then falls back to the manual match form.
                    If .EOF = False And .RecordCount = 1 Then
                        objDispatchXML.CustNo = CStr(.Fields("CustNo").Value)
                        objDispatchXML.LocNo = CStr(.Fields("LocNo").Value)
                        FindCustomerMatch = True
                    End If
                End With
            Catch ex As Exception
                ' Query errors are shown to the user and return False rather than propagating.
                ShowMessageBox("Error looking for a match.  Error:" & ex.Message, MsgBoxStyle.Critical, "Error")
            Finally
                ' The recordset is closed on every path.
                .Close()
            End Try
        End With
    End Function
#End Region

    ''' <summary>
    ''' Disposes the POP client and clears the field, so the next fetch creates a fresh one. Any
    ''' fetched messages not yet processed are discarded, and errors during disposal are ignored.
    ''' </summary>
    Public Sub Close() Implements IAmericanHomeShield.Close
        If Not m_objPopEmail Is Nothing Then
            Try
                m_objPopEmail.Dispose()
                m_objPopEmail = Nothing
            Catch ex As Exception

            End Try
        End If

    End Sub

End Class
