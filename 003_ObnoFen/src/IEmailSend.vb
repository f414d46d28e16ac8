' E-mail composer contract: recipients, sender, attachments and rich-text body are set through
' methods, and templates and documents are loaded, saved and deleted. SendEmail sends the message,
' and EmailSent returns a Boolean.
Option Strict Off
Option Explicit On
Imports System
Imports System.DateTime
Public Interface IEmailSend
	
	
	Sub ShowDialog()
	
	
	Sub Dispose()
	
	ReadOnly Property FromName() As String
	
	ReadOnly Property FromEmail() As String
	
	ReadOnly Property SendAll() As Boolean
	
	Property Subject() As String
	
	Property LogonName() As String
	
	
	
	
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	
	Sub SetProperties(ByRef Prop As ESCProperties)


    Sub SendEmail()


    Sub AddAttachment(ByVal Filename As String)

    Sub SetToAddress(ByVal Email As String)
	
	Sub SetFromAddress(ByVal Name As String, ByVal Email As String)
	
	Sub SetCCAddress(ByVal Email As String)
	
	Sub SetBCCAddress(ByVal Email As String)
	
	
	
	Sub SetSource(ByVal Source As String)
	
	Function GetToAddress() As String
	
	Function GetCCAddress() As String
	
	
	Function GetBCCAddress() As String
	
	
	
	Function EmailSent() As Boolean
	
	
	
	Sub SaveTemplate()
	
	''' <summary>
	''' RTFText is ByRef, so an implementation could replace the caller's string variable.
	''' </summary>
	Sub SetRichText(ByRef RTFText As String)
	
	
	
	Sub LoadTemplate(ByVal Template As String)
	
	Sub LoadDefaultTemplate()


    Sub DeleteTemplate()

    Function ValidateEmail(ByVal EmailAddr As String) As Boolean


    Sub EnableSendAll()


    Sub LoadDocument(ByVal File As String)


    ''' <summary>
    ''' FillMergeCodes is both the method name and its parameter type, and the argument is passed by
    ''' reference.
    ''' </summary>
    Sub FillMergeCodes(ByRef MergeCodes As FillMergeCodes)


    Function SaveDocument(ByVal File As String) As Boolean

    ''' <summary>
    ''' Unlike SetToAddress, this takes a display value alongside the address.
    ''' </summary>
    Sub AddToAddress(ByVal DisplayValue As String, ByVal EmailAddr As String)

    Property ReadReceipt() As Boolean

    Property SaveFileAfterSend() As String

End Interface
