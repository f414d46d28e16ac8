' Takes a file path and exposes its version as four read-only Integer parts plus a Version string.
Option Strict Off
Option Explicit On

Public Interface IFileVersion
	
	
	Property File() As String
	
	ReadOnly Property MajorVersion() As Integer
		
	ReadOnly Property MinorVersion() As Integer
		
	ReadOnly Property BuildVersion() As Integer
		
	ReadOnly Property Revision() As Integer
		
	ReadOnly Property Version() As String
		
End Interface
