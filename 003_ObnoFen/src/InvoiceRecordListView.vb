' Shows a customer location's invoice history in a list view. Initialize stores the connection and
' identifiers, builds the columns once, then clears and reloads the rows through LoadHistory.
' LoadHistory queries sales joined to employees for the stored customer and location, plus any
' extra filter, and adds one row per invoice keyed by invoice number. Column widths round-trip
' through the local properties file: SetViewDefaults reads them when building columns, and
' SaveColumnWidths writes the current widths back.
Option Strict Off
Option Explicit On

Imports SolveTia
Imports SolveTia.Controllers.PropertiesLocalController
Imports SolveTia.ESCBase
Imports SolveTia.ESCBase.ESCBase

Public Class InvoiceRecordListView

    Inherits RecordListView

    Private m_objConn As DatabaseConnection = Nothing
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""
    ''' <summary>
    ''' Extra SQL condition ANDed onto the customer and location filter as it stands, without
    ''' quoting, so it must already be a complete, valid condition.
    ''' </summary>
    Private m_szSQLWhere As String = ""
    Private m_iRecordCount As Integer = 0
    ''' <summary>
    ''' Set at the end of the first Initialize call; it gates the one-time setup so the columns and
    ''' the context menu option are added only once.
    ''' </summary>
    Private m_bInitialized As Boolean = False

    Private m_objProperties As ESCProperties = Nothing

    Public Property CustNo() As String
        Get
            CustNo = m_szCustNo
        End Get
        Set(ByVal Value As String)
            m_szCustNo = Value
        End Set
    End Property

    Public Property LocNo() As String
        Get
            LocNo = m_szLocNo
        End Get
        Set(ByVal Value As String)
            m_szLocNo = Value
        End Set
    End Property

    Public Property ConnectionObject() As DatabaseConnection
        Get
            ConnectionObject = m_objConn
        End Get
        Set(ByVal Value As DatabaseConnection)
            m_objConn = Value
        End Set
    End Property

    Public Property SQLWhereClause() As String
        Get
            SQLWhereClause = m_szSQLWhere
        End Get
        Set(ByVal Value As String)
            m_szSQLWhere = Value
        End Set
    End Property

    Public Property PropertiesObject() As ESCProperties
        Get
            PropertiesObject = m_objProperties
        End Get
        Set(ByVal Value As ESCProperties)
            m_objProperties = Value
        End Set
    End Property

    ''' <summary>
    ''' Can be called repeatedly to switch customer and location; the connection and parent window
    ''' are taken only on the first call, and later calls ignore those two arguments.
    ''' </summary>
    Public Sub Initialize(ByRef objConnection As DatabaseConnection, ByVal szCustNo As String, ByVal szLocNo As String, ByVal hParentWnd As IntPtr)

        BeginWaitCursor()
        If Not m_bInitialized Then
            m_objConn = objConnection
            Call SetParentWindow(hParentWnd)
            Icon = "History.ico"
            Call ClearSettings()
            Call SetViewDefaults()
        End If
        m_szCustNo = szCustNo
        m_szLocNo = szLocNo
        ' Rows are cleared first so reloading for another customer replaces the list instead of
        ' appending to it.
        Call ClearRows()
        Call LoadHistory()
        Call ShowRecordListViewWindow()
        Call ReSize()
        m_bInitialized = True
        EndWaitCursor()

    End Sub

    Public Sub SaveColumnWidths()

        ' The settings are reloaded from the company's file before the five widths change, so the
        ' save writes back everything else that file held along with them.
        LocalProperties = Controllers.PropertiesLocalController.Load(Filename(Properties.CompanyName))
        ' Widths are stored multiplied by 15 and divided by 15 again in SetViewDefaults; a column
        ' 80 wide is saved as 1200 and restored as 80.
        LocalProperties.QualInvoiceWidth1 = ColumnWidth(0) * 15
        LocalProperties.QualInvoiceWidth2 = ColumnWidth(1) * 15
        LocalProperties.QualInvoiceWidth3 = ColumnWidth(2) * 15
        LocalProperties.QualInvoiceWidth4 = ColumnWidth(3) * 15
        LocalProperties.QualInvoiceWidth5 = ColumnWidth(4) * 15
        Call Controllers.PropertiesLocalController.Save(Filename(Properties.CompanyName), LocalProperties)

    End Sub

    Public Sub SetViewDefaults()

        ' Column order here fixes the index used by ColumnWidth(0) to ColumnWidth(4) in
        ' SaveColumnWidths and the slot order of szValues in LoadHistory.
        Call AddColumn("Invoice", CInt(LocalProperties.QualInvoiceWidth1 / 15), False, ColumnDataTypeEnum.TextCompare)
        Call AddColumn("Type", CInt(LocalProperties.QualInvoiceWidth2 / 15), False, ColumnDataTypeEnum.TextCompare)
        Call AddColumn("Date", CInt(LocalProperties.QualInvoiceWidth3 / 15), False, ColumnDataTypeEnum.DateCompare)
        ' The amount column is the only one passed True and the only numeric compare, so it sorts
        ' by value rather than as text.
        Call AddColumn("Amount", CInt(LocalProperties.QualInvoiceWidth4 / 15), True, ColumnDataTypeEnum.NumberCompare)
        Call AddColumn("Sales Person", CInt(LocalProperties.QualInvoiceWidth5 / 15), False, ColumnDataTypeEnum.TextCompare)

        Call AddContextMenuOption("Recall Invoice")

    End Sub

    Public Sub LoadHistory()

        Dim szSQL As String
        Dim objRS As Recordset
        Dim szWhere As String
        Dim szInvoice As String

        Try

            ' Returns without touching the list when either identifier is missing or empty; past
            ' this guard both the customer and location filters below are always added.
            If m_szCustNo Is Nothing Or m_szLocNo Is Nothing Then
                Exit Sub
            ElseIf m_szCustNo.Length = 0 Or m_szLocNo.Length = 0 Then
                Exit Sub
            End If

            szSQL = "SELECT Sales.Invoice, Sales.InvType, Sales.InvDate, Sales.InvAmount, Sales.Salesman, Employee.EmpName FROM Sales LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo"

            szWhere = ""
            If m_szCustNo <> "" Then
                ' Single quotes are doubled so a value such as O'Neil stays inside the SQL string
                ' literal.
                szWhere = szWhere & "Sales.[CustNo] = '" & Replace(m_szCustNo, "'", "''") & "'"
            End If
            If m_szLocNo <> "" Then
                If szWhere <> "" Then szWhere = szWhere & " AND "
                szWhere = szWhere & "Sales.[LocNo] = '" & Replace(m_szLocNo, "'", "''") & "'"
            End If
            If m_szSQLWhere <> "" Then
                If szWhere <> "" Then szWhere = szWhere & " AND "
                szWhere = szWhere & m_szSQLWhere
            End If

            If szWhere <> "" Then szSQL = szSQL & " WHERE " & szWhere

            ' Newest invoices come first; invoices on the same date are ordered by number, highest
            ' first.
            szSQL = szSQL & " ORDER BY Sales.InvDate DESC, Sales.Invoice DESC"

            objRS = New Recordset
            With objRS
                .Open(szSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                Do While Not .EOF
                    ' Five slots, indexes 0 to 4, matching the five columns added in
                    ' SetViewDefaults.
                    Dim szValues(4) As String
                    ' Reset for each row so a row whose field reads fail is not keyed with the
                    ' previous invoice number.
                    szInvoice = ""
                    ' A failing field read shows the error, and the row is still added below with
                    ' whatever values were filled before the failure.
                    Try
                        szInvoice = .Fields("Invoice").Value
                        szValues(0) = .Fields("Invoice").Value
                        szValues(1) = .Fields("InvType").Value
                        ' Null dates show as an empty cell instead of reaching the format call.
                        If .Fields("InvDate").Value IsNot DBNull.Value Then
                            szValues(2) = Format(.Fields("InvDate").Value, "short date")
                        Else
                            szValues(2) = ""
                        End If
                        ' Two decimals with no grouping; 1234.5 is shown as 1234.50.
                        szValues(3) = Format(.Fields("InvAmount").Value, "#####0.00")
                        If Not .Fields("EmpName").Value Is DBNull.Value Then
                            szValues(4) = .Fields("EmpName").Value & .Fields("Salesman").Value
                        Else
                            szValues(4) = ""
                        End If
                    Catch ex As Exception
                        ShowMessageBox("Error while loading history: " & ex.Message, vbExclamation, "OK")
                    End Try
                    ' The invoice number is passed as the row key alongside the displayed values.
                    m_iRecordCount = AddRow(szValues, szInvoice)
                    .MoveNext()
                Loop

                .Close()

            End With

        Catch ex As Exception
            ' Errors opening or reading the recordset end the load with a message; rows already
            ' added stay in the list.
            ShowMessageBox("Error while loading history: " & ex.Message, vbExclamation, "OK")
        End Try

    End Sub

End Class
