' Send form contract: Init takes a connection and a FormTypeEnum mode, ShowForm returns a
' LeadGenSendResultEnum, and the record range, document name, template ID and Attach are exposed.
Option Strict Off
Option Explicit On


Public Interface ILeadGenSend

	''' <summary>
	''' These values are implicit, running from Cancelled = 0 to SearchLast = 4.
	''' </summary>
	Enum LeadGenSendResultEnum
		Cancelled
		Preview
        Printing
        SearchFirst
        SearchLast
	End Enum

    Enum FormTypeEnum
        Emailing = 0
        Merging
        EmailAndMerge
    End Enum

    Sub Init(ByRef Conn As SolveTia.DatabaseConnection, ByVal FormType As FormTypeEnum)

	Function ShowForm() As LeadGenSendResultEnum

	Sub Dispose()

	Property RecordFirst As Integer
	Property RecordLast As Integer

	ReadOnly Property DocumentName As String
	ReadOnly Property TemplateID As String

	Property Attach As Boolean

End Interface
