''' <summary>
''' Declares a report options form that is set up piece by piece before it is shown. Callers hand it
''' connection, properties, logon name, logon date and caption, describe each filterable field with
''' AddField, and add sorts and queries as name and expression pairs. Field descriptions are read
''' back through either ReturnField overload, by position or by name. Cancelled, PrintMode and
''' FieldCount are read-only, so through this interface only the form itself can set them.
''' </summary>
Public Interface IReportInterfaceForm

    'Properties
    Property ReportInterfaceObject() As ReportInterface
	ReadOnly Property Cancelled() As Boolean
	ReadOnly Property PrintMode() As ePrintMode
	Property SortOrder() As String
	Property GroupBy() As String
	Property Report() As String
	ReadOnly Property FieldCount() As Integer
	Property ReportTitle() As String
	Property SortOrderCombo() As String
	Property SortCaption() As String
    ''' <summary>
    ''' Typed as a String, not a Boolean.
    ''' </summary>
    Property DisableFilters() As String
    Property SelectedPrinter() As String
	
	''' <summary>
	''' With no values given, Preview is 0 and Print is 1.
	''' </summary>
	Enum ePrintMode
		Preview
		Print
	End Enum
	
	'Procedure to set connection object
	Sub SetConnectionObject(ByRef objConn As SolveTia.DatabaseConnection)

    'Procedure to set properties object
	Sub SetPropertiesObject(ByRef objProp As ESCProperties)

    'Procedure to set logon name
	Sub SetLogonName(ByVal szLogonName As String)

    'Procedure to set logon date
	Sub SetLogonDate(ByVal d As Date)

    'Sets the title for the form
	Sub SetCaption(ByVal cap As String)

    'Procedure to set form (needed after assigning filters)
	Sub FormatForm()
	Sub SetSQL(ByVal SQL As String)
    Sub SetQuery(ByVal Query As String)
	Sub DisableRange(ByVal i As Integer)

    ''' <summary>
    ''' Each call passes one field's whole description at once; Required is the only optional
    ''' argument and is False when left out.
    ''' </summary>
    Sub AddField(ByVal structType As Integer, _
                 ByVal fld As String, _
                 ByVal fldlbl As String, _
                 ByVal typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum, _
                 ByVal pic As String, _
                 ByVal srch As SolveTia.Models.ViewStructure.eSearchType, _
                 ByVal MaxLen As Integer, _
                 ByVal QueryField As String, _
                 ByVal StockFilter As Boolean, _
                 ByVal FilterFrom As String, _
                 ByVal FilterTo As String, _
                 ByVal range As Boolean, _
                 Optional ByVal Required As Boolean = False)


    Sub AddQuery(ByVal QueryItem As String,ByVal expr As String)


	'Enabling userdef reports
    Sub AddSort(ByVal nm As String, ByVal expr As String, Optional ByVal rpt As String = "", Optional ByVal SQL As String = "", Optional ByVal Orderby As String = "")
    ''' <summary>
    ''' Every output is Optional and ByRef, so callers pass only the parts they want back; an
    ''' omitted one takes its Nothing default, such as 0 for Integer and False for Boolean. Deflt is
    ''' returned here although AddField takes no such argument.
    ''' </summary>
    Sub ReturnField(ByVal FLDCOUNT As Integer, _
                    Optional ByRef structType As Integer = Nothing, _
                    Optional ByRef fld As String = Nothing, _
                    Optional ByRef fldlbl As String = Nothing, _
                    Optional ByRef typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum = Nothing, _
                    Optional ByRef pic As String = Nothing, _
                    Optional ByRef srch As SolveTia.Models.ViewStructure.eSearchType = Nothing, _
                    Optional ByRef MaxLen As Integer = Nothing, _
                    Optional ByRef Deflt As String = Nothing, _
                    Optional ByRef QueryField As String = Nothing, _
                    Optional ByRef StockFilter As Boolean = Nothing, _
                    Optional ByRef FilterFrom As String = Nothing, _
                    Optional ByRef FilterTo As String = Nothing, _
                    Optional ByRef range As Boolean = Nothing)

    ''' <summary>
    ''' Same outputs as the Integer overload, but the field is picked by name; the first argument's
    ''' type chooses the overload, so ReturnField(2) and ReturnField("X") reach different versions.
    ''' </summary>
    Sub ReturnField(ByVal FLDNAME As String, _
                    Optional ByRef structType As Integer = Nothing, _
                    Optional ByRef fld As String = Nothing, _
                    Optional ByRef fldlbl As String = Nothing, _
                    Optional ByRef typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum = Nothing, _
                    Optional ByRef pic As String = Nothing, _
                    Optional ByRef srch As SolveTia.Models.ViewStructure.eSearchType = Nothing, _
                    Optional ByRef MaxLen As Integer = Nothing, _
                    Optional ByRef Deflt As String = Nothing, _
                    Optional ByRef QueryField As String = Nothing, _
                    Optional ByRef StockFilter As Boolean = Nothing, _
                    Optional ByRef FilterFrom As String = Nothing, _
                    Optional ByRef FilterTo As String = Nothing, _
                    Optional ByRef range As Boolean = Nothing)

    ''' <summary>
    ''' Dispose of the form
    ''' </summary>
    Sub Dispose()

    'Show the form
	Function ShowDialog() As Boolean
	
End Interface
