''' <summary>
''' AddNew returns a String, and both of its parameters are optional. FillGridRow writes one row
''' from account, name, rate and vendor.
''' </summary>
Public Interface ITaxCodes

    'Procedure to set the connecion object
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    'Procedure to set the properties object
	Sub SetProperties(ByRef Prop As ESCProperties)


    'Sets things up for a new tax rate
    Function AddNew(Optional ByVal TaxCode As String = "", Optional ByVal Desc As String = "") As String


    'Modifies an existing tax rate
	Sub Modify(ByVal TaxCode As String)


    'Sub to fill a grid row, also relvant for ESC+
    Sub FillGridRow(ByVal iRow As Integer, ByVal szAccount As String, ByVal szName As String, ByVal dblRate As Double, ByVal szVendor As String)

	
End Interface
