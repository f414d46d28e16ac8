' Collects a report's filter fields, sort choices and base SQL, shows a filter dialog, turns the
' user's answers into a full SQL statement plus a readable filter summary, opens the data and
' hands it to a preview or print object. Callers first load the definition through Init, NewField,
' NewQueryField/NewQuery and NewSort, then call ShowForm, which repeats dialog, SQL building,
' recordset opening and output until the run is cancelled. The field and order arrays, the chosen
' sort name and the base SQL are shared state: SQL() both reads and rewrites them, so the order of
' calls matters. Filters the user adds are saved per report title on Dispose and loaded again when
' the form is next opened fresh.
Imports System.Runtime.InteropServices
''' <summary>
''' AutoDual makes COM clients see the public members through a generated dual interface, so
''' reordering or removing public members changes that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ReportInterface
    ''' <summary>
    ''' Set to True when ShowForm starts a fresh run; InitializeInterface clears it again through
    ''' its ByRef parameter.
    ''' </summary>
    Protected m_bFirst As Boolean
    Protected m_objProp As ESCProperties
    ''' <summary>
    ''' Holds the name of the chosen sort; SQL() compares it against each OrderStruct.SortName to
    ''' pick the sort expression, an ORDER BY override and possibly another report and SQL.
    ''' </summary>
    Protected m_szSortOrderCombo As String = ""
    ''' <summary>
    ''' Filled by ShowForm with the final statement and handed to the preview or print object unless
    ''' a virtual data object has been set.
    ''' </summary>
    Protected m_rsRecSet As New SolveTia.Recordset

    ' Determine whether to use the legacy code or use a ViewModel to create the custom filters
    Public Enum CustomFiltersModeEnum
        Recordset = 0
        View
    End Enum
    Dim m_customFiltersMode As CustomFiltersModeEnum = CustomFiltersModeEnum.Recordset

    Public Property CustomFiltersMode() As CustomFiltersModeEnum
        Get
            Return m_customFiltersMode
        End Get
        Set(value As CustomFiltersModeEnum)
            m_customFiltersMode = value
        End Set
    End Property
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private m_szCaption As String = ""
    Private m_szRptTitle As String = ""
    Private m_szReportSubtitle As String = ""
    Private m_szSQL As String = ""
    Private m_szSortOrder As String = ""
    Private m_szGroupBy As String = ""
    Private m_szQuery As String = ""
    Private m_szDisableFilters As String = ""
    Private m_szReport As String = ""
    Private m_szSelectedPrinter As String = ""
    ''' <summary>
    ''' CDate(Nothing) gives the default Date value, which PreviewReport treats as unset when it
    ''' checks CompareDate against Date.MinValue.
    ''' </summary>
    Private m_dLogonDate As Date = CDate(Nothing)
    Private m_szLogonName As String = ""
    Private m_szSortLabel As String = ""
    Private m_bInterfaceDisabled As Boolean = False
    Private m_bCancelled As Boolean = False
    ''' <summary>
    ''' Only written, through the protected Sort property, after each recordset is opened in
    ''' ShowForm.
    ''' </summary>
    Private m_szSort As String = ""
    ''' <summary>
    ''' The verbose filter summary from the second SQL() call in ShowForm, passed to the report as
    ''' VerboseFilters.
    ''' </summary>
    Private m_szFilters As String = ""
    Private m_VirtualData As IVirtualReportData = Nothing
    Private m_Alter As IReportAlter = Nothing
    ''' <summary>
    ''' The printer chosen on the form; PrintReport fills it with the system default printer name
    ''' when it is still empty.
    ''' </summary>
    Private m_szPrinter As String = ""
    Private m_szFilterAfterOpen As String = ""
    Private m_dCompareDate As Date = CDate(Nothing)
    ''' <summary>
    ''' Keeps one empty slot at the end: the constructor sizes it to 0 and AddField fills index
    ''' UBound and then grows by one, so the loops below run from 0 to UBound - 1 and UboundFields
    ''' equals the number of filled fields.
    ''' </summary>
    Private m_Fields() As RepFieldstruct
    ''' <summary>
    ''' Follows the same trailing-empty-slot rule as m_Fields, filled by AddSort.
    ''' </summary>
    Private m_Orders() As OrderStruct

    Public Property Recordset() As SolveTia.Recordset
        Get
            Return m_rsRecSet
        End Get
        Set(ByVal Value As SolveTia.Recordset)
            m_rsRecSet = Value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return m_szCaption
        End Get
        Set(ByVal Value As String)
            m_szCaption = Value
        End Set
    End Property

    Public Property DisableFilters() As String
        Get
            Return m_szDisableFilters
        End Get
        Set(ByVal Value As String)
            m_szDisableFilters = Value
        End Set
    End Property

    Public Property Query() As String
        Get
            Return m_szQuery
        End Get
        Set(ByVal Value As String)
            m_szQuery = Value
        End Set
    End Property

    Public Property RptTitle() As String
        Get
            Return m_szRptTitle
        End Get
        Set(ByVal Value As String)
            m_szRptTitle = Value
        End Set
    End Property

    Public Property RptSubtitle() As String
        Get
            Return m_szReportSubtitle
        End Get
        Set(ByVal Value As String)
            m_szReportSubtitle = Value
        End Set
    End Property

    Public Property SortOrder() As String
        Get
            Return m_szSortOrder
        End Get
        Set(ByVal Value As String)
            m_szSortOrder = Value
        End Set
    End Property

    Public Property GroupBy() As String
        Get
            Return m_szGroupBy
        End Get
        Set(ByVal Value As String)
            ' Nothing becomes an empty string so that SQL() can test Len(GroupBy) without special
            ' cases.
            If Value Is Nothing Then
                m_szGroupBy = ""
            Else
                m_szGroupBy = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading or writing past the end grows the array with Preserve to index iIndex + 1, keeping
    ''' one slot beyond the one used; for example, with UBound 3, touching index 5 makes UBound 6.
    ''' Newly grown slots hold Nothing until a field is assigned.
    ''' </summary>
    Default Public Property Fields(ByVal iIndex As Integer) As RepFieldstruct
        Get
            If iIndex > UBound(m_Fields) Then RedimFields(iIndex + 1, True)
            Return m_Fields(iIndex)
        End Get
        Set(ByVal Value As RepFieldstruct)
            If iIndex > UBound(m_Fields) Then RedimFields(iIndex + 1, True)
            m_Fields(iIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Grows m_Orders the same way as Fields when the index is beyond the current upper bound.
    ''' </summary>
    Public Property Orders(ByVal iIndex As Integer) As OrderStruct
        Get
            If iIndex > UBound(m_Orders) Then RedimOrders(iIndex + 1, True)
            Return m_Orders(iIndex)
        End Get
        Set(ByVal Value As OrderStruct)
            If iIndex > UBound(m_Orders) Then RedimOrders(iIndex + 1, True)
            m_Orders(iIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Because of the trailing empty slot this equals the count of defined fields, not the last
    ''' usable index.
    ''' </summary>
    Public ReadOnly Property UboundFields() As Integer
        Get
            Return UBound(m_Fields)
        End Get
    End Property

    Public ReadOnly Property UboundOrders() As Integer
        Get
            Return UBound(m_Orders)
        End Get
    End Property

    Public Property Report() As String
        Get
            Return m_szReport
        End Get
        Set(ByVal Value As String)
            m_szReport = Value
        End Set
    End Property

    Public Property SelectedPrinter() As String
        Get
            Return m_szSelectedPrinter
        End Get
        Set(ByVal Value As String)
            m_szSelectedPrinter = Value
        End Set
    End Property

    Public Property SortOrderCombo() As String
        Get
            Return m_szSortOrderCombo
        End Get
        Set(ByVal Value As String)
            m_szSortOrderCombo = Value
        End Set
    End Property

    Public Property SQLStatement() As String
        Get
            Return m_szSQL
        End Get
        Set(ByVal Value As String)
            m_szSQL = Value
        End Set
    End Property

    ''' <summary>
    ''' Both arrays start with only the empty trailing slot, and the sub-report arrays are reset so
    ''' AddSubTable can append at once.
    ''' </summary>
    Public Sub New()
        ReDim m_Fields(0)
        ReDim m_Orders(0)
        BeginSubTables()
    End Sub

    ''' <summary>
    ''' Takes the connection from the properties object, so a later SetConnection call replaces it.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)

        m_objProp = Prop
        m_objConn = Prop.ConnectionObject

    End Sub


    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_objConn = Conn
    End Sub

    ''' <summary>
    ''' Scans the defined fields in order and stops at the first required one whose From value is
    ''' empty, warning the user; it returns False in that case and True when every required field
    ''' has a value.
    ''' </summary>
    Public Function ValidateRequired() As Boolean
        dim fRet as Boolean = true
        dim nField as integer
    For nField = 0 to ubound(m_Fields)-1
        If m_Fields(nField).Required Then
                If  Len(m_Fields(nField).ReturnFrom) = 0 Then
                ShowMessageBox("The field '" & m_Fields(nField).fldlbl & "' is required.", MsgBoxStyle.Exclamation, "OK")
                fRet = false
                exit for
            End If
        End If
    next
    ValidateRequired = fRet

    End Function

    ''' <summary>
    ''' Replaces every token of the form [TOKEN type:field label] or [TOKEN type:field label:extra]
    ''' in sz with the matching field's value, formatted for SQL by the field type. Type FROM takes
    ''' the From value, TO the To value, and YEARBEGIN the first of January of the From value's
    ''' year. The label match ignores case, and the extra text is appended to the value before
    ''' formatting.
    ''' </summary>
    Public Sub Tokenize(ByRef sz As String)
        Dim szTok As String
        Dim nLast As Integer
        Dim szTokString As String
        Dim szTokType As String
        Dim szTokField As String
        Dim szTokAdditional As String
        Dim szReplace As String
        Dim szValue As String
        Dim i As Integer
        Dim n As Integer

        ' A binary search, so the upper-case marker is matched exactly; after each pass the string
        ' is searched again from the start.
        n = InStr(sz, "[TOKEN", CompareMethod.Binary)
        Do While n
            ' The token runs from its opening bracket to the first closing bracket after it.
            nLast = InStr(n, sz, "]", CompareMethod.Binary)
            szTok = Mid(sz, n, nLast - n + 1)
            szTokString = TokenType(szTok)
            szTokType = szTokString
            szTokField = TokenField(szTok)
            szTokAdditional = TokenAdditional(szTok)
            szReplace = ""
            ' Looks for the field whose label matches the token; the trailing empty slot is
            ' skipped.
            For i = 0 To UBound(m_Fields) - 1
                If UCase(m_Fields(i).fldlbl) = UCase(szTokField) Then
                    If szTokType = "FROM" Then
                        szReplace = m_Fields(i).ReturnFrom
                    ElseIf szTokType = "TO" Then
                        szReplace = m_Fields(i).ReturnTo
                    ElseIf szTokType = "YEARBEGIN" Then
                        ' If the From value cannot be read as a date the conversion throws and the
                        ' From value is used unchanged.
                        szReplace = m_Fields(i).ReturnFrom
                        Try
                            szReplace = New Date(CDate(szReplace).Year, 1, 1).ToShortDateString()
                        Catch ex As Exception 'Return same date when error
                        End Try

                    End If
                    ' The bare value is kept so numeric types can be normalised before the extra
                    ' text is appended.
                    szValue = szReplace
                    szReplace = szReplace + szTokAdditional
                    ' Types not listed in this Select keep the raw value plus extra text, without
                    ' quotes.
                    Select Case m_Fields(i).Typ
                        Case SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eShortText, SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eText, SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.ePercent, SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.ePhone
                            szReplace = "'" & modADOLib.SQLStr(szReplace) & "'"
                        Case SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eNumber, SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eHours, SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eRrate, SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eCurrency
                            ' For example value "1,5" with extra "+1" goes through SQLNumber
                            ' first, so the SQL receives the invariant-culture number followed by
                            ' "+1".
                            szReplace = SQLNumber(szValue) & szTokAdditional
                        Case SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eDate
                            ' The extra text is already joined to the date text before the
                            ' connection-specific date conversion.
                            szReplace = ConvertADODate(m_objConn, szReplace)
                        Case SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.ePeriod
                            ' A period held as MM/yyyy is reordered to yyyyMM; for example
                            ' "05/2025" becomes '202505'.
                            szReplace = "'" & modADOLib.SQLStr(Mid(szReplace, 4) & Mid(szReplace, 1, 2)) & "'"
                        Case SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eBoolean
                            ' Yes and No map to -1 and 0; any other text is treated like a number.
                            If szReplace = "Yes" Then
                                szReplace = "-1"
                            ElseIf szReplace = "No" Then
                                szReplace = "0"
                            Else
                                szReplace = SQLNumber(szValue) & szTokAdditional
                            End If
                    End Select
                    ' Splices the replacement in place of the token, using the token's own length
                    ' to find where the rest of the string resumes.
                    sz = Mid(sz, 1, n - 1) & szReplace & Mid(sz, n + Len(szTok))
                End If
            Next i
            n = InStr(sz, "[TOKEN", CompareMethod.Binary)
        Loop
    End Sub

    ''' <summary>
    ''' Blank or all-space text is returned as it came; numeric text is written with the invariant
    ''' culture so the decimal separator is always a period.
    ''' </summary>
    Private Function SQLNumber(ByVal sz As String) As String
        If Len(Trim(sz)) = 0 Then Return sz
        If IsNumeric(sz) Then Return CDbl(sz).ToString(System.Globalization.CultureInfo.InvariantCulture)
        ' Val reads the leading number and ignores the rest, so "12abc" gives "12" and "abc" gives
        ' "0".
        Return Val(sz).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The type sits between the sixth character and the first colon, so "[TOKENFROM:Amount]" gives
    ''' "FROM".
    ''' </summary>
    Private Function TokenType(ByVal sz As String) As String
        Dim nColon As Integer

        nColon = InStr(sz, ":", CompareMethod.Binary)
        TokenType = Mid(sz, 7, nColon - 7)
    End Function
    ''' <summary>
    ''' Returns the text after the second colon up to, but not including, the closing bracket;
    ''' "[TOKENTO:Amount:+1]" gives "+1", and a token with fewer than two colons gives an empty
    ''' string.
    ''' </summary>
    Private Function TokenAdditional(ByVal sz As String) As String
        Dim nPos As Integer
        Dim szAdd As String

        szAdd = ""
        nPos = InStr(sz, ":", CompareMethod.Binary)
        If nPos > 0 Then
            nPos = InStr(nPos + 1, sz, ":", CompareMethod.Binary)
            If nPos > 0 Then
                nPos = nPos + 1
                szAdd = Mid(sz, nPos, Len(sz) - nPos)
            End If
        End If
        TokenAdditional = szAdd
    End Function

    ''' <summary>
    ''' Reads from just after the first colon up to the next colon or closing bracket, so
    ''' "[TOKENTO:Amount:+1]" gives "Amount".
    ''' </summary>
    Private Function TokenField(ByVal sz As String) As String
        Dim nPos As Integer
        Dim nEndPos As Integer

        nPos = InStr(sz, ":", CompareMethod.Binary) + 1
        nEndPos = nPos
        Do Until Mid(sz, nEndPos, 1) = ":" Or Mid(sz, nEndPos, 1) = "]"
            nEndPos = nEndPos + 1
        Loop
        TokenField = Mid(sz, nPos, nEndPos - nPos)
    End Function
    Public Sub ClearFields()
        ReDim m_Fields(0)
    End Sub

    Public Sub ClearOrders()
        ReDim m_Orders(0)
    End Sub

    ''' <summary>
    ''' SaveFilters must run before ClearFields, because it reads the field array to decide which
    ''' filters to store.
    ''' </summary>
    Public Overridable Sub Dispose()
        SaveFilters()

        ' A non-zero State means the recordset is still open; closed recordsets are left alone.
        If m_rsRecSet.State <> 0 Then m_rsRecSet.Close()

        m_szReport = ""
        ClearFields()
        ClearOrders()
        If m_tblLabor.State <> 0 Then m_tblLabor.Close()
        If m_tblFinFiscal.State <> 0 Then m_tblFinFiscal.Close()
        If m_tblReasonLost.State <> 0 Then m_tblReasonLost.Close()
        If m_tblPayrollItem.State <> 0 Then m_tblPayrollItem.Close()
    End Sub

    ''' <summary>
    ''' The size is the new upper bound; without bPreserve every existing entry is lost.
    ''' </summary>
    Public Sub RedimFields(ByVal iSize As Integer, ByVal bPreserve As Boolean)
        If bPreserve = True Then
            ReDim Preserve m_Fields(iSize)
        Else
            ReDim m_Fields(iSize)
        End If
    End Sub

    Public Sub RedimOrders(ByVal iSize As Integer, ByVal bPreserve As Boolean)
        If bPreserve = True Then
            ReDim Preserve m_Orders(iSize)
        Else
            ReDim m_Orders(iSize)
        End If
    End Sub

    ''' <summary>
    ''' Writes the new field into the current trailing slot, then grows the array by one so a fresh
    ''' empty slot follows it.
    ''' </summary>
    Public Sub AddField(ByVal structType As Integer, ByVal fld As String, ByVal fldlbl As String, ByVal typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum, ByVal pic As String, ByVal srch As SolveTia.Models.ViewStructure.eSearchType, ByVal MaxLen As Integer, ByVal QueryField As String, ByVal StockFilter As Boolean, ByVal FilterFrom As String, ByVal FilterTo As String, ByVal range As Boolean, Optional ByVal Required As Boolean = false)
        Dim nUB As Integer
        nUB = UBound(m_Fields)
        ReDim Preserve m_Fields(nUB + 1)
        ' A new instance is required because the grown slot holds Nothing.
        m_Fields(nUB) = New RepFieldstruct
        With m_Fields(nUB)
            .structType = structType
            .fld = fld
            .fldlbl = fldlbl
            .Typ = typ
            .pic = pic
            .Srch = srch
            .MaxLen = MaxLen
            .QueryField = QueryField
            .StockFilter = StockFilter
            .ReturnFrom = FilterFrom
            .ReturnTo = FilterTo
            .Range = range
            .Required = Required
            ' Leaves the field's query item list with just its own empty trailing slot, ready for
            ' AddQuery.
            ReDim Preserve .Items(0)
        End With
    End Sub


    ''' <summary>
    ''' Copies one stored field out through the ByRef parameters. An index that is out of range or
    ''' points at an empty slot lands in the Catch block, which hands back blank values, eText and
    ''' eNotApplicable instead of throwing.
    ''' </summary>
    Public Sub ReturnField(ByVal FLDCOUNT As Short, ByRef structType As Short, ByRef fld As String, ByRef fldlbl As String, ByRef typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum, ByRef pic As String, ByRef srch As SolveTia.Models.ViewStructure.eSearchType, ByRef MaxLen As Short, ByRef Deflt As String, ByRef QueryField As String, ByRef StockFilter As Boolean, ByRef FilterFrom As String, ByRef FilterTo As String, ByRef range As Boolean)
        Try
            With m_Fields(FLDCOUNT)
                structType = .structType
                fld = .fld
                fldlbl = .fldlbl
                typ = .Typ
                pic = .pic
                srch = .Srch
                MaxLen = .MaxLen
                QueryField = .QueryField
                StockFilter = .StockFilter
                FilterFrom = .ReturnFrom
                FilterTo = .ReturnTo
                range = .Range
            End With
        Catch ex As Exception 'Return Blanks when error
            structType = 0
            fld = ""
            fldlbl = ""
            typ = SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eText
            pic = ""
            srch = SolveTia.Models.ViewStructure.eSearchType.eNotApplicable
            MaxLen = 0
            QueryField = ""
            StockFilter = False
            FilterFrom = ""
            FilterTo = ""
            range = False
        End Try
    End Sub

    ''' <summary>
    ''' Appends a query item to the last defined field (index UBound - 1), so NewQueryField must be
    ''' called first. The item list keeps its own empty trailing slot: the new item fills the
    ''' current slot and the list then grows by one.
    ''' </summary>
    Public Sub AddQuery(ByVal QueryItem As String, ByVal expr As String)
        Dim nUB As Integer
        nUB = UBound(m_Fields) - 1
        With m_Fields(UBound(m_Fields) - 1)
            nUB = UBound(.Items)
            .Items(nUB) = New QueryStruct
            .Items(nUB).Item = QueryItem
            .Items(nUB).expr = expr
            ReDim Preserve .Items(nUB + 1)
        End With
    End Sub

    ''' <summary>
    ''' Copies the chosen field's name, label, search type, field type and From/To values into a
    ''' view field and lets the filter controller build the expression, passing the logon date
    ''' along.
    ''' </summary>
    Public Function BuildExpression(ByVal fldName As String, ByVal fld As Integer, ByVal Verbose As Boolean) As String

        Dim Field As SolveTia.Models.ViewField = New SolveTia.Models.ViewField()
        BuildExpression = ""

        With m_Fields(fld)
            Field.Name = .fld
            Field.Caption = .fldlbl
            Field.SearchType = .Srch
            Field.FieldType = .Typ
            Field.FilterFrom = .ReturnFrom
            Field.FilterTo = .ReturnTo
        End With
        BuildExpression = SolveTia.SQLControllers.ReportFilterController.BuildExpression(Field, Verbose, LogonDate)
    End Function

    ''' <summary>
    ''' Returns the ID of the first row whose Name matches, or an empty string when no row matches.
    ''' </summary>
    Private Function IDFromName(ByRef rs As SolveTia.Recordset, ByVal Name As String) As String
        'This searches a recordset for a matching name
        'It returns the ID or advises that there is no match
        Dim ID As String
        ID = ""
        With rs
            ' The name goes through SQLStr before being quoted inside the filter text.
            .Filter = "[Name] = '" & SQLStr(Name) & "'"
            If Not .EOF Then
                ID = CStr(.Fields("ID").Value)
            End If
            ' Clears the filter afterwards so the caller gets the recordset back unfiltered.
            .Filter = ""
        End With
        IDFromName = ID
    End Function

    ''' <summary>
    ''' Looks the caption up in the caption/value pairs supplied by a journal entry object, which is
    ''' disposed as soon as the pairs are copied.
    ''' </summary>
    Private Function ClearedFromName(ByVal Name As String) As Integer
        Dim ClsJE As IJournalEntry
        Dim szCaptions() As String
        Dim lValue() As Integer
        Dim nEle As Integer
        Dim i As Integer

        ClearedFromName = -1
        ReDim szCaptions(0)
        ReDim lValue(0)
        ClsJE = New JournalEntry
        ClsJE.ReturnClearedNameValuePairs(szCaptions, lValue)
        ClsJE.Dispose()
        nEle = UBound(szCaptions)
        ' Every pair is checked without stopping, so if a caption appears twice the later value
        ' wins.
        For i = 0 To nEle
            If szCaptions(i) = Name Then
                ClearedFromName = lValue(i)
            End If
        Next i
        ' Note returns -1 if nothing found
    End Function

    ''' <summary>
    ''' Same lookup as ClearedFromName, using the job status pairs; the last matching caption wins
    ''' and -1 means no match.
    ''' </summary>
    Private Function JobStatusFromName(ByVal Name As String) As Long
        Dim ClsJE As IJournalEntry
        Dim szCaptions() As String
        Dim lValue() As Integer
        Dim nEle As Integer
        Dim i As Integer

        JobStatusFromName = -1
        ReDim szCaptions(0)
        ReDim lValue(0)
        ClsJE = New JournalEntry
        ClsJE.ReturnJobStatusNameValuePairs(szCaptions, lValue)
        ClsJE.Dispose()
        nEle = UBound(szCaptions)
        For i = 0 To nEle
            If szCaptions(i) = Name Then
                JobStatusFromName = lValue(i)
            End If
        Next i
        ' Note returns -1 if nothing found
    End Function
    ''' <summary>
    ''' Only two names are known: Normal gives 0, Warranty gives 100, and anything else, including a
    ''' different case, gives -1.
    ''' </summary>
    Private Function JobTypeFromName(ByVal Name As String) As Long
        Dim Ival As Integer

        JobTypeFromName = -1
        Ival = -1

        Select Case Name
            Case "Normal"
                Ival = 0
            Case "Warranty"
                Ival = 100
        End Select

        JobTypeFromName = Ival
        ' Note returns -1 if nothing found

    End Function

    ''' <summary>
    ''' Same caption lookup, over the pairs returned by ReturnPRRptTypeNameValuePairs; the last
    ''' match wins.
    ''' </summary>
    Private Function PRRptTypeFromName(ByVal Name As String) As Long
        Dim ClsJE As IJournalEntry
        Dim szCaptions() As String
        Dim lValue() As Integer
        Dim nEle As Integer
        Dim i As Integer

        PRRptTypeFromName = -1
        ReDim szCaptions(0)
        ReDim lValue(0)
        ClsJE = New JournalEntry
        ClsJE.ReturnPRRptTypeNameValuePairs(szCaptions, lValue)
        ClsJE.Dispose()
        nEle = UBound(szCaptions)
        For i = 0 To nEle
            If szCaptions(i) = Name Then
                PRRptTypeFromName = lValue(i)
            End If
        Next i
        ' Note returns -1 if nothing found
    End Function

    ''' <summary>
    ''' Same caption lookup, over the pairs returned by ReturnPRTypeSubNameValuePairs; the last
    ''' match wins.
    ''' </summary>
    Private Function PRTypeSubFromName(ByVal Name As String) As Long
        Dim ClsJE As IJournalEntry
        Dim szCaptions() As String
        Dim lValue() As Integer
        Dim nEle As Integer
        Dim i As Integer

        PRTypeSubFromName = -1
        ReDim szCaptions(0)
        ReDim lValue(0)
        ClsJE = New JournalEntry
        ClsJE.ReturnPRTypeSubNameValuePairs(szCaptions, lValue)
        ClsJE.Dispose()
        nEle = UBound(szCaptions)
        For i = 0 To nEle
            If szCaptions(i) = Name Then
                PRTypeSubFromName = lValue(i)
            End If
        Next i
        ' Note returns -1 if nothing found
    End Function

    ''' <summary>
    ''' Same caption lookup, over the source pairs; the last match wins.
    ''' </summary>
    Private Function AcctSourceFromName(ByVal Name As String) As Long
        Dim ClsJE As IJournalEntry
        Dim szCaptions() As String
        Dim lValue() As Integer
        Dim nEle As Integer
        Dim i As Integer

        AcctSourceFromName = -1
        ReDim szCaptions(0)
        ReDim lValue(0)
        ClsJE = New JournalEntry
        ClsJE.ReturnSourceNameValuePairs(szCaptions, lValue)
        ClsJE.Dispose()
        nEle = UBound(szCaptions)
        For i = 0 To nEle
            If szCaptions(i) = Name Then
                AcctSourceFromName = lValue(i)
            End If
        Next i
        ' Note returns -1 if nothing found
    End Function

    ''' <summary>
    ''' Same caption lookup, over the transaction type pairs; the last match wins.
    ''' </summary>
    Private Function AcctTransTypeFromName(ByVal Name As String) As Long
        Dim ClsJE As IJournalEntry
        Dim szCaptions() As String
        Dim lValue() As Integer
        Dim nEle As Integer
        Dim i As Integer

        AcctTransTypeFromName = -1
        ReDim szCaptions(0)
        ReDim lValue(0)
        ClsJE = New JournalEntry
        ClsJE.ReturnTransTypeNameValuePairs(szCaptions, lValue)
        ClsJE.Dispose()
        nEle = UBound(szCaptions)
        For i = 0 To nEle
            If szCaptions(i) = Name Then
                AcctTransTypeFromName = lValue(i)
            End If
        Next i
        ' Note returns -1 if nothing found
    End Function

    ''' <summary>
    ''' Same caption lookup, over the account category pairs; the last match wins.
    ''' </summary>
    Private Function AcctCategoryFromName(ByVal Name As String) As Long
        Dim ClsJE As IJournalEntry
        Dim szCaptions() As String
        Dim lValue() As Integer
        Dim nEle As Integer
        Dim i As Integer

        AcctCategoryFromName = -1
        ReDim szCaptions(0)
        ReDim lValue(0)
        ClsJE = New JournalEntry
        ClsJE.ReturnAccountCatNameValuePairs(szCaptions, lValue)
        ClsJE.Dispose()
        nEle = UBound(szCaptions)
        For i = 0 To nEle
            If szCaptions(i) = Name Then
                AcctCategoryFromName = lValue(i)
            End If
        Next i
        ' Note returns -1 if nothing found
    End Function

    ''' <summary>
    ''' Adds a sort choice into the trailing slot of m_Orders and grows the array by one. SQL()
    ''' later matches nm against the combo text to use expr, rpt and Orderby.
    ''' </summary>
    Public Sub AddSort(ByVal nm As String, ByVal expr As String, Optional ByRef rpt As String = "", Optional ByVal SQL As String = "", Optional ByVal Orderby As String = "")
        Dim nUB As Integer
        nUB = UBound(m_Orders)
        ReDim Preserve m_Orders(nUB + 1)
        m_Orders(nUB) = New OrderStruct
        m_Orders(nUB).SortName = nm
        m_Orders(nUB).Expression = expr
        m_Orders(nUB).Report = rpt

        ' An empty SQL copies m_szSQL as it stands now, so SQLStatement or Init must be set before
        ' this is called for the copy to be useful.
        If SQL = "" Then
            m_Orders(nUB).SQL = m_szSQL
        Else
            m_Orders(nUB).SQL = SQL
        End If
        If Orderby <> "" Then
            m_Orders(nUB).Orderby = Orderby
        End If
    End Sub

    ''' <summary>
    ''' Builds either a full statement or, when Verbose is True, a readable filter summary. It also
    ''' rewrites shared state: the matching sort entry may replace m_szReport and m_szSQL, and
    ''' m_szSortOrder is overwritten at the end, so a second call starts from the first call's
    ''' result.
    ''' </summary>
    Public Function SQL(ByRef SelectStr As String, ByRef WhereStr As String, ByRef OrderByStr As String, Optional ByRef Verbose As Boolean = False) As String
        Dim szSqlResult As String
        Dim szWhere As String
        Dim szOrder As String
        Dim szExpression As String
        Dim szFldExpression As String
        Dim i As Integer
        Dim nComma As Integer
        Dim f1 As String
        Dim f2 As String
        Dim nFilterType As Integer
        Dim szOrderByOverride As String
        Dim nPos As Integer

        szWhere = ""
        szOrder = m_szSortOrder
        szExpression = ""
        szFldExpression = ""
        szOrderByOverride = ""

        ' Every order entry is compared and the last one whose name equals the combo text wins.
        ' Its Report, if set, switches the report and base SQL for this and later calls.
        If UBound(m_Orders) > 0 Then
            For i = 0 To UBound(m_Orders) - 1
                If m_Orders(i).SortName = m_szSortOrderCombo Then
                    If Len(m_Orders(i).Orderby) > 0 Then
                        szOrderByOverride = m_Orders(i).Orderby
                    End If
                    szExpression = m_Orders(i).Expression
                    If Len(m_Orders(i).Report) > 0 Then
                        m_szReport = m_Orders(i).Report
                        m_szSQL = m_Orders(i).SQL
                    End If
                End If
            Next i
        End If
        ' Query fields (structType 1) contribute the stored expression of the item whose text
        ' equals the field's From value, compared ignoring case; items with an empty expression
        ' add nothing.
        If UBound(m_Fields) > 0 Then
            For i = 0 To UBound(m_Fields) - 1
                If m_Fields(i).structType = 1 Then
                    'this is a query field
                    For nFilterType = 0 To UBound(m_Fields(i).Items) - 1
                        If UCase(m_Fields(i).ReturnFrom) = UCase(m_Fields(i).Items(nFilterType).Item) Then
                            If Not String.IsNullOrEmpty(m_Fields(i).Items(nFilterType).expr) Then
                                If Not Verbose Then
                                    If Len(szWhere) > 0 Then
                                        szWhere = szWhere & " and "
                                    End If
                                    szWhere = szWhere & m_Fields(i).Items(nFilterType).expr
                                Else
                                    If Len(szWhere) > 0 Then
                                        szWhere = szWhere & ", "
                                    End If
                                    ' In the summary, the item is shown as "query field = item"
                                    ' and entries are separated by commas instead of and.
                                    szWhere = szWhere & m_Fields(i).QueryField & " = " & m_Fields(i).Items(nFilterType).Item
                                End If
                            End If
                        End If
                    Next nFilterType
                End If
            Next i
        End If
        ' Plain fields (structType 0) take part only when they have a From value and either a
        ' column name or the summary is being built.
        For i = 0 To UBound(m_Fields) - 1
            If (m_Fields(i).structType = 0) And (Len(m_Fields(i).ReturnFrom) > 0) And ((Len(m_Fields(i).fld) > 0) Or Verbose) Then
                ' A column text containing a comma is split at the first comma; for example
                ' "[A],[B]" is passed to BuildExpression as two halves and the two results are
                ' joined as (first or second).
                nComma = InStr(m_Fields(i).fld, ",", CompareMethod.Binary)
                If nComma < 1 Then
                    If Not Verbose Then
                        szFldExpression = BuildExpression(m_Fields(i).fld, i, Verbose)
                    Else
                        szFldExpression = BuildExpression(m_Fields(i).fldlbl, i, Verbose)
                    End If
                Else
                    If Not Verbose Then
                        f1 = BuildExpression(Left(m_Fields(i).fld, nComma - 1), i, Verbose)
                        f2 = BuildExpression(Mid(m_Fields(i).fld, nComma + 1), i, Verbose)
                        szFldExpression = "(" & f1 & " or " & f2 & ")"
                    Else
                        szFldExpression = BuildExpression(m_Fields(i).fldlbl, i, Verbose)
                    End If
                End If
                If Len(szFldExpression) > 0 Then
                    If Not Verbose Then
                        If Len(szWhere) > 0 Then
                            szWhere = szWhere & " and "
                        End If
                    Else
                        If Len(szWhere) > 0 Then
                            szWhere = szWhere & ", "
                        End If
                    End If
                    szWhere = szWhere & szFldExpression
                End If
            End If
        Next i
        ' The fixed extra condition from Init is added only to the real SQL, not to the summary.
        If Not Verbose And Len(m_szQuery) > 0 Then
            If Len(szWhere) > 0 Then
                szWhere = szWhere & " and "
            End If
            szWhere = szWhere & m_szQuery
        End If

        szSqlResult = m_szSQL

        ' When the chosen sort has an expression, the first quoted 'SORT' in the base SQL, or
        ' failing that 123.45, is cut out (both are six characters, matching the +6) and the
        ' expression in parentheses put in its place. With neither present, the expression becomes
        ' the ORDER BY unless it contains a curly brace.
        If Len(szExpression) > 0 Then
            nPos = InStr(szSqlResult, "'SORT'", CompareMethod.Binary)
            If nPos = 0 Then
                nPos = InStr(szSqlResult, "123.45", CompareMethod.Binary)
            End If
            If nPos > 0 Then
                szSqlResult = Left(szSqlResult, nPos - 1) & "(" & szExpression & ")" & Mid(szSqlResult, nPos + 6)
            Else
                If InStr(szExpression, "{", CompareMethod.Binary) = 0 Then
                    szOrder = szExpression
                End If
            End If
        End If
        ' if a sort order is specified for a report
        ' then use it
        If Len(szOrderByOverride) > 0 Then
            ' A non-empty Orderby on the chosen sort entry wins over both the default sort order
            ' and the sort expression.
            szOrder = szOrderByOverride
        End If

        ' The output parameters get the untokenised parts first and are then tokenised in place,
        ' so callers receive SQL with field values already substituted.
        If Not Verbose Then
            SelectStr = szSqlResult

            WhereStr = szWhere
            OrderByStr = szOrder

            Call Tokenize(szSqlResult)
            Call Tokenize(SelectStr)
            Call Tokenize(WhereStr)
            Call Tokenize(OrderByStr)

            ' The untokenised WHERE text decides whether a WHERE clause is added, but the
            ' tokenised text is what gets appended.
            If Len(szWhere) > 0 Then
                szSqlResult = szSqlResult & " WHERE " & WhereStr
            End If
            If Len(GroupBy) > 0 Then
                szSqlResult = szSqlResult & " GROUP BY " & GroupBy
            End If
            If Len(szOrder) > 0 Then
                szSqlResult = szSqlResult & " ORDER BY " & OrderByStr
            End If
        Else
            ' In summary mode the output parameters are cleared and only the filter description is
            ' returned.
            SelectStr = ""
            WhereStr = ""
            OrderByStr = ""
            szSqlResult = szWhere
        End If
        ' don't save a custom sort
        ' use the combo box text
        If InStr(szExpression, "{", CompareMethod.Binary) > 0 Then
            m_szSortOrder = szExpression
        Else
            m_szSortOrder = szOrder
        End If
        SQL = szSqlResult

    End Function

    'This function formats the dt which comes from the user.
    'It can be in 2 formats mm/yyyy, mmyy, mm/yy,
    'D = current period
    Public Function FormatPeriod(ByRef dt As String) As String
        Dim s As String

        Try
            If dt <> "" Then
                If UCase(dt) = "D" Then
                    s = Format(Now, "MM/yyyy")
                ElseIf (Len(dt) = 1 Or Len(dt) = 2) And IsNumeric(dt) Then
                    s = Format$(dt, "00") & "/" & Format$(Now, "yyyy")
                    ' If we get 4 characters.
                ElseIf Len(dt) = 4 And IsNumeric(dt) Then
                    'Try to determine which century to use.
                    If Val(Mid(dt, 3)) > 60 Then
                        ' Mid(...,7,2) of the current date as MM/dd/yyyy gives the first two
                        ' digits of the current year.
                        s = Left(dt, 2) & "/" & Mid(Format(Now, "MM/dd/yyyy"), 7, 2) & Mid(dt, 3, 2)
                    Else
                        s = Left(dt, 2) & "/" & "20" & Mid(dt, 3, 2)
                    End If
                ElseIf Len(dt) = 5 And (Mid$(dt, 3, 1) = "/") Then
                    ' Five characters such as "05/25" keep "05/", add the current century digits
                    ' and then the two-digit year.
                    s = Left(dt, 3) & Mid(Format(Now, "MM/dd/yyyy"), 7, 2) & Mid(dt, 4)
                ElseIf Len(dt) = 6 Then
                    s = Left(dt, 2) & "/" & Mid(dt, 3)
                Else
                    s = dt
                End If
            Else
                s = ""
            End If
            s = UCase(s)
            ' If we still have a problem use the current
            If (Not (IsNumeric(Left(s, 2)) And Mid(s, 3, 1) = "/" And IsNumeric(Right(s, 4)))) Then
                s = Format$(Now, "MM/yyyy")
            End If
        Catch ex As Exception
            s = Format$(Now, "MM/yyyy")
        End Try
        FormatPeriod = s
    End Function

    'This function formats the dt which comes from the user.
    'It can be in 2 formats mm/dd/yyyy, mmddyy, mm/dd/yy,
    'D = current date
    Public Function FormatDate(ByRef dt As String) As String
        Dim s As String

        Try
            If dt <> "" Then
                If UCase(dt) = "D" Then
                    s = Format$(Now, "MM/dd/yyyy")
                ElseIf Len(dt) = 4 And IsNumeric(dt) Then
                    s = Left$(dt, 2) & "/" & Mid$(dt, 3, 2) & "/" & Format$(Now, "yyyy")
                ElseIf Len(dt) = 6 And IsNumeric(dt) Then
                    s = Left$(dt, 2) & "/" & Mid$(dt, 3, 2) & "/" & Mid$(dt, 5, 2)
                ElseIf Len(dt) = 5 And (Mid$(dt, 3, 1) = "/") Then
                    s = dt & "/" & Format$(Now, "yyyy")
                ElseIf Len(dt) = 8 And IsNumeric(dt) Then
                    s = Left$(dt, 2) & "/" & Mid$(dt, 3, 2) & "/" & Right(dt, 4)
                Else
                    s = dt
                End If
                s = UCase(s)
                If (s <> "JAN") And (s <> "FEB") And (s <> "MAR") And (s <> "APR") And (s <> "MAY") And (s <> "JUN") And (s <> "JUL") And (s <> "AUG") And (s <> "SEP") And (s <> "OCT") And (s <> "NOV") And (s <> "DEC") Then
                    ' DateAdd with zero years only parses the text as a date, so the result is the
                    ' same day re-formatted as MM/dd/yyyy; unparseable text throws into the Catch.
                    s = Format(DateAdd("yyyy", 0, Format$(s, "MM/dd/yyyy")), "MM/dd/yyyy")
                End If
            Else
                s = dt
            End If

            s = UCase(s)
        Catch ex As Exception
            s = Format$(Now, "MM/dd/yyyy")
        End Try
        FormatDate = s
    End Function

    ''' <summary>
    ''' Extra column names the caller wants hidden from the add-filter dialog; AddFilter upper-cases
    ''' them before use.
    ''' </summary>
    Private _excludeFromFiltersList As New List(Of String)
    Public Property ExcludeFromFiltersList As List(Of String)
        Get
            Return _excludeFromFiltersList
        End Get
        Set(value As List(Of String))
            _excludeFromFiltersList = value
        End Set
    End Property

    ''' <summary>
    ''' Opens the add-filter dialog for the current base SQL, hiding a fixed list of ID and similar
    ''' columns plus the caller's list. Each chosen column is added as a non-stock field, which is
    ''' what makes SaveFilters keep it for the next run; the chosen filters are also returned.
    ''' </summary>
    Public Function AddFilter() As List(Of SolveTia.Models.ReportViewFilterModel)
        Dim excludeList As New List(Of String)

        With excludeList
            .Add("DEPTID")
            .Add("JOBID")
            .Add("JOBCLASSID")
            .Add("ITEMID")
            .Add("ACCOUNTID")
            .Add("INVOICETRANSID")
            .Add("PROMDATE")
            .Add("PROMTIME")
            .Add("VENDORLOCID")
        End With
        For Each Item As String In ExcludeFromFiltersList
            excludeList.Add(Item.ToUpper)
        Next

        Dim vm = New SolveTia.ViewModels.ReportAddFilterViewModel(m_szSQL, excludeList)

        Dim winDisp As New ValvaRio.WindowsDispatcher(Nothing)

        winDisp.ShowDialog(vm)

        Dim FiltersSelected = vm.SelectedFilters
        For Each field In FiltersSelected
            Dim x As SolveTia.Models.ViewStructure.eSearchType = SolveTia.SQLControllers.ReportFilterController.SearchType(field.Caption, "")
            Dim fld = field.FieldName
            ' Column names are wrapped in square brackets unless they already start with one.
            If fld.Substring(0, 1) <> "[" Then
                fld = "[" & field.FieldName & "]"
            End If
            ' StockFilter is passed as False so these user-added filters are saved by SaveFilters
            ' and reloaded by LoadFilters.
            AddField(0, fld, field.Caption, field.FieldType, SolveTia.SQLControllers.ReportFilterController.SpecialFormattingString(fld), x, 0, "", False, "", "", field.IsRange, False)
        Next
        Return FiltersSelected
    End Function

    ''' <summary>
    ''' Every entry from iIndex onward moves down one slot, so the entry at iIndex - 1 is
    ''' overwritten, and the array then shrinks by one to keep the single trailing empty slot.
    ''' </summary>
    Public Sub RemoveField(ByVal iIndex As Integer)
        Dim i As Integer
        For i = iIndex To UBound(m_Fields) - 1
            m_Fields(i - 1) = m_Fields(i)
        Next i
        ReDim Preserve m_Fields(UBound(m_Fields) - 1)
    End Sub

    ''' <summary>
    ''' Goes through the properties, so a Nothing group-by is stored as an empty string.
    ''' </summary>
    Public Sub Init(ByVal rSql As String, ByVal rCaption As String, ByVal rReport As String, ByVal rSortOrder As String, ByVal rTitleSend As String, Optional ByVal rQuery As String = "", Optional ByVal rGroupBy As String = "")
        SQLStatement = rSql
        Report = rReport
        RptTitle = rTitleSend
        Caption = rCaption
        SortOrder = rSortOrder
        GroupBy = rGroupBy
        Query = rQuery
    End Sub

    ''' <summary>
    ''' Deflt holds the default From value, or From and To separated by the first pipe: "10|20"
    ''' gives From "10" and To "20". The field is marked as a stock filter, so SaveFilters does not
    ''' store it.
    ''' </summary>
    Public Sub NewField(ByVal fld As String, ByVal fldlbl As String, Optional ByVal typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum = Nothing, Optional ByVal pic As String = "", Optional ByVal srch As SolveTia.Models.ViewStructure.eSearchType = Nothing, Optional ByVal range As Boolean = False, Optional ByVal MaxLen As Integer = 0, Optional ByVal Deflt As String = "", Optional ByVal Required As Boolean = false)
        Dim szFrom As String
        Dim szTo As String
        Dim nPipe As Integer


        szFrom = ""
        szTo = ""

        ' With no pipe the whole default becomes the From value and To stays empty.
        nPipe = InStr(Deflt, "|", CompareMethod.Binary)
        If nPipe = 0 Then
            szFrom = Deflt
            szTo = ""
        Else
            szFrom = Mid(Deflt, 1, nPipe - 1)
            szTo = Mid(Deflt, nPipe + 1)
        End If
        AddField(0, fld, fldlbl, typ, pic, srch, MaxLen, "", True, szFrom, szTo, range, Required)
    End Sub



    ''' <summary>
    ''' Starts a query field, structType 1, whose items are then added with NewQuery; nm is shown as
    ''' the query field name in the verbose summary.
    ''' </summary>
    Public Sub NewQueryField(ByVal nm As String)
        AddField(1, "", "", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eText, "", SolveTia.Models.ViewStructure.eSearchType.eNotApplicable, 0, nm, True, "", "", False, False)
    End Sub
    ''' <summary>
    ''' Must follow NewQueryField, because AddQuery always writes to the last field defined.
    ''' </summary>
    Public Sub NewQuery(ByVal Item As String, ByVal expr As String)
        ' add this item and expresion to the last query field
        AddQuery(Item, expr)
    End Sub

    ''' <summary>
    ''' Loops until the run is cancelled. Each pass builds a new form, shows it unless the interface
    ''' is disabled, reads the answers back, and if not cancelled builds the SQL, opens the
    ''' recordset and previews or prints. A preview ends the loop; after a print the dialog is shown
    ''' again. Cancelling calls Dispose, which saves the user's filters.
    ''' </summary>
    Public Overridable Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional CustNo As String = "", Optional LocNo As String = "", Optional AgrmtNo As String = "")
        Dim ClsReportInterfaceForm As IReportInterfaceForm
        Dim i As Integer
        Dim szSQL As String

        ' A fresh run resets the sort choice and loads the filters saved for this report title; a
        ' re-entry only closes a recordset left open.
        If Reinit = False Then
            m_bFirst = True
            m_szSortOrderCombo = ""
            LoadFilters()
        Else
            ' If we move focus away we don't destroy the
            ' form so we must close the filter recordset
            If m_rsRecSet.State <> 0 Then
                m_rsRecSet.Close()
            End If
        End If
        Do
            ClsReportInterfaceForm = New ReportInterfaceForm
            With ClsReportInterfaceForm
                .ReportInterfaceObject = Me
                .SetConnectionObject(m_objConn)
                .SetPropertiesObject(m_objProp)
                .SetLogonDate(LogonDate)
                .SetLogonName(LogonName)

                ' Must run before ShowDialog so the form gets the SQL, sort caption and sort
                ' choice; it also clears m_bFirst.
                InitializeInterface(ClsReportInterfaceForm, m_bFirst, m_szSortOrderCombo)
                If Not m_bInterfaceDisabled Then
                    .ShowDialog()
                End If

                ReturnValuesAfterInterface(ClsReportInterfaceForm, m_szSortOrderCombo)


                ' With the dialog skipped, a fresh run goes ahead exactly once, while a re-entry
                ' counts as cancelled; the check after the With block then ends the loop either
                ' way.
                If m_bInterfaceDisabled Then
                    If Reinit Then
                        m_bCancelled = True
                    Else
                        m_bCancelled = False
                    End If
                End If
                ' The full SQL is built first, then the summary; both calls share and change the
                ' sort state, so this order must be kept.
                If Not Cancelled Then
                    Dim sql1 As String = ""
                    Dim sql2 As String = ""
                    Dim sql3 As String = ""
                    Dim block As String = ""
                    Dim nFilters As Boolean = False
                    ' Both SQL and Filters get set simultaneously.
                    szSQL = SQL(sql1, sql2, sql3, nFilters)
                    ' The non-verbose call already stored its ORDER BY text in m_szSortOrder, so
                    ' this call starts from it.
                    m_szFilters = SQL(block, sql2, sql3, True)
                    m_rsRecSet.Open(szSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    Sort = SortOrder
                    Dim strSave As String
                    strSave = m_szPref1
                    ' A Pref1 of the form [FILTER:label] is swapped for the From value of the
                    ' field with that exact label while the report runs, then restored afterwards;
                    ' for example "[FILTER:Region]" looks up the field labelled Region.
                    If Mid(m_szPref1, 1, 8) = "[FILTER:" Then
                        Dim t As String = Mid$(m_szPref1, 9)
                        t = Mid$(t, 1, Len(t) - 1)
                        For i = 0 To UBound(m_Fields) - 1
                            If m_Fields(i).fldlbl = t Then
                                m_szPref1 = m_Fields(i).ReturnFrom
                                Exit For
                            End If
                        Next
                    End If
                    ' Setting m_bCancelled after a preview ends the loop; printing leaves it as
                    ' read from the form, so the dialog comes back.
                    If ClsReportInterfaceForm.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                        PreviewReport(False, True)
                        m_bCancelled = True
                    Else
                        PrintReport(False)
                    End If
                    m_szPref1 = strSave
                Else
                    Dispose()
                End If
            End With
            ClsReportInterfaceForm.Dispose()
            ClsReportInterfaceForm = Nothing

            If m_bInterfaceDisabled Then
                m_bCancelled = True
            End If

        Loop While (Not Cancelled)
    End Sub

    ''' <summary>
    ''' Copies each field back from the form through ByRef arguments into m_Fields, growing the
    ''' array when the form has more fields. Afterwards the array is cut back so its upper bound
    ''' equals the form's field count, keeping the trailing empty slot. The title and printer are
    ''' also read back.
    ''' </summary>
    Public Sub ReturnValuesAfterInterface(ByVal objForm As IReportInterfaceForm, ByVal SortOrderCombo As String)
        Dim i As Integer
        With objForm
            m_bCancelled = .Cancelled
            For i = 0 To .FieldCount - 1
                If i >= UBound(m_Fields) Then
                    ReDim Preserve m_Fields(i)
                    ReDim Preserve m_Fields(i).Items(0)
                End If
                .ReturnField(i, m_Fields(i).structType, m_Fields(i).fld, m_Fields(i).fldlbl, m_Fields(i).Typ, m_Fields(i).pic, m_Fields(i).Srch, m_Fields(i).MaxLen, m_Fields(i).Deflt, m_Fields(i).QueryField, m_Fields(i).StockFilter, m_Fields(i).ReturnFrom, m_Fields(i).ReturnTo, m_Fields(i).Range)


            Next i
            If UBound(m_Fields) > .FieldCount Then
                ReDim Preserve m_Fields(.FieldCount)
            End If
            RptTitle = .ReportTitle
            SortOrderCombo = .SortOrderCombo
            m_szPrinter = .SelectedPrinter
        End With
    End Sub

    ''' <summary>
    ''' Stores every field not marked as stock under the report title, keeping name, caption, search
    ''' type, format and field type; From/To values are not saved.
    ''' </summary>
    Public Sub SaveFilters()
        Dim _viewFilter As SolveTia.Models.ReportFilterModel = New SolveTia.Models.ReportFilterModel
        _viewFilter.Name = RptTitle


        Dim vf As SolveTia.Models.ViewField
        For i As Integer = 0 To UBound(m_Fields) - 1
            vf = New SolveTia.Models.ViewField
            With m_Fields(i)
                If Not .StockFilter Then
                    vf.Name = .fld
                    vf.Caption = .fldlbl
                    vf.SearchType = .Srch
                    vf.FormatString = .pic
                    vf.FieldType = .Typ
                    _viewFilter.Filters.Add(vf)
                End If
            End With
        Next
        SolveTia.SQLControllers.ReportFilterController.Save(_viewFilter)

    End Sub

    ''' <summary>
    ''' Adds each saved filter as a non-stock range field. A missing saved set is ignored silently,
    ''' and any other error is shown to the user instead of thrown.
    ''' </summary>
    Public Sub LoadFilters()
        Try
            Dim rptFilters As SolveTia.Models.ReportFilterModel = SolveTia.SQLControllers.ReportFilterController.Load(RptTitle)
            For Each item In rptFilters.Filters
                AddField(0, item.Name, item.Caption, item.FieldType, item.FormatString, item.SearchType, 0, "", False, "", "", True, False)
            Next
        Catch ex As SolveTia.Exceptions.ESCRecordNotFoundException
            'Nothing to see here
        Catch ex As Exception
            ShowMessageBox("Error loading report filters: " & ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub


    ''' <summary>
    ''' The ByRef firsttime is set to False so the caller's first-run flag is cleared once the form
    ''' has been prepared.
    ''' </summary>
    Public Sub InitializeInterface(ByVal objForm As IReportInterfaceForm, ByRef firsttime As Boolean, ByRef SortOrderCombo As String)
        With objForm
            .SetSQL(m_szSQL)
            .SortCaption = m_szSortLabel
            .SortOrderCombo = SortOrderCombo
            .FormatForm()

            firsttime = False
        End With
    End Sub

    Public Property LogonDate() As Date
        Get
            LogonDate = m_dLogonDate
        End Get
        Set(ByVal Value As Date)
            m_dLogonDate = Value
        End Set
    End Property
    Public Property LogonName() As String
        Get
            LogonName = m_szLogonName
        End Get
        Set(ByVal Value As String)
            m_szLogonName = Value
        End Set
    End Property
    Public Property SortCaption() As String
        Get
            SortCaption = m_szSortLabel
        End Get
        Set(ByVal Value As String)
            m_szSortLabel = Value
        End Set
    End Property
    ''' <summary>
    ''' Once called, ShowForm no longer shows the dialog and ends after a single pass.
    ''' </summary>
    Public Sub DisableInterface()
        m_bInterfaceDisabled = True
    End Sub

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = m_bCancelled
        End Get
    End Property
    ''' <summary>
    ''' Write-only; ShowForm stores the sort order here after opening each recordset.
    ''' </summary>
    Protected WriteOnly Property Sort() As String
        Set(ByVal Value As String)
            m_szSort = Value
        End Set
    End Property
    Public Property Filters() As String
        Get
            Filters = m_szFilters
        End Get
        Set(ByVal Value As String)
            m_szFilters = Value
        End Set
    End Property
    ''' <summary>
    ''' Parallel arrays of sub-report names and their recordsets, each keeping a trailing empty
    ''' slot; PrintReport and PreviewReport pass the pairs 0 to UBound - 1 to the report.
    ''' </summary>
    Private m_SubName() As String
    Private m_SubTbl() As SolveTia.Recordset
    Public Sub BeginSubTables()
        ReDim m_SubName(0)
        ReDim m_SubTbl(0)
    End Sub
    Public Sub SetAlterReportObject(ByRef obj As IReportAlter)
        m_Alter = obj
    End Sub
    ''' <summary>
    ''' Setting virtual data also drops every sub-report table added so far.
    ''' </summary>
    Public Sub SetVirtualDataObject(ByRef VirtualData As IVirtualReportData)
        m_VirtualData = VirtualData
        ReDim m_SubName(0)
        ReDim m_SubTbl(0)
    End Sub
    ' Arrays of sub report names and sub table
    ' Note we store the subreport table name here since the names can change and toast the refresh
    Public Sub AddSubTable(ByVal subreportName As String, ByVal tbl As SolveTia.Recordset)
        ' Fills the trailing slot of both arrays, then grows both, so they stay the same length.
        Dim nUB As Integer
        nUB = UBound(m_SubName)
        m_SubName(nUB) = subreportName
        m_SubTbl(nUB) = tbl
        ReDim Preserve m_SubName(nUB + 1)
        ReDim Preserve m_SubTbl(nUB + 1)
    End Sub


    ''' <summary>
    ''' Up to fifteen values handed to the report object; PrintReport passes only non-empty ones,
    ''' while PreviewReport passes all of them.
    ''' </summary>
    Private m_szPref1 As String = ""
    Private m_szPref2 As String = ""
    Private m_szPref3 As String = ""
    Private m_szPref4 As String = ""
    Private m_szPref5 As String = ""
    Private m_szPref6 As String = ""
    Private m_szPref7 As String = ""
    Private m_szPref8 As String = ""
    Private m_szPref9 As String = ""
    Private m_szPref10 As String = ""
    Private m_szPref11 As String = ""
    Private m_szPref12 As String = ""
    Private m_szPref13 As String = ""
    Private m_szPref14 As String = ""
    Private m_szPref15 As String = ""
    ''' <summary>
    ''' Passed to the preview only when it reads from the recordset rather than virtual data.
    ''' </summary>
    Private m_szFilterString As String = ""

    Public Property Pref1() As String
        Get
            Return m_szPref1
        End Get
        Set(ByVal Value As String)
            m_szPref1 = Value
        End Set
    End Property
    Public Property Pref2() As String
        Get
            Return m_szPref2
        End Get
        Set(ByVal Value As String)
            m_szPref2 = Value
        End Set
    End Property
    Public Property Pref3() As String
        Get
            Return m_szPref3
        End Get
        Set(ByVal Value As String)
            m_szPref3 = Value
        End Set
    End Property
    Public Property Pref4() As String
        Get
            Return m_szPref4
        End Get
        Set(ByVal Value As String)
            m_szPref4 = Value
        End Set
    End Property
    Public Property Pref5() As String
        Get
            Return m_szPref5
        End Get
        Set(ByVal Value As String)
            m_szPref5 = Value
        End Set
    End Property
    Public Property Pref6() As String
        Get
            Return m_szPref6
        End Get
        Set(ByVal Value As String)
            m_szPref6 = Value
        End Set
    End Property
    Public Property Pref7() As String
        Get
            Return m_szPref7
        End Get
        Set(ByVal Value As String)
            m_szPref7 = Value
        End Set
    End Property
    Public Property Pref8() As String
        Get
            Return m_szPref8
        End Get
        Set(ByVal Value As String)
            m_szPref8 = Value
        End Set
    End Property
    Public Property Pref9() As String
        Get
            Return m_szPref9
        End Get
        Set(ByVal Value As String)
            m_szPref9 = Value
        End Set
    End Property
    Public Property Pref10() As String
        Get
            Return m_szPref10
        End Get
        Set(ByVal Value As String)
            m_szPref10 = Value
        End Set
    End Property
    Public Property Pref11() As String
        Get
            Return m_szPref11
        End Get
        Set(ByVal Value As String)
            m_szPref11 = Value
        End Set
    End Property
    Public Property Pref12() As String
        Get
            Return m_szPref12
        End Get
        Set(ByVal Value As String)
            m_szPref12 = Value
        End Set
    End Property
    Public Property Pref13() As String
        Get
            Return m_szPref13
        End Get
        Set(ByVal Value As String)
            m_szPref13 = Value
        End Set
    End Property
    Public Property Pref14() As String
        Get
            Return m_szPref14
        End Get
        Set(ByVal Value As String)
            m_szPref14 = Value
        End Set
    End Property
    Public Property Pref15() As String
        Get
            Return m_szPref15
        End Get
        Set(ByVal Value As String)
            m_szPref15 = Value
        End Set
    End Property
    Public Property FilterString() As String
        Get
            Return m_szFilterString
        End Get
        Set(ByVal Value As String)
            m_szFilterString = Value
        End Set
    End Property


    ''' <summary>
    ''' Sends the report straight to the printer using the stored recordset or virtual data, the
    ''' preferences, sub-reports and the local margin settings. Any error jumps to L0 and is dropped
    ''' without a message, and the recordset close at the end is then skipped.
    ''' </summary>
    Public Sub PrintReport(Optional ByVal ShowPrintDialog As Boolean = False)
        On Error GoTo L0
        Dim ReportPreview As C1ReportPreviewNew
        Dim i As Integer

        Dim nTop As Single
        Dim nLeft As Single

        nTop = SolveTia.ESCBase.ESCBase.LocalProperties.RptTopMarginDbl
        nLeft = SolveTia.ESCBase.ESCBase.LocalProperties.RptLeftMarginDbl

        ReportPreview = New C1ReportPreviewNew

        With ReportPreview
            .SetConnection(m_objConn)
            .PropertiesObject = m_objProp

            ' Virtual data, when set, replaces the recordset as the report's data source.
            If m_VirtualData Is Nothing Then
                .SetRecordset(m_rsRecSet)
            Else
                .SetVirtualDataObject(m_VirtualData)
            End If

            .SetReportAlterObject(m_Alter)
            .Report = Report
            .ReportDisplayName = RptTitle
            .ReportSubtitle = RptSubtitle
            .VerboseFilters = m_szFilters

            ' Only non-empty preferences are assigned, leaving the report object's own values in
            ' place otherwise.
            If Len(m_szPref1) > 0 Then
                .Pref1 = m_szPref1
            End If
            If Len(m_szPref2) > 0 Then
                .Pref2 = m_szPref2
            End If
            If Len(m_szPref3) > 0 Then
                .Pref3 = m_szPref3
            End If
            If Len(m_szPref4) > 0 Then
                .Pref4 = m_szPref4
            End If
            If Len(m_szPref5) > 0 Then
                .Pref5 = m_szPref5
            End If
            If Len(m_szPref6) > 0 Then
                .Pref6 = m_szPref6
            End If
            If Len(m_szPref7) > 0 Then
                .Pref7 = m_szPref7
            End If
            If Len(m_szPref8) > 0 Then
                .Pref8 = m_szPref8
            End If
            If Len(m_szPref9) > 0 Then
                .Pref9 = m_szPref9
            End If
            If Len(m_szPref10) > 0 Then
                .Pref10 = m_szPref10
            End If
            If Len(m_szPref11) > 0 Then
                .Pref11 = m_szPref11
            End If
            If Len(m_szPref12) > 0 Then
                .Pref12 = m_szPref12
            End If
            If Len(m_szPref13) > 0 Then
                .Pref13 = m_szPref13
            End If
            If Len(m_szPref14) > 0 Then
                .Pref14 = m_szPref14
            End If
            If Len(m_szPref15) > 0 Then
                .Pref15 = m_szPref15
            End If

            If Len(m_szFilterAfterOpen) > 0 Then
                .FilterAfterOpen = m_szFilterAfterOpen
            End If
            .LogonDate = LogonDate
            If Len(m_dCompareDate) > 0 Then
                .CompareDate = m_dCompareDate
            End If

            If UBound(m_SubName) > 0 Then
                For i = 0 To UBound(m_SubName) - 1

                    .AddSubreportDatasource(m_SubName(i), m_SubTbl(i))
                Next i
            End If

            ' With no printer chosen on the form, a new PrinterSettings object supplies the system
            ' default printer name, which is then kept for later prints.
            If m_szPrinter.Length = 0 Then
                Dim settings As System.Drawing.Printing.PrinterSettings = New System.Drawing.Printing.PrinterSettings
                m_szPrinter = settings.PrinterName
            End If

            .PrintReport(m_szPrinter, nLeft, nTop, ShowPrintDialog)
        End With

        ReportPreview = Nothing
        ' The recordset is closed after printing, which is why ShowForm reopens it on every pass.
        m_rsRecSet.Close()
        Exit Sub

L0:
        Err.Number = 0
    End Sub
    ''' <summary>
    ''' Builds the same report object as PrintReport but shows it on screen; PreviewingFromBase
    ''' hands this object to the preview, and ShowModal keeps the window on top. Errors are shown to
    ''' the user and then cleared.
    ''' </summary>
    Public Sub PreviewReport(Optional ByVal ShowModal As Boolean = False, Optional ByVal PreviewingFromBase As Boolean = False)
        Dim ReportPreview As C1ReportPreviewNew
        Dim i As Integer

        On Error GoTo L0
        ReportPreview = New C1ReportPreviewNew

        With ReportPreview
            If PreviewingFromBase Then
                .ReportInterfaceObject = Me
            End If
            .SetConnection(m_objConn)
            .PropertiesObject = m_objProp

            If m_VirtualData Is Nothing Then
                .SetRecordset(m_rsRecSet)
                .FilterString = m_szFilterString
            Else
                .SetVirtualDataObject(m_VirtualData)
            End If
            .SetReportAlterObject(m_Alter)
            .Report = Report


            .ReportDisplayName = RptTitle

            .ReportSubtitle = RptSubtitle
            .VerboseFilters = m_szFilters
            .LogonDate = LogonDate
            ' The default Date value means no compare date was set, so nothing is passed.
            If m_dCompareDate <> Date.MinValue Then
                .CompareDate = m_dCompareDate
            End If
            ' Unlike PrintReport, every preference is assigned here, including empty ones.
            .Pref1 = m_szPref1
            .Pref2 = m_szPref2
            .Pref3 = m_szPref3
            .Pref4 = m_szPref4
            .Pref5 = m_szPref5
            .Pref6 = m_szPref6
            .Pref7 = m_szPref7
            .Pref8 = m_szPref8
            .Pref9 = m_szPref9
            .Pref10 = m_szPref10
            .Pref11 = m_szPref11
            .Pref12 = m_szPref12
            .Pref13 = m_szPref13
            .Pref14 = m_szPref14
            .Pref15 = m_szPref15

            If Len(m_szFilterAfterOpen) > 0 Then
                .FilterAfterOpen = m_szFilterAfterOpen
            End If
            If UBound(m_SubName) > 0 Then
                ' Recapture the subreports we would like to see.
                For i = 0 To UBound(m_SubName) - 1
                    .AddSubreportDatasource(m_SubName(i), m_SubTbl(i))
                Next i
            End If

            ' Unlike PrintReport, the recordset is not closed here; ShowForm closes it on the next
            ' pass or Dispose closes it.
            If ShowModal = False Then
                .ShowForm()
            Else
                ' Keep the form on top
                .ShowForm(True)
            End If
        End With
        ReportPreview = Nothing
        Exit Sub

L0:
        ShowMessageBox(Err.Description)
        Err.Number = 0
    End Sub


    Public Property FilterAfterOpen() As String
        Get
            FilterAfterOpen = m_szFilterAfterOpen
        End Get
        Set(ByVal Value As String)
            m_szFilterAfterOpen = Value
        End Set
    End Property
    Public Property CompareDate() As Date
        Get
            CompareDate = m_dCompareDate
        End Get
        Set(ByVal Value As Date)
            m_dCompareDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Thin wrapper over AddSort; rpt is passed by reference as an Object into a String parameter.
    ''' </summary>
    Public Sub NewSort(ByVal nm As String, ByVal expr As String, Optional ByRef rpt As Object = Nothing, Optional ByVal SQL As String = "", Optional ByVal Orderby As String = "")
        AddSort(nm, expr, rpt, SQL, Orderby)
    End Sub


    ''' <summary>
    ''' Write-only alias that sets the same subtitle as RptSubtitle.
    ''' </summary>
    Public WriteOnly Property Subtitle() As String
        Set(ByVal Value As String)
            m_szReportSubtitle = Value
        End Set
    End Property
    ''' <summary>
    ''' Write-only alias that sets the same title as RptTitle, which also names the saved filter
    ''' set.
    ''' </summary>
    Public WriteOnly Property Title() As String
        Set(ByVal Value As String)
            m_szRptTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' These four recordsets are only closed in Dispose, and only when their State is non-zero.
    ''' </summary>
    Private m_tblLabor As New SolveTia.Recordset
    Private m_tblFinFiscal As New SolveTia.Recordset
    Private m_tblReasonLost As New SolveTia.Recordset
    Private m_tblPayrollItem As New SolveTia.Recordset

    ''' <summary>
    ''' One choice of a query field: SQL() compares Item with the field's From value and uses expr
    ''' as the WHERE condition when they match.
    ''' </summary>
    <Serializable()> _
    Public Class QueryStruct
        Public Item As String
        Public expr As String
    End Class

    ''' <summary>
    ''' One filter field. structType 0 is a plain column filter built by BuildExpression; 1 is a
    ''' query field whose Items supply fixed expressions. The XmlInclude attributes let XML
    ''' serialization handle the enum and QueryStruct members.
    ''' </summary>
    <Serializable()> _
    <System.Xml.Serialization.XmlInclude(GetType(SolveTia.Models.ReportViewFilterModel.FieldTypeEnum))> _
    <System.Xml.Serialization.XmlInclude(GetType(SolveTia.Models.ViewStructure.eSearchType))> _
    <System.Xml.Serialization.XmlInclude(GetType(QueryStruct))> _
    Public Class RepFieldstruct
        Public structType As Integer
        Private m_fld As String = ""
        Private m_fldlbl As String = ""
        Private m_eTyp As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum
        Private m_pic As String = ""
        Private m_eSrch As SolveTia.Models.ViewStructure.eSearchType
        Private m_bRange As Boolean
        Private m_iMaxLen As Integer
        Private m_Deflt As String = ""
        Private m_bRequired As Boolean
        Private m_bStockFilter As Boolean
        Private m_QueryField As String = ""
        ''' <summary>
        ''' Keeps its own empty trailing slot: the constructor sizes it to 0 and AddQuery fills the
        ''' last slot before growing it.
        ''' </summary>
        Public Items() As QueryStruct
        ''' <summary>
        ''' The user's From and To values; their setters turn Nothing into an empty string, so
        ''' length checks in SQL() never meet Nothing.
        ''' </summary>
        Private m_ReturnFrom As String = ""
        Private m_ReturnTo As String = ""

        Public Property MaxLen() As Integer
            Get
                Return m_iMaxLen
            End Get
            Set(ByVal Value As Integer)
                m_iMaxLen = Value
            End Set
        End Property

        Public Property QueryField() As String
            Get
                Return m_QueryField
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    m_QueryField = ""
                Else
                    m_QueryField = Value
                End If
            End Set
        End Property

        Public Property Range() As Boolean
            Get
                Return m_bRange
            End Get
            Set(ByVal Value As Boolean)
                m_bRange = Value
            End Set
        End Property

        Public Property Required() As Boolean
            Get
                Return m_bRequired
            End Get
            Set(ByVal Value As Boolean)
                m_bRequired = Value
            End Set
        End Property

        Public Property ReturnTo() As String
            Get
                Return m_ReturnTo
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    m_ReturnTo = ""
                Else
                    m_ReturnTo = Value
                End If
            End Set
        End Property

        Public Property ReturnFrom() As String
            Get
                Return m_ReturnFrom
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    m_ReturnFrom = ""
                Else
                    m_ReturnFrom = Value
                End If
            End Set
        End Property

        Public Property Deflt() As String
            Get
                Return m_Deflt
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    m_Deflt = ""
                Else
                    m_Deflt = Value
                End If
            End Set
        End Property

        Public Property pic() As String
            Get
                Return m_pic
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    m_pic = ""
                Else
                    m_pic = Value
                End If
            End Set
        End Property

        Public Property fldlbl() As String
            Get
                Return m_fldlbl
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    m_fldlbl = ""
                Else
                    m_fldlbl = Value
                End If
            End Set
        End Property

        Public Property fld() As String
            Get
                Return m_fld
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    m_fld = ""
                Else
                    m_fld = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Direct index into Items with no bounds growth, so the trailing slot returns Nothing and
        ''' an index past it throws.
        ''' </summary>
        Default Public ReadOnly Property QueryItem(ByVal Index As Integer) As QueryStruct
            Get
                Return Items(Index)
            End Get
        End Property

        Public Sub New()
            ReDim Items(0)
        End Sub

        Public Property Srch() As SolveTia.Models.ViewStructure.eSearchType
            Get
                Return m_eSrch
            End Get
            Set(ByVal Value As SolveTia.Models.ViewStructure.eSearchType)
                m_eSrch = Value
            End Set
        End Property

        Public Property StockFilter() As Boolean
            Get
                Return m_bStockFilter
            End Get
            Set(ByVal Value As Boolean)
                m_bStockFilter = Value
            End Set
        End Property

        Public Property Typ() As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum
            Get
                Return m_eTyp
            End Get
            Set(ByVal Value As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum)
                m_eTyp = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One sort choice; SortName is matched against the combo text, Expression may be spliced into
    ''' the base SQL, and Report with SQL, when Report is set, replace the active report and base
    ''' SQL.
    ''' </summary>
    <Serializable()> _
    Public Class OrderStruct
        Private m_szSortName As String
        Private m_szExpression As String
        Private m_szReport As String
        Private m_szSQL As String
        Private m_szOrderby As String

        Public Property Expression() As String
            Get
                Return m_szExpression
            End Get
            Set(ByVal Value As String)
                m_szExpression = Value
            End Set
        End Property

        Public Property Orderby() As String
            Get
                Return m_szOrderby
            End Get
            Set(ByVal Value As String)
                m_szOrderby = Value
            End Set
        End Property

        Public Property Report() As String
            Get
                Return m_szReport
            End Get
            Set(ByVal Value As String)
                m_szReport = Value
            End Set
        End Property

        Public Property SortName() As String
            Get
                Return m_szSortName
            End Get
            Set(ByVal Value As String)
                m_szSortName = Value
            End Set
        End Property

        Public Property SQL() As String
            Get
                Return m_szSQL
            End Get
            Set(ByVal Value As String)
                m_szSQL = Value
            End Set
        End Property
    End Class
End Class
