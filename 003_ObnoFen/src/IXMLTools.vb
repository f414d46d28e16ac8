''' <summary>
''' Reads the records of an XML response (e.g. a QuickBooks reply) by record number and field name.
''' </summary>
Public Interface IXMLTools
    Sub Dispose()
    WriteOnly Property Doc() As String
    WriteOnly Property TagName() As String
    ReadOnly Property StatusCode() As Integer
    ReadOnly Property StatusMessage() As String
    ReadOnly Property Records() As Integer
    Default ReadOnly Property FieldValue(ByVal rec As Integer, ByVal FieldName As String) As String
    Function Element(ByVal rec As Integer, ByVal FieldName As String) As String
    Function FieldByNum(ByVal rec As Integer, ByVal FieldNum As Integer, ByRef fieldNameReturn As String) As String
    ReadOnly Property ErrorDescription() As String
End Interface
