' Builds or opens a sample database from server, credential and XML-file settings. It reports
' progress through events raised while reading the XML, opening the database and importing each
' table.
Option Strict Off
Option Explicit On

Public Interface ICreateSampleDatabase
	
	
	Sub Dispose()

	Property DatabaseName() As String
	
	Property Server() As String
	
	Property User() As String
	
	Property Password() As String
	
	Property Protocol() As String
	
	Property WindowsAuthenticate() As Boolean

	Function OpenSampleDatabase() As Boolean
	
	
	
	Function CreateSampleDatabase() As Boolean
	
	ReadOnly Property ErrorDescription() As String

    Property XMLFilename() As String
    Property Company() As WelnoRix
    ''' <summary>
    ''' The two counts let a handler show how far the import has got.
    ''' </summary>
    Event ImportingTable(ByVal szTableName As String, ByVal iCount As Integer, ByVal iTotalCount As Integer)
    Event ReadingXML()
    Event ImportComplete()
    Event ImportWarning(ByVal szMessage As String)
    Event ImportError(ByVal szmessage As String)
    Event OpeningDatabase()
End Interface
