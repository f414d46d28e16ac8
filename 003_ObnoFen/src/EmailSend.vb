''' <summary>
''' Exposes the e-mail composition form through the IEmailSend interface by forwarding every
''' property and method to one private frmEmailSend instance, adding no logic of its own. All state,
''' including addresses, subject, template, attachments, and the connection and properties objects,
''' lives in that form. Setters can prepare the form before ShowDialog, and getters can read it
''' afterwards, because the same instance persists from the constructor until Dispose. Dispose must
''' be the last call made on an instance.
''' </summary>
Public Class EmailSend
    Implements IEmailSend

    ''' <summary>
    ''' The only state in this class; every interface member reads or writes through it, so it must
    ''' not be Nothing when any of them runs.
    ''' </summary>
    Private m_frmEmailSend As frmEmailSend

#Region " New and Dispose "

    Public Sub New()
        ' The form is created eagerly, so setters such as SetToAddress or LoadTemplate can be
        ' called before the dialog is ever shown.
        m_frmEmailSend = New frmEmailSend()
    End Sub

    Public Sub LoadDocument(File As String) Implements ObnoFen.IEmailSend.LoadDocument
        m_frmEmailSend.LoadDocument(File)
    End Sub

    Public Sub ShowDialog() Implements ObnoFen.IEmailSend.ShowDialog
        ' Blocks until the user closes the form. A form shown modally is hidden rather than
        ' disposed on close, so its values stay readable afterwards.
        m_frmEmailSend.ShowDialog()
    End Sub

    Public Sub Dispose() Implements ObnoFen.IEmailSend.Dispose
        ' Releases the form's window resources; the form is the only disposable object this class
        ' holds.
        m_frmEmailSend.Dispose()
        ' After this line, every member, including a second Dispose, would raise
        ' NullReferenceException, so no call may follow Dispose.
        m_frmEmailSend = Nothing
    End Sub

#End Region

#Region "TX Properties and Methods"

    ' Tx Methods
    Public Sub AddAttachment(Filename As String) Implements ObnoFen.IEmailSend.AddAttachment
        m_frmEmailSend.AddAttachment(Filename)
    End Sub

    Public Sub DeleteTemplate() Implements ObnoFen.IEmailSend.DeleteTemplate
        m_frmEmailSend.DeleteTemplate()
    End Sub

    Public Function EmailSent() As Boolean Implements ObnoFen.IEmailSend.EmailSent
        ' Only meaningful after ShowDialog or SendEmail has run; the wrapper keeps no flag of its
        ' own.
        Return m_frmEmailSend.EmailSent()
    End Function

    Public ReadOnly Property FromName() As String Implements ObnoFen.IEmailSend.FromName
        Get
            Return m_frmEmailSend.FromName
        End Get
    End Property

    Public Function GetBCCAddress() As String Implements ObnoFen.IEmailSend.GetBCCAddress
        Return m_frmEmailSend.GetBCCAddress
    End Function

    Public Function GetCCAddress() As String Implements ObnoFen.IEmailSend.GetCCAddress
        Return m_frmEmailSend.GetCCAddress
    End Function

    Public Function GetToAddress() As String Implements ObnoFen.IEmailSend.GetToAddress
        Return m_frmEmailSend.GetToAddress
    End Function

    Public Sub LoadDefaultTemplate() Implements ObnoFen.IEmailSend.LoadDefaultTemplate
        m_frmEmailSend.LoadDefaultTemplate()
    End Sub

    Public Sub LoadTemplate(Template As String) Implements ObnoFen.IEmailSend.LoadTemplate
        m_frmEmailSend.LoadTemplate(Template)
    End Sub

    Public Property LogonName() As String Implements ObnoFen.IEmailSend.LogonName
        Get
            Return m_frmEmailSend.LogonName
        End Get

        Set(ByVal value As String)
            m_frmEmailSend.LogonName = value
        End Set
    End Property

    Public Sub SaveTemplate() Implements ObnoFen.IEmailSend.SaveTemplate
        m_frmEmailSend.SaveTemplate()
    End Sub

    Public ReadOnly Property SendAll() As Boolean Implements ObnoFen.IEmailSend.SendAll
        Get
            Return m_frmEmailSend.SendAll
        End Get
    End Property

    Public Sub SendEmail() Implements ObnoFen.IEmailSend.SendEmail
        m_frmEmailSend.SendEmail()
    End Sub

    Public Sub SetBCCAddress(Email As String) Implements ObnoFen.IEmailSend.SetBCCAddress
        m_frmEmailSend.SetBCCAddress(Email)
    End Sub

    Public Sub SetCCAddress(Email As String) Implements ObnoFen.IEmailSend.SetCCAddress
        m_frmEmailSend.SetCCAddress(Email)
    End Sub

    Public Sub SetFromAddress(Name As String, Email As String) Implements ObnoFen.IEmailSend.SetFromAddress
        m_frmEmailSend.SetFromAddress(Name, Email)
    End Sub

    Public Sub SetRichText(ByRef RTFText As String) Implements ObnoFen.IEmailSend.SetRichText
        m_frmEmailSend.SetRichText(RTFText)
    End Sub

    Public Sub SetSource(Source As String) Implements ObnoFen.IEmailSend.SetSource
        m_frmEmailSend.SetSource(Source)
    End Sub

    Public Sub SetToAddress(Email As String) Implements ObnoFen.IEmailSend.SetToAddress
        m_frmEmailSend.SetToAddress(Email)
    End Sub

    Public Property Subject() As String Implements ObnoFen.IEmailSend.Subject
        Get
            Return m_frmEmailSend.Subject
        End Get

        Set(ByVal value As String)
            m_frmEmailSend.Subject = value
        End Set
    End Property

    Public Function ValidateEmail(EmailAddr As String) As Boolean Implements ObnoFen.IEmailSend.ValidateEmail
        Return m_frmEmailSend.ValidateEmail(EmailAddr)
    End Function

#End Region

#Region "Custom Properties and Methods"

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements ObnoFen.IEmailSend.SetConnection
        ' The connection object is handed straight to the form's property; nothing here checks it
        ' for Nothing.
        m_frmEmailSend.ConnectionObject = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties) Implements ObnoFen.IEmailSend.SetProperties
        ' Like SetConnection, this only assigns the form's property, so the form sees whatever
        ' object the caller passes.
        m_frmEmailSend.PropertiesObject = Prop
    End Sub

    Public ReadOnly Property FromEmail() As String Implements ObnoFen.IEmailSend.FromEmail
        Get
            Return m_frmEmailSend.FromEmail
        End Get
    End Property

    Public Sub EnableSendAll() Implements ObnoFen.IEmailSend.EnableSendAll
        m_frmEmailSend.EnableSendAll()
    End Sub

    Public Sub FillMergeCodes(ByRef MergeCodes As FillMergeCodes) Implements ObnoFen.IEmailSend.FillMergeCodes
        ' The merge-code object is forwarded ByRef, so any reassignment the form makes to the
        ' parameter reaches the caller.
        m_frmEmailSend.FillMergeCodes(MergeCodes)
    End Sub

    Public Function SaveDocument(File As String) As Boolean Implements ObnoFen.IEmailSend.SaveDocument
        Return m_frmEmailSend.SaveDocument(File)
    End Function

    Public Sub AddToAddress(DisplayValue As String, EmailAddr As String) Implements ObnoFen.IEmailSend.AddToAddress
        m_frmEmailSend.AddToAddress(DisplayValue, EmailAddr)
    End Sub

    Public Property ReadReceipt() As Boolean Implements ObnoFen.IEmailSend.ReadReceipt
        Get
            Return m_frmEmailSend.ReadReceipt
        End Get
        Set(ByVal Value As Boolean)
            m_frmEmailSend.ReadReceipt = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed as String, not Boolean; the value passes to and from the form unchanged.
    ''' </summary>
    Public Property SaveFileAfterSend() As String Implements ObnoFen.IEmailSend.SaveFileAfterSend
        Get
            Return m_frmEmailSend.SaveFileAfterSend
        End Get
        Set(ByVal Value As String)
            m_frmEmailSend.SaveFileAfterSend = Value
        End Set
    End Property


#End Region

End Class
