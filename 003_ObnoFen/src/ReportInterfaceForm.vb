''' <summary>
''' The filter dialog every report shows before it runs: the report's title, one row per filter
''' field with its From and To values, the sort choices and the printer. FormatForm takes the
''' fields and sorts of ReportInterfaceObject (or those given by AddField and AddSort); Preview or
''' Print closes it, and ReturnField hands each field back with the values entered.
''' </summary>
Public Class ReportInterfaceForm
    Implements IReportInterfaceForm

    ''' <summary>
    ''' Grid column positions; column 0 is a narrow row-header column.
    ''' </summary>
    Private Const COL_FIELD As Integer = 1
    Private Const COL_FROM As Integer = 2
    Private Const COL_TO As Integer = 3

    Private m_Report As ReportInterface
    Private m_objConn As SolveTia.DatabaseConnection
    Private m_objProp As ESCProperties
    Private m_szLogonName As String = ""
    Private m_dLogonDate As Date = Today
    ''' <summary>
    ''' Field i of this list is shown on grid row i + 1; ReadValues and FormatForm both rely on that
    ''' offset.
    ''' </summary>
    Private m_Fields As New List(Of ReportInterface.RepFieldstruct)
    ''' <summary>
    ''' Kept in step with cboSort.Items by index, because SelectedOrder looks up the chosen combo
    ''' index here; AddSort and FormatForm always add to both together.
    ''' </summary>
    Private m_Orders As New List(Of ReportInterface.OrderStruct)
    ''' <summary>
    ''' Indexes into m_Fields of fields whose To column is blanked.
    ''' </summary>
    Private m_NoRange As New List(Of Integer)
    ''' <summary>
    ''' Starts True, so closing the window any way other than Preview or Print counts as cancelled.
    ''' </summary>
    Private m_bCancelled As Boolean = True
    Private m_ePrintMode As IReportInterfaceForm.ePrintMode = IReportInterfaceForm.ePrintMode.Preview
    Private m_szSQL As String = ""
    Private m_szQuery As String = ""
    Private m_szSortOrder As String = ""
    Private m_szGroupBy As String = ""
    Private m_szReport As String = ""
    Private m_szDisableFilters As String = ""
    Private m_szSortOrderCombo As String = ""

    Public Sub New()
        InitializeComponent()
        With fg
            .Cols.Count = 4
            .Rows.Count = 1
            .Cols(0).Width = 16
            .Cols(COL_FIELD).Caption = "Filter"
            .Cols(COL_FIELD).Width = 200
            .Cols(COL_FIELD).AllowEditing = False
            .Cols(COL_FROM).Caption = "From"
            .Cols(COL_FROM).Width = 120
            .Cols(COL_TO).Caption = "To"
            .Cols(COL_TO).Width = 120
        End With
        Try
            ' Listing printers can throw where there is no print system; the catch then leaves the
            ' list empty and no printer selected.
            For Each szPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                cboPrinter.Items.Add(szPrinter)
            Next
            ' Selects the system default printer; if it is not in the list, FindStringExact gives
            ' -1 and nothing is selected.
            SelectedPrinter = New System.Drawing.Printing.PrinterSettings().PrinterName
        Catch ex As Exception
            ' No printing system: the report can still be previewed.
        End Try
    End Sub

    Public Property ReportInterfaceObject() As ReportInterface Implements IReportInterfaceForm.ReportInterfaceObject
        Get
            Return m_Report
        End Get
        Set(ByVal value As ReportInterface)
            m_Report = value
        End Set
    End Property

    Public Sub SetConnectionObject(ByRef objConn As SolveTia.DatabaseConnection) Implements IReportInterfaceForm.SetConnectionObject
        m_objConn = objConn
    End Sub

    Public Sub SetPropertiesObject(ByRef objProp As ESCProperties) Implements IReportInterfaceForm.SetPropertiesObject
        m_objProp = objProp
    End Sub

    Public Sub SetLogonName(ByVal szLogonName As String) Implements IReportInterfaceForm.SetLogonName
        m_szLogonName = szLogonName
    End Sub

    Public Sub SetLogonDate(ByVal d As Date) Implements IReportInterfaceForm.SetLogonDate
        m_dLogonDate = d
    End Sub

    Public Sub SetCaption(ByVal cap As String) Implements IReportInterfaceForm.SetCaption
        Me.Text = cap
    End Sub

    Public Sub SetSQL(ByVal SQL As String) Implements IReportInterfaceForm.SetSQL
        m_szSQL = SQL
    End Sub

    Public Sub SetQuery(ByVal Query As String) Implements IReportInterfaceForm.SetQuery
        m_szQuery = Query
    End Sub

    ''' <summary>Field i takes a single value: its To column is left out.</summary>
    Public Sub DisableRange(ByVal i As Integer) Implements IReportInterfaceForm.DisableRange
        m_NoRange.Add(i)
    End Sub

    Public ReadOnly Property Cancelled() As Boolean Implements IReportInterfaceForm.Cancelled
        Get
            Return m_bCancelled
        End Get
    End Property

    Public ReadOnly Property PrintMode() As IReportInterfaceForm.ePrintMode Implements IReportInterfaceForm.PrintMode
        Get
            Return m_ePrintMode
        End Get
    End Property

    Private ReadOnly Property SelectedOrder() As ReportInterface.OrderStruct
        Get
            ' Nothing when no sort is chosen or the index has no matching order.
            If cboSort.SelectedIndex < 0 OrElse cboSort.SelectedIndex >= m_Orders.Count Then Return Nothing
            Return m_Orders(cboSort.SelectedIndex)
        End Get
    End Property

    Public Property SortOrder() As String Implements IReportInterfaceForm.SortOrder
        Get
            ' A chosen sort's own expression takes priority over the one set here or taken from
            ' the report.
            If SelectedOrder IsNot Nothing AndAlso Len(SelectedOrder.Expression) > 0 Then Return SelectedOrder.Expression
            Return m_szSortOrder
        End Get
        Set(ByVal value As String)
            m_szSortOrder = value
        End Set
    End Property

    Public Property GroupBy() As String Implements IReportInterfaceForm.GroupBy
        Get
            Return m_szGroupBy
        End Get
        Set(ByVal value As String)
            m_szGroupBy = value
        End Set
    End Property

    ''' <summary>The report layout: the chosen sort's own layout, else the report's.</summary>
    Public Property Report() As String Implements IReportInterfaceForm.Report
        Get
            If SelectedOrder IsNot Nothing AndAlso Len(SelectedOrder.Report) > 0 Then Return SelectedOrder.Report
            Return m_szReport
        End Get
        Set(ByVal value As String)
            m_szReport = value
        End Set
    End Property

    Public ReadOnly Property FieldCount() As Integer Implements IReportInterfaceForm.FieldCount
        Get
            Return m_Fields.Count
        End Get
    End Property

    Public Property ReportTitle() As String Implements IReportInterfaceForm.ReportTitle
        Get
            Return txtTitle.Text
        End Get
        Set(ByVal value As String)
            txtTitle.Text = value
        End Set
    End Property

    Public Property SortOrderCombo() As String Implements IReportInterfaceForm.SortOrderCombo
        Get
            ' Before any sort is chosen, this returns the stored name. The setter also stores the
            ' name, so it can be set before the sorts exist and FormatForm selects it later.
            If cboSort.SelectedIndex >= 0 Then Return cboSort.Text
            Return m_szSortOrderCombo
        End Get
        Set(ByVal value As String)
            m_szSortOrderCombo = value
            cboSort.SelectedIndex = cboSort.FindStringExact(value)
        End Set
    End Property

    Public Property SortCaption() As String Implements IReportInterfaceForm.SortCaption
        Get
            Return lblSort.Text
        End Get
        Set(ByVal value As String)
            ' An empty value keeps the current caption.
            If Len(value) > 0 Then lblSort.Text = value
        End Set
    End Property

    ''' <summary>Labels of the filters the user may not change, separated by commas.</summary>
    Public Property DisableFilters() As String Implements IReportInterfaceForm.DisableFilters
        Get
            Return m_szDisableFilters
        End Get
        Set(ByVal value As String)
            m_szDisableFilters = value
        End Set
    End Property

    Public Property SelectedPrinter() As String Implements IReportInterfaceForm.SelectedPrinter
        Get
            Return cboPrinter.Text
        End Get
        Set(ByVal value As String)
            ' A name not in the list gives index -1, so no printer is selected.
            cboPrinter.SelectedIndex = cboPrinter.FindStringExact(value)
        End Set
    End Property

    ''' <summary>
    ''' Fields are appended in call order. FilterFrom and FilterTo become the initial From and To
    ''' cells when FormatForm lays out the grid.
    ''' </summary>
    Public Sub AddField(ByVal structType As Integer, ByVal fld As String, ByVal fldlbl As String, ByVal typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum, ByVal pic As String, ByVal srch As SolveTia.Models.ViewStructure.eSearchType, ByVal MaxLen As Integer, ByVal QueryField As String, ByVal StockFilter As Boolean, ByVal FilterFrom As String, ByVal FilterTo As String, ByVal range As Boolean, Optional ByVal Required As Boolean = False) Implements IReportInterfaceForm.AddField
        Dim f As New ReportInterface.RepFieldstruct
        With f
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
        End With
        m_Fields.Add(f)
    End Sub

    ''' <summary>Adds a choice to the query field added last.</summary>
    Public Sub AddQuery(ByVal QueryItem As String, ByVal expr As String) Implements IReportInterfaceForm.AddQuery
        ' Items keeps one empty slot at its end. The new choice is written into that slot and the
        ' array then grows by one, so the field must already have Items allocated. A field must
        ' also exist, because with none m_Fields(-1) throws.
        With m_Fields(m_Fields.Count - 1)
            Dim n As Integer = UBound(.Items)
            .Items(n) = New ReportInterface.QueryStruct
            .Items(n).Item = QueryItem
            .Items(n).expr = expr
            ReDim Preserve .Items(n + 1)
        End With
    End Sub

    Public Sub AddSort(ByVal nm As String, ByVal expr As String, Optional ByVal rpt As String = "", Optional ByVal SQL As String = "", Optional ByVal Orderby As String = "") Implements IReportInterfaceForm.AddSort
        Dim o As New ReportInterface.OrderStruct
        o.SortName = nm
        o.Expression = expr
        o.Report = rpt
        ' A sort without its own SQL takes whatever SetSQL set at the time of this call, so SetSQL
        ' must be called first.
        o.SQL = IIf(Len(SQL) > 0, SQL, m_szSQL)
        o.Orderby = Orderby
        m_Orders.Add(o)
        cboSort.Items.Add(nm)
    End Sub

    ''' <summary>Takes the report's title, layout, fields and sorts and lays the dialog out.</summary>
    Public Sub FormatForm() Implements IReportInterfaceForm.FormatForm
        ' Report, SortOrder and GroupBy from the report replace values set earlier. The title is
        ' taken only when empty, and the caption and DisableFilters only when the report gives
        ' non-empty ones.
        If m_Report IsNot Nothing Then
            If Len(txtTitle.Text) = 0 Then txtTitle.Text = m_Report.RptTitle
            If Len(m_Report.Caption) > 0 Then Me.Text = m_Report.Caption
            m_szReport = m_Report.Report
            m_szSortOrder = m_Report.SortOrder
            m_szGroupBy = m_Report.GroupBy
            If Len(m_Report.DisableFilters) > 0 Then m_szDisableFilters = m_Report.DisableFilters
            ' Reads report fields 0 to UboundFields - 1 and appends them after any given by
            ' AddField.
            For i As Integer = 0 To m_Report.UboundFields - 1
                Dim src As ReportInterface.RepFieldstruct = m_Report.Fields(i)
                AddField(src.structType, src.fld, src.fldlbl, src.Typ, src.pic, src.Srch, src.MaxLen, src.QueryField, src.StockFilter, src.ReturnFrom, src.ReturnTo, src.Range, src.Required)
                ' AddField does not take query choices, so the report's Items array is attached
                ' afterwards.
                m_Fields(m_Fields.Count - 1).Items = src.Items
            Next
            For i As Integer = 0 To m_Report.UboundOrders - 1
                m_Orders.Add(m_Report.Orders(i))
                cboSort.Items.Add(m_Report.Orders(i).SortName)
            Next
        End If
        lblSort.Visible = cboSort.Items.Count > 0
        cboSort.Visible = cboSort.Items.Count > 0
        If cboSort.Items.Count > 0 Then
            ' Selects the stored SortOrderCombo name; when it is not found, FindStringExact gives
            ' -1 and Math.Max falls back to the first sort.
            cboSort.SelectedIndex = Math.Max(0, cboSort.FindStringExact(m_szSortOrderCombo))
        End If

        ' Row 0 is the header, so there is one extra row.
        fg.Rows.Count = m_Fields.Count + 1
        For i As Integer = 0 To m_Fields.Count - 1
            With m_Fields(i)
                fg(i + 1, COL_FIELD) = DisplayLabel(m_Fields(i))
                fg(i + 1, COL_FROM) = .ReturnFrom
                ' The To cell is blank wherever a range is not allowed.
                fg(i + 1, COL_TO) = IIf(RangeAllowed(i), .ReturnTo, "")
                ' Rows named in DisableFilters become read-only.
                fg.Rows(i + 1).AllowEditing = Not FilterDisabled(m_Fields(i))
            End With
        Next
    End Sub

    ''' <summary>A query field shows its choices; a label "Name|a|b|" shows its name and choices a, b.</summary>
    Private Function DisplayLabel(ByVal f As ReportInterface.RepFieldstruct) As String
        Dim choices As New List(Of String)
        Dim szName As String = f.fldlbl
        ' structType 1 is a query field: it is named by QueryField, and its choices are Items
        ' except the spare last slot. For example, the label "Status|Open|Closed|" becomes "Status
        ' (Open, Closed)", and a required field adds " *".
        If f.structType = 1 Then
            szName = f.QueryField
            For n As Integer = 0 To UBound(f.Items) - 1
                choices.Add(f.Items(n).Item)
            Next
        ElseIf InStr(f.fldlbl, "|") > 0 Then
            Dim parts() As String = f.fldlbl.Split("|"c)
            szName = parts(0)
            For n As Integer = 1 To parts.Length - 1
                If Len(parts(n)) > 0 Then choices.Add(parts(n))
            Next
        End If
        If choices.Count > 0 Then szName = szName & " (" & String.Join(", ", choices.ToArray) & ")"
        If f.Required Then szName = szName & " *"
        Return szName
    End Function

    Private Function RangeAllowed(ByVal i As Integer) As Boolean
        ' Only plain fields (structType 0) that have Range set and were not excluded by
        ' DisableRange get a To value.
        Return m_Fields(i).Range AndAlso m_Fields(i).structType = 0 AndAlso Not m_NoRange.Contains(i)
    End Function

    Private Function FilterDisabled(ByVal f As ReportInterface.RepFieldstruct) As Boolean
        For Each szLabel As String In m_szDisableFilters.Split(","c)
            ' Each comma-separated label is trimmed and compared with the full fldlbl, ignoring
            ' case; for example "Customer, Date" disables a field labelled "customer".
            If Len(szLabel.Trim) > 0 AndAlso String.Compare(szLabel.Trim, f.fldlbl, True) = 0 Then Return True
        Next
        Return False
    End Function

    Private Function CellText(ByVal iRow As Integer, ByVal iCol As Integer) As String
        ' An empty cell reads as "" rather than Nothing.
        If fg(iRow, iCol) Is Nothing Then Return ""
        Return CStr(fg(iRow, iCol)).Trim
    End Function

    ''' <summary>A period or date entered as the user types it, in the report's form (MM/yyyy, a date).</summary>
    Private Function FormatValue(ByVal f As ReportInterface.RepFieldstruct, ByVal szValue As String) As String
        If Len(szValue) = 0 OrElse m_Report Is Nothing Then Return szValue
        ' The type is chosen by the enum member's name: "Period" is checked before "Date", and
        ' without a report the value passes through unchanged.
        Dim szType As String = f.Typ.ToString
        If szType.Contains("Period") Then Return m_Report.FormatPeriod(szValue)
        If szType.Contains("Date") Then Return m_Report.FormatDate(szValue)
        Return szValue
    End Function

    ''' <summary>Takes the values entered; False (with a message) while a required field is empty.</summary>
    Private Function ReadValues() As Boolean
        ' Commits the cell still being edited, so its value is read.
        fg.FinishEditing()
        For i As Integer = 0 To m_Fields.Count - 1
            With m_Fields(i)
                .ReturnFrom = FormatValue(m_Fields(i), CellText(i + 1, COL_FROM))
                ' Overwrites the stored From and To values that ReturnField hands back later. Only
                ' From is checked for required fields; the first empty one stops the loop, and
                ' fields before it have already been updated.
                .ReturnTo = IIf(RangeAllowed(i), FormatValue(m_Fields(i), CellText(i + 1, COL_TO)), "")
                If .Required AndAlso Len(.ReturnFrom) = 0 Then
                    ShowMessageBox("The field '" & DisplayLabel(m_Fields(i)) & "' is required.", MsgBoxStyle.Exclamation, "OK")
                    Return False
                End If
            End With
        Next
        Return True
    End Function

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click, btnPrint.Click
        If Not ReadValues() Then Return
        ' One handler serves both buttons, and the sender decides the print mode.
        m_ePrintMode = IIf(sender Is btnPrint, IReportInterfaceForm.ePrintMode.Print, IReportInterfaceForm.ePrintMode.Preview)
        ' Set before closing so that ShowDialogForm returns True.
        m_bCancelled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bCancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Reports")
    End Sub

    Public Sub ReturnField(ByVal FLDCOUNT As Integer, Optional ByRef structType As Integer = Nothing, Optional ByRef fld As String = Nothing, Optional ByRef fldlbl As String = Nothing, Optional ByRef typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum = Nothing, Optional ByRef pic As String = Nothing, Optional ByRef srch As SolveTia.Models.ViewStructure.eSearchType = Nothing, Optional ByRef MaxLen As Integer = Nothing, Optional ByRef Deflt As String = Nothing, Optional ByRef QueryField As String = Nothing, Optional ByRef StockFilter As Boolean = Nothing, Optional ByRef FilterFrom As String = Nothing, Optional ByRef FilterTo As String = Nothing, Optional ByRef range As Boolean = Nothing) Implements IReportInterfaceForm.ReturnField
        ' An index out of range, including the -1 from a name that was not found, returns blanks.
        If FLDCOUNT < 0 OrElse FLDCOUNT >= m_Fields.Count Then
            ' Past the last field: blanks, as the report's own ReturnField gives.
            structType = 0 : fld = "" : fldlbl = "" : typ = SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.eText : pic = ""
            srch = SolveTia.Models.ViewStructure.eSearchType.eNotApplicable : MaxLen = 0 : Deflt = "" : QueryField = ""
            StockFilter = False : FilterFrom = "" : FilterTo = "" : range = False
            Return
        End If
        With m_Fields(FLDCOUNT)
            structType = .structType
            fld = .fld
            fldlbl = .fldlbl
            typ = .Typ
            pic = .pic
            srch = .Srch
            MaxLen = .MaxLen
            Deflt = .Deflt
            QueryField = .QueryField
            StockFilter = .StockFilter
            FilterFrom = .ReturnFrom
            FilterTo = .ReturnTo
            range = .Range
        End With
    End Sub

    Public Sub ReturnField(ByVal FLDNAME As String, Optional ByRef structType As Integer = Nothing, Optional ByRef fld As String = Nothing, Optional ByRef fldlbl As String = Nothing, Optional ByRef typ As SolveTia.Models.ReportViewFilterModel.FieldTypeEnum = Nothing, Optional ByRef pic As String = Nothing, Optional ByRef srch As SolveTia.Models.ViewStructure.eSearchType = Nothing, Optional ByRef MaxLen As Integer = Nothing, Optional ByRef Deflt As String = Nothing, Optional ByRef QueryField As String = Nothing, Optional ByRef StockFilter As Boolean = Nothing, Optional ByRef FilterFrom As String = Nothing, Optional ByRef FilterTo As String = Nothing, Optional ByRef range As Boolean = Nothing) Implements IReportInterfaceForm.ReturnField
        ' The name is matched against fldlbl, ignoring case, and the first match wins.
        ReturnField(m_Fields.FindIndex(Function(f) String.Compare(f.fldlbl, FLDNAME, True) = 0), structType, fld, fldlbl, typ, pic, srch, MaxLen, Deflt, QueryField, StockFilter, FilterFrom, FilterTo, range)
    End Sub

    Private Function ShowDialogForm() As Boolean Implements IReportInterfaceForm.ShowDialog
        ' The dialog result is not used; only m_bCancelled decides what is returned.
        MyBase.ShowDialog()
        Return Not m_bCancelled
    End Function

    Private Sub DisposeForm() Implements IReportInterfaceForm.Dispose
        MyBase.Dispose()
    End Sub

End Class
