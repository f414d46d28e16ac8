''' <summary>
''' Statement printing runs as Begin, then Print once per customer, then Commit. szDevice is ByRef,
''' so Begin can pass a changed device back to the caller. Failures leave their text in
''' ErrorDescription.
''' </summary>
Public Interface IPrintStatForm


    'Sets the form's conn object
	Sub SetConnectionObject(ByVal obj As SolveTia.DatabaseConnection)

    'Sets the form's properties object
	Sub SetPropertiesObject(ByVal obj As ESCProperties)

    'Sets the logon name
	Sub SetLogonName(ByVal szName As String)

    'Begin printing
	Function Begin(ByRef szDevice As String, ByVal FormName As String, ByVal Copies As Integer, ByVal bShowPrinterSelectDialog As Boolean, ByVal PDFFilename As String) As Boolean

    'Prints a single customer
	Function Print(ByVal CustNumber As String, ByRef Tr() As clsStatementStruct, ByVal Bal As Double, ByVal ov30 As Double, ByVal ov60 As Double, ByVal ov90 As Double, ByVal Msg As String, ByVal StatDate As String, ByVal ToEmailAddr As String) As Boolean

    'Get the last error description
	ReadOnly Property ErrorDescription() As String

    'End printing
	Function Commit() As Boolean
	
End Interface
