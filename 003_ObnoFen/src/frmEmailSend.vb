' Lets the user compose one e-mail and send it over SMTP, using the server settings that Setting
' reads. The caller fills the form through its Set and Add methods and properties, shows it, and
' afterwards reads EmailSent and SendAll. SendEmail checks the To, CC and BCC lists, logs on, adds
' each recipient and attachment, sends the body control's Text, and saves the body to
' SaveFileAfterSend only when the send succeeded. Templates are XML files holding a Subject
' attribute and an RTF body, kept per user and per source, and a Default.txt names the default;
' the user's own folder is searched before the public one.
Imports System.IO

''' <summary>
''' Writes and sends one e-mail through the company's SMTP server (System Setup): From (set by the
''' caller, else the company's sales address), To (typed, or picked from the addresses the caller
''' offers), CC, BCC, subject, a rich-text body and attachments. Templates keep a subject and body
''' per source (customer, purchase order …), for the user alone or for everyone, one of them the
''' default. EmailSent tells the caller whether the message went.
''' </summary>
Public Class frmEmailSend

    ''' <summary>
    ''' Used only when Setting has to load the properties itself.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Loaded on first use by Setting when no caller supplied it.
    ''' </summary>
    Private m_objProperties As ESCProperties
    Private m_szLogonName As String = ""
    Private m_szSource As String = ""
    Private m_szFromName As String = ""
    Private m_szFromEmail As String = ""
    Private m_szSaveFileAfterSend As String = ""
    ''' <summary>
    ''' Reset at the start of each SendEmail; true only after Send reports success.
    ''' </summary>
    Private m_bSent As Boolean
    Private m_bSendAll As Boolean
    ''' <summary>
    ''' Maps the display text in the To list to its address. A repeated display text overwrites the
    ''' address and is added to the combo again.
    ''' </summary>
    Private m_ToAddresses As New Dictionary(Of String, String)

    Public WriteOnly Property ConnectionObject() As SolveTia.DatabaseConnection
        Set(ByVal value As SolveTia.DatabaseConnection)
            m_objConn = value
        End Set
    End Property

    Public WriteOnly Property PropertiesObject() As ESCProperties
        Set(ByVal value As ESCProperties)
            m_objProperties = value
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal value As String)
            m_szLogonName = value
        End Set
    End Property

    ''' <summary>Where the mail comes from ("C" customer documents, "P" purchase orders …); templates are kept per source.</summary>
    Public Sub SetSource(ByVal Source As String)
        ' The source picks the template folder, so LogonName should be set before this call
        ' because it shapes the user folder too.
        m_szSource = Source
        FillTemplates()
    End Sub

    Public Sub SetFromAddress(ByVal Name As String, ByVal Email As String)
        m_szFromName = Name
        m_szFromEmail = Email
        ShowFrom()
    End Sub

    Public ReadOnly Property FromName() As String
        Get
            Return m_szFromName
        End Get
    End Property

    Public ReadOnly Property FromEmail() As String
        Get
            Return m_szFromEmail
        End Get
    End Property

    Private Sub ShowFrom()
        ' Shows 'Name <address>' when a name is known, else the bare address.
        txtFrom.Text = IIf(Len(m_szFromName) > 0, m_szFromName & " <" & m_szFromEmail & ">", m_szFromEmail)
    End Sub

    Public Sub SetToAddress(ByVal Email As String)
        cboTo.Text = Email
    End Sub

    ''' <summary>Offers an address in the To list under the text shown.</summary>
    Public Sub AddToAddress(ByVal DisplayValue As String, ByVal EmailAddr As String)
        m_ToAddresses(DisplayValue) = EmailAddr
        cboTo.Items.Add(DisplayValue)
    End Sub

    Private Sub cboTo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTo.SelectionChangeCommitted
        ' A committed pick replaces the display text with its address, so GetToAddress returns the
        ' address; typed text is used as it stands.
        cboTo.Text = m_ToAddresses(CStr(cboTo.SelectedItem))
    End Sub

    Public Sub SetCCAddress(ByVal Email As String)
        txtCC.Text = Email
    End Sub

    Public Sub SetBCCAddress(ByVal Email As String)
        txtBCC.Text = Email
    End Sub

    ''' <summary>
    ''' The getters trim; SendEmail then splits these values on ';' and ','.
    ''' </summary>
    Public Function GetToAddress() As String
        Return cboTo.Text.Trim
    End Function

    Public Function GetCCAddress() As String
        Return txtCC.Text.Trim
    End Function

    Public Function GetBCCAddress() As String
        Return txtBCC.Text.Trim
    End Function

    Public Property Subject() As String
        Get
            Return txtSubject.Text
        End Get
        Set(ByVal value As String)
            txtSubject.Text = value
        End Set
    End Property

    Public Property ReadReceipt() As Boolean
        Get
            Return chkReadReceipt.Checked
        End Get
        Set(ByVal value As Boolean)
            chkReadReceipt.Checked = value
        End Set
    End Property

    ''' <summary>When set, the body is saved to this document file once the mail is sent.</summary>
    Public Property SaveFileAfterSend() As String
        Get
            Return m_szSaveFileAfterSend
        End Get
        Set(ByVal value As String)
            m_szSaveFileAfterSend = value
        End Set
    End Property

    Public Sub SetRichText(ByRef RTFText As String)
        ' The string is loaded as RTF.
        txBody.Load(RTFText, TXTextControl.StringStreamType.RichTextFormat)
    End Sub

    ''' <summary>Puts a word-processor document in the body.</summary>
    Public Sub LoadDocument(ByVal File As String)
        Dim doc As New W3DFile
        doc.TextControl = txBody
        If Not doc.LoadDocument(File) Then ShowMessageBox("The document could not be loaded: " & doc.ErrorDescription, MsgBoxStyle.Exclamation, "E-mail")
    End Sub

    Public Function SaveDocument(ByVal File As String) As Boolean
        Dim doc As New W3DFile
        doc.TextControl = txBody
        Return doc.SaveDocument(File)
    End Function

    ''' <summary>Fills the merge codes ([CUSTNAME] …) of the body and subject.</summary>
    Public Sub FillMergeCodes(ByRef MergeCodes As FillMergeCodes)
        ' Merge codes are replaced inside the text control for the body; the subject gets the same
        ' values as a plain string.
        MergeCodes.SetTXObject(txBody)
        MergeCodes.ReplaceTX()
        txtSubject.Text = MergeCodes.ReplaceStringValues(txtSubject.Text)
    End Sub

    Public Sub AddAttachment(ByVal Filename As String)
        lstAttachments.Items.Add(Filename)
    End Sub

    Private Sub btnAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttach.Click
        Using dlg As New OpenFileDialog
            dlg.Multiselect = True
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                For Each szFile As String In dlg.FileNames
                    AddAttachment(szFile)
                Next
            End If
        End Using
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' Only the selected item is removed; with nothing selected nothing happens.
        If lstAttachments.SelectedIndex >= 0 Then lstAttachments.Items.RemoveAt(lstAttachments.SelectedIndex)
    End Sub

    ''' <summary>Each address of a list separated by ; or , must look like name@domain.</summary>
    Public Function ValidateEmail(ByVal EmailAddr As String) As Boolean
        Dim n As Integer = 0
        For Each szAddr As String In EmailAddr.Split(";"c, ","c)
            If Len(szAddr.Trim) = 0 Then Continue For
            If Not System.Text.RegularExpressions.Regex.IsMatch(szAddr.Trim, "^[^@\s<>]+@[^@\s<>]+\.[^@\s<>]+$") Then Return False
            n += 1
        Next
        ' At least one address is required, so a list of only separators returns False.
        Return n > 0
    End Function

    Public Function EmailSent() As Boolean
        Return m_bSent
    End Function

    Public Sub EnableSendAll()
        btnSendAll.Visible = True
    End Sub

    ''' <summary>True when the user chose to send this mail to every recipient of the batch.</summary>
    Public ReadOnly Property SendAll() As Boolean
        Get
            Return m_bSendAll
        End Get
    End Property

    ''' <summary>A company setting; a caller that set no properties gets the open company's.</summary>
    Private Function Setting(ByVal p As ESCPropertiesBase.eProperties) As Object
        ' Properties are loaded once, from the given connection or else the shared one, and kept
        ' in m_objProperties for later calls.
        If m_objProperties Is Nothing Then
            m_objProperties = New ESCProperties With {.ConnectionObject = If(m_objConn, SolveTia.SQLControllers.SQLControllerBase.Conn)}
            m_objProperties.Load()
        End If
        Return m_objProperties.Value(p)
    End Function

    ''' <summary>Sends the message as it stands; EmailSent tells whether it went (a refusal is shown).</summary>
    Public Sub SendEmail()
        m_bSent = False
        ' To is required; CC and BCC are checked only when filled.
        If Not ValidateEmail(GetToAddress()) Then
            ShowMessageBox("Please enter a valid e-mail address to send to.", MsgBoxStyle.Exclamation, "E-mail")
            Return
        End If
        If (Len(GetCCAddress()) > 0 AndAlso Not ValidateEmail(GetCCAddress())) OrElse (Len(GetBCCAddress()) > 0 AndAlso Not ValidateEmail(GetBCCAddress())) Then
            ShowMessageBox("A copy address is not a valid e-mail address.", MsgBoxStyle.Exclamation, "E-mail")
            Return
        End If
        ' Without a server name no logon is tried.
        If Len(CStr(Setting(ESCPropertiesBase.eProperties.propSMTPServer))) = 0 Then
            ShowMessageBox("No mail server is set up.  Enter the SMTP server in System Setup.", MsgBoxStyle.Exclamation, "E-mail")
            Return
        End If

        Dim o As SolveTia.ISMTP = New SMTP
        o.LoginMethod = CInt(Setting(ESCPropertiesBase.eProperties.propSMTPLoginMethod))
        o.UseSSL = CBool(Setting(ESCPropertiesBase.eProperties.propSMTPUseSSL))
        o.UseStartTLS = CBool(Setting(ESCPropertiesBase.eProperties.propSMTPUseStartTLS))
        ' The logon uses the sender's name and address with the stored server user, password and
        ' port; a failure shows the server's error.
        If Not o.Logon(CStr(Setting(ESCPropertiesBase.eProperties.propSMTPServer)), m_szFromName, m_szFromEmail, CStr(Setting(ESCPropertiesBase.eProperties.propSMTPServerUser)), CStr(Setting(ESCPropertiesBase.eProperties.propSMTPServerPW)), CInt(Setting(ESCPropertiesBase.eProperties.propSMTPPort))) Then
            ShowMessageBox("Could not logon to SMTP server.  The error returned was: " & o.ErrorDescription, MsgBoxStyle.Exclamation, "E-mail")
            Return
        End If
        For Each szAddr As String In GetToAddress().Split(";"c, ","c)
            If Len(szAddr.Trim) > 0 Then o.AddRecipient(szAddr.Trim)
        Next
        For Each szAddr As String In GetCCAddress().Split(";"c, ","c)
            If Len(szAddr.Trim) > 0 Then o.AddCC(szAddr.Trim)
        Next
        For Each szAddr As String In GetBCCAddress().Split(";"c, ","c)
            If Len(szAddr.Trim) > 0 Then o.AddBCC(szAddr.Trim)
        Next
        o.Subject = txtSubject.Text
        o.Message = txBody.Text
        For Each szFile As String In lstAttachments.Items
            o.Attachments.Add(szFile)
        Next
        ' Read receipts are requested back to the From address.
        If chkReadReceipt.Checked Then o.ReadReceiptAddress = m_szFromEmail
        m_bSent = o.Send()
        ' Logoff runs whether or not the send succeeded.
        o.Logoff()
        If Not m_bSent Then
            ShowMessageBox("Email was not sent successfully.  The error returned was: " & o.ErrorDescription, MsgBoxStyle.Exclamation, "E-mail")
            Return
        End If
        ' The body is saved only after a successful send.
        If Len(m_szSaveFileAfterSend) > 0 Then SaveDocument(m_szSaveFileAfterSend)
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click, btnSendAll.Click
        SendEmail()
        If m_bSent Then
            ' SendAll records which button sent the mail. The form closes only on success, so a
            ' failed send leaves it open.
            m_bSendAll = sender Is btnSendAll
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Send E-mail")
    End Sub

    Private Sub frmEmailSend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without a sender of its own the mail goes out under the company's sales address.
        If Len(m_szFromEmail) = 0 AndAlso SolveTia.ESCBase.ESCBase.Properties IsNot Nothing Then
            SetFromAddress(SolveTia.ESCBase.ESCBase.Properties.SMTPSlUser & "", SolveTia.ESCBase.ESCBase.Properties.SMTPSlAddr & "")
        End If
    End Sub

#Region "Templates"
    ''' <summary>The folder of this source's templates: shared by everyone, or the user's own.</summary>
    Private Function TemplateFolder(ByVal bPublic As Boolean) As String
        ' Public templates for source 'C' go in Email Templates\Public\C under the application
        ' data folder, and a user's go in 'User ' plus the logon name. Without a source the last
        ' folder is General.
        Return Path.Combine(ApplicationDataPath(), "Email Templates", IIf(bPublic, "Public", "User " & m_szLogonName), IIf(Len(m_szSource) > 0, m_szSource, "General"))
    End Function

    Private Function TemplateFile(ByVal Template As String) As String
        ' The user's own template wins over a public one of the same name; the result is "" when
        ' neither exists.
        For Each bPublic As Boolean In New Boolean() {False, True}
            Dim szFile As String = Path.Combine(TemplateFolder(bPublic), Template & ".xml")
            If File.Exists(szFile) Then Return szFile
        Next
        Return ""
    End Function

    Private Sub FillTemplates()
        cboTemplate.Items.Clear()
        ' A name found in both folders is listed once, and the user's names come first.
        For Each bPublic As Boolean In New Boolean() {False, True}
            If Directory.Exists(TemplateFolder(bPublic)) Then
                For Each szFile As String In Directory.GetFiles(TemplateFolder(bPublic), "*.xml")
                    Dim szName As String = Path.GetFileNameWithoutExtension(szFile)
                    If Not cboTemplate.Items.Contains(szName) Then cboTemplate.Items.Add(szName)
                Next
            End If
        Next
    End Sub

    Public Sub LoadTemplate(ByVal Template As String)
        Dim szFile As String = TemplateFile(Template)
        If Len(szFile) = 0 Then Return
        ' The Subject attribute fills the subject and the element's text is loaded as the RTF
        ' body.
        Dim x As XElement = XElement.Load(szFile)
        txtSubject.Text = CStr(x.Attribute("Subject"))
        txBody.Load(x.Value, TXTextControl.StringStreamType.RichTextFormat)
        cboTemplate.SelectedItem = Template
    End Sub

    ''' <summary>Loads the template the user (or, failing that, everyone) marked as the default.</summary>
    Public Sub LoadDefaultTemplate()
        ' The user's Default.txt is tried first, then the public one. It holds only a template
        ' name, which TemplateFile then resolves through both folders again.
        For Each bPublic As Boolean In New Boolean() {False, True}
            Dim szFile As String = Path.Combine(TemplateFolder(bPublic), "Default.txt")
            If File.Exists(szFile) Then
                LoadTemplate(File.ReadAllText(szFile).Trim)
                Return
            End If
        Next
    End Sub

    ''' <summary>Saves the subject and body as a template under a name the user gives.</summary>
    Public Sub SaveTemplate()
        Dim objInput As IInputForm = New InputForm
        objInput.Setup("Template name", CStr(cboTemplate.SelectedItem))
        ' Cancelling, or giving a blank name, stops before the options dialog appears.
        If Not objInput.Show() OrElse Len(objInput.Text.Trim) = 0 Then Return
        Dim frm As New frmEmailTplOptions
        frm.ShowDialog()
        ' The options dialog decides the public or user folder and whether the template becomes
        ' the default; the folder is created if missing.
        Dim szFolder As String = TemplateFolder(frm.PublicTemplate)
        Directory.CreateDirectory(szFolder)
        Dim rtf As String = ""
        txBody.Save(rtf, TXTextControl.StringStreamType.RichTextFormat)
        ' Uses the same layout LoadTemplate reads: a Subject attribute with the RTF as element
        ' text.
        Dim x As New XElement("Template", New XAttribute("Subject", txtSubject.Text), rtf)
        x.Save(Path.Combine(szFolder, objInput.Text.Trim & ".xml"))
        ' Marking a template as default overwrites that folder's Default.txt.
        If frm.DefaultTemplate Then File.WriteAllText(Path.Combine(szFolder, "Default.txt"), objInput.Text.Trim)
        frm.Dispose()
        FillTemplates()
        cboTemplate.SelectedItem = objInput.Text.Trim
    End Sub

    Public Sub DeleteTemplate()
        If cboTemplate.SelectedIndex < 0 Then Return
        ' Deletes the file TemplateFile resolves, which is the user's copy when both exist, so a
        ' public template of the same name stays listed.
        Dim szFile As String = TemplateFile(CStr(cboTemplate.SelectedItem))
        If Len(szFile) > 0 Then File.Delete(szFile)
        FillTemplates()
    End Sub

    Private Sub cboTemplate_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTemplate.SelectionChangeCommitted
        LoadTemplate(CStr(cboTemplate.SelectedItem))
    End Sub

    Private Sub btnSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTemplate.Click
        SaveTemplate()
    End Sub

    Private Sub btnDeleteTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTemplate.Click
        ' Deletion happens only after the user confirms.
        If ShowMessageBox("Delete the template " & CStr(cboTemplate.SelectedItem) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "E-mail") = MsgBoxResult.Yes Then DeleteTemplate()
    End Sub
#End Region

End Class
