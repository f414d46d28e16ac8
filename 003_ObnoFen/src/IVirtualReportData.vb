''' <summary>
''' GenerateDataView takes up to seven optional String parameters, and AddManualRow takes up to
''' eight. The result is read through DataViewCreated, and Refresh returns a Boolean.
''' </summary>
Public Interface IVirtualReportData


    'Connect to the conn object
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    'Create the dataview
    Sub GenerateDataView(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "")

    'Returns the dataview created
    ReadOnly Property DataViewCreated() As DataView

    'Dispose of the object
    Sub Dispose()

    'Procedure to manually add a row of data to the given object
    Sub AddManualRow(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "", Optional ByVal Param8 As String = "")

    'Procedure to connect to the properties object
	Sub SetProperties(ByRef Prop As ESCProperties)

    'Procedure to refresh the underlying data
	Function Refresh() As Boolean
End Interface
