' Printer dialog contract returning a Boolean and exposing a printer name and a copy count.
Option Strict Off
Option Explicit On
Public Interface ICustomDialog
	
	Function ShowPrinterDialog() As Boolean
	
	Property PrinterName() As String
	
	Property Copies() As Integer
End Interface
