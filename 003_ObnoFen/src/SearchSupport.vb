' Shows modal pick-lists over the application's database and hands the chosen key back to the
' caller. The result comes back as a return string, through ByRef strings, or by setting the Text
' property of a late-bound control. Nearly every method runs the same steps on a new frmADOSearch:
' give it the shared connection, set the query, add one caption per selected column, optionally
' seed the search text, call Format, and show it modally. Fields are read by column name only when
' Cancelled is false, and the form is then disposed. Every search reads the connection, while only
' the customer search reads the DorteRio object, so both must be assigned through the properties
' before searching. In most methods a cancelled dialog leaves the result empty or the target
' unchanged.
Imports System.Windows.Forms
Imports SolveTia

Public Class SearchSupport
    Implements ISearchSupport

    ''' <summary>
    ''' Starts as Nothing until ConnectionObject is set; each search method assigns it to its dialog
    ''' as is.
    ''' </summary>
    Private m_objConn As DatabaseConnection
    ''' <summary>
    ''' Read only by CustomerSearchBox, which passes it to CustSearch.Show together with the
    ''' connection.
    ''' </summary>
    Private m_objProperties As DorteRio

    ''' <summary>
    ''' Both references start as Nothing; callers assign them through the properties before calling
    ''' any search.
    ''' </summary>
    Public Sub New()
        m_objConn = Nothing
        m_objProperties = Nothing
    End Sub

#Region "Interface Properties"
    Public Property ConnectionObject() As DatabaseConnection Implements ISearchSupport.ConnectionObject
        Get
            Return m_objConn
        End Get
        Set(ByVal Value As DatabaseConnection)
            m_objConn = Value
        End Set
    End Property

    Public Property PropertiesObject() As DorteRio Implements ISearchSupport.PropertiesObject
        Get
            Return m_objProperties
        End Get
        Set(ByVal Value As DorteRio)
            m_objProperties = Value
        End Set
    End Property
#End Region

#Region "Interface Methods"

    ''' <summary>
    ''' Lists only active accounts of type 'S'. The LEFT JOIN keeps accounts that have no matching
    ''' AcctCat row, so those accounts still appear, with empty category columns, instead of being
    ''' dropped.
    ''' </summary>
    Public Function AccountSearchBox(ByVal szSearch As String) As String Implements ISearchSupport.AccountSearchBox
        Dim objSearch As New frmADOSearch
        Dim sz As String = ""

        ' Turns Nothing into an empty string so SetSearch always receives a string.
        If szSearch Is Nothing Then szSearch = ""

        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Account, COA.[Desc] AS COADesc, Dept, Type, COA.ID, AcctCat.[Desc] AS AcctCatDesc FROM COA LEFT JOIN AcctCat ON COA.ID = AcctCat.ID", "Account", "COA.[Type] = 'S' and COA.[Inactive] = 0", "Account")
            ' There are six captions for six selected columns, in select order: ID is labelled
            ' "Cat" and the AcctCatDesc alias is labelled "Category Description".
            .SetCaption("Account", 60)
            .SetCaption("Description", 140)
            .SetCaption("Dept", 50)
            .SetCaption("Type", 40)
            .SetCaption("Cat", 40)
            .SetCaption("Category Description", 100)
            .SetSearch(szSearch)
            .Format()
            .ShowDialog()
            ' Only the Account column is returned; on cancel sz stays "".
            If Not .Cancelled Then sz = .GetField("Account")
            .Dispose()
        End With

        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Uses the CustSearch dialog instead of frmADOSearch. Its Show takes the connection and the
    ''' DorteRio object and returns True when a customer was chosen. szSearch goes to SetSearch as
    ''' given, without the Nothing check the other methods apply.
    ''' </summary>
    Public Function CustomerSearchBox(ByVal szSearch As String) As String Implements ISearchSupport.CustomerSearchBox
        Dim objSearch As New CustSearch
        Dim sz As String = ""
        Dim result As Boolean

        With objSearch
            .SetSearch(szSearch)
            .SearchType = CustSearch.CustSearchTypeEnum.CustomerOnly
            result = .Show(m_objConn, m_objProperties)
            ' CustomerNumber is read only after a successful Show; otherwise "" is returned.
            If result Then sz = .CustomerNumber
        End With

        Return sz
    End Function

    ''' <summary>
    ''' Writes the chosen employee into EmpSearch.Text through late binding, so the argument must
    ''' expose a settable Text property.
    ''' </summary>
    Public Sub EmpSearchBox(ByRef EmpSearch As Object) Implements ISearchSupport.EmpSearchBox
        Dim objSearch As IEmployeeSearch
        Dim szEmp As String

        objSearch = New EmployeeSearch
        szEmp = objSearch.Show(m_objConn)
        ' Len of an empty or Nothing result is 0, so in that case the control's existing text is
        ' left untouched.
        If Len(szEmp) > 0 Then EmpSearch.Text = szEmp
    End Sub

    ''' <summary>
    ''' The query always selects Time; bShowTime only decides whether that third column gets a
    ''' caption.
    ''' </summary>
    Public Function TaskSearchBox(ByVal bShowTime As Boolean) As String Implements ISearchSupport.TaskSearchBox
        Dim sz As String = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT [Task], [Desc], [Time] FROM [Task]", "Task", "", "Task")
            .SetCaption("Task", 80)
            .SetCaption("Description", 200)
            ' When bShowTime is False, only two captions are set for the three selected columns.
            If bShowTime Then
                .SetCaption("Time", 55)
            End If
            .SetSearch("")
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Task")
            .Dispose()
        End With

        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Reads the same Task table as TaskSearchBox but adds Time and Skill, and writes the result
    ''' straight into Task.Text. No SetSearch call is made, so the dialog opens with no initial
    ''' search text.
    ''' </summary>
    Public Sub MasterTaskSearch(ByRef Task As Object) Implements ISearchSupport.MasterTaskSearch
        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Task, Time, Skill, [Desc] FROM Task", "Task", "", "Task")
            .SetCaption("Task", 80)
            .SetCaption("Time", 55)
            .SetCaption("Skill", 55)
            .SetCaption("Description", 265)
            .Format()
            .ShowDialog()
            ' The text is overwritten only when the user confirms.
            If Not .Cancelled Then Task.Text = .GetField("Task")
            .Dispose()
        End With
        objSearch = Nothing
    End Sub

    ''' <summary>
    ''' Returns the chosen Tool code, or "" on cancel.
    ''' </summary>
    Public Function ToolSearchBox() As String Implements ISearchSupport.ToolSearchBox
        Dim sz As String = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Tool, [Desc] FROM Tools", "Tool", "", "Tool")
            .SetCaption("Tool", 114)
            .SetCaption("Description", 200)
            .SetSearch("")
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Tool")
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Lists the dispatches linked to one equipment counter. The second SetSQL argument,
    ''' "Dispatch.Dispatch DESC", shows the highest dispatch numbers first.
    ''' </summary>
    Public Function EquipAttDispatchSearchBox(ByVal szEquipCounter As String) As String Implements ISearchSupport.EquipAttDispatchSearchBox
        Dim sz As String = ""

        ' A missing counter becomes "", so SQLStr and the concatenation get a string and the
        ' condition reads [Count] = ''.
        If szEquipCounter Is Nothing Then szEquipCounter = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT EquipAtt.Dispatch, EquipAtt.Invoice, Complete FROM EquipAtt INNER JOIN Dispatch ON EquipAtt.Dispatch = Dispatch.Dispatch", "Dispatch.Dispatch DESC", "[Count] = '" & SQLStr(szEquipCounter) & "'", "EquipAtt.Invoice")
            .SetCaption("Dispatch", 100)
            .SetCaption("Invoice", 67)
            .SetCaption("Complete", 67)
            .SetSearch("")
            .Format()
            .ShowDialog()
            ' The field is read as "Dispatch", without the EquipAtt prefix used in the select
            ' list.
            If Not .Cancelled Then sz = .GetField("Dispatch")
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Lists the invoices for one equipment counter, highest invoice number first, joined to Sales
    ''' to get the invoice date and ship name.
    ''' </summary>
    Public Function EquipAttInvoiceSearchBox(ByVal szEquipCounter As String) As String Implements ISearchSupport.EquipAttInvoiceSearchBox
        Dim sz As String = ""

        ' Nothing becomes "", so the condition is [Count] = ''.
        If szEquipCounter Is Nothing Then szEquipCounter = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT EquipAtt.Invoice, InvDate, ShipName FROM EquipAtt INNER JOIN Sales ON EquipAtt.Invoice = Sales.Invoice", "EquipAtt.Invoice DESC", "[Count] = '" & SQLStr(szEquipCounter) & "'", "EquipAtt.Invoice")
            .SetCaption("Invoice", 67)
            .SetCaption("Date", 67)
            .SetCaption("Name", 200)
            .SetSearch("")
            .Format()
            .ShowDialog()
            ' Returns the Invoice column; the Date and Name captions label InvDate and ShipName.
            If Not .Cancelled Then sz = .GetField("Invoice")
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Lists the locations of a single customer and returns the chosen LocNo.
    ''' </summary>
    Public Function LocationSearchBox(ByVal szCustNo As String) As String Implements ISearchSupport.LocationSearchBox
        Dim sz As String = ""

        ' Nothing becomes "", so the condition reads CustNo = '' and matches only rows whose
        ' CustNo is empty.
        If szCustNo Is Nothing Then szCustNo = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT LocNo, LocName, Add1, City FROM Location", "LocNo", "CustNo = '" & SQLStr(szCustNo) & "'", "")
            .SetCaption("Loc #", 60)
            .SetCaption("Name", 135)
            .SetCaption("Address", 170)
            .SetCaption("City", 100)
            .SetSearch("")
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("LocNo")
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Lists uninvoiced dispatches (Invoiced = 0) whose Complete value is strictly later than
    ''' dDate.
    ''' </summary>
    Public Function CompleteDispatchByDate(ByVal dDate As Date) As String Implements ISearchSupport.CompleteDispatchByDate
        Dim sz As String = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            ' dDate is written as a quoted literal with ToShortDateString, which follows the
            ' current culture. The comparison therefore depends on the database reading that text
            ' in the same day/month order.
            .SetSQL("SELECT LastName, FirstName, Customer.CustNo, Dispatch, Invoice FROM Dispatch INNER JOIN Customer ON Dispatch.CustNo = Customer.CustNo", "LastName", "Invoiced = 0 and Complete IS NOT NULL and Complete > '" & dDate.ToShortDateString & "'", "LastName")
            .SetCaption("Last Name", 127)
            .SetCaption("First Name", 73)
            .SetCaption("Customer", 80)
            .SetCaption("Dispatch", 110)
            .SetCaption("Invoice", 80)
            .SetSearch("")
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Dispatch")
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' A single-column list of manufacturers, returning Mfg or "".
    ''' </summary>
    Public Function ManufacturerSearch() As String Implements ISearchSupport.ManufacturerSearch
        Dim sz As String = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Mfg FROM Manufact", "Mfg", "", "")
            .SetCaption("Manufacturer", 50)
            .SetSearch("")
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Mfg")
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Returns the chosen code and also copies the code and description into the ByRef arguments.
    ''' On cancel it returns "", and szCode and szDescription keep their incoming values, with
    ''' Nothing already turned into "".
    ''' </summary>
    Public Function SortCodeSearch(ByRef szCode As String, ByRef szDescription As String) As String Implements ISearchSupport.SortCodeSearch
        Dim sz As String = ""

        If szCode Is Nothing Then szCode = ""
        If szDescription Is Nothing Then szDescription = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Code, [Desc] FROM SortMast", "Code", "", "Code")
            .SetCaption("Code", 60)
            .SetCaption("Description", 200)
            .SetSearch("")
            .Format()
            .ShowDialog()
            If Not .Cancelled Then
                sz = .GetField("Code")
                szCode = .GetField("Code")
                ' The description comes from the [Desc] column, which GetField reads without
                ' brackets.
                szDescription = .GetField("Desc")
            End If
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' The return value and szVendor hold the same Vendor code on success. On cancel it returns ""
    ''' and leaves szVendor and szCompany as passed in, with Nothing turned into "". szSearch seeds
    ''' the dialog's search text.
    ''' </summary>
    Public Function VendorSearchBox(ByVal szSearch As String, ByRef szVendor As String, ByRef szCompany As String) As String Implements ISearchSupport.VendorSearchBox
        Dim sz As String = ""

        If szSearch Is Nothing Then szSearch = ""
        If szVendor Is Nothing Then szVendor = ""
        If szCompany Is Nothing Then szCompany = ""
        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Company, Vendor FROM Vendor", "Company", "", "Company")
            .SetCaption("Company", 135)
            .SetCaption("Vendor", 35)
            .SetSearch(szSearch)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then
                sz = .GetField("Vendor")
                szVendor = .GetField("Vendor")
                szCompany = .GetField("Company")
            End If
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Returns the chosen Term, or "" on cancel.
    ''' </summary>
    Public Function TermsSearch() As String Implements ISearchSupport.TermsSearch
        Dim sz As String = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Term FROM Terms", "Term", "", "Term")
            .SetCaption("Terms", 70)
            .SetSearch("")
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Term")
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Filter goes straight into the third SetSQL argument, so the caller supplies the condition
    ''' text; other methods pass "" there when they have none. The chosen part is written into
    ''' BoxReturn.Text.
    ''' </summary>
    Public Sub PartSearch(ByVal searchValue As String, ByVal Filter As String, ByRef BoxReturn As Object) Implements ISearchSupport.PartSearch
        If searchValue Is Nothing Then searchValue = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Part, [Desc] FROM Inven", "Part", Filter, "Part")
            .SetCaption("Part", 80)
            .SetCaption("Description", 200)
            .SetSearch(searchValue)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then BoxReturn.Text = .GetField("Part")
            .Dispose()
        End With
        objSearch = Nothing
    End Sub

    ''' <summary>
    ''' Lists Inven parts of Type 'P' with their EPA type, seeding the search from the control's
    ''' current text.
    ''' </summary>
    Public Sub HistoryCodeSearchBox(ByRef HistSearch As Object) Implements ISearchSupport.HistoryCodeSearchBox
        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Part, [Desc], EPAType FROM Inven", "Part", "[Type] = 'P'", "Part")
            .SetCaption("Code", 70)
            .SetCaption("Description", 200)
            .SetCaption("EPA Type", 70)
            ' The Nothing check comes before CStr; when Text is Nothing, SetSearch is skipped and
            ' no initial search text is given.
            If Not HistSearch.Text Is Nothing Then
                .SetSearch(CStr(HistSearch.Text))
            End If
            .Format()
            .ShowDialog()
            If Not .Cancelled Then HistSearch.Text = .GetField("Part")
            .Dispose()
        End With
        objSearch = Nothing
    End Sub

    ''' <summary>
    ''' Lists the sales departments with no search seed and writes the chosen Dept into the control.
    ''' </summary>
    Public Sub SalesDeptSearchBox(ByRef DeptSearch As Object) Implements ISearchSupport.SalesDeptSearchBox
        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Dept, [Desc] FROM SlDept", "Dept", "", "")
            .SetCaption("Dept", 40)
            .SetCaption("Description", 170)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then DeptSearch.Text = .GetField("Dept")
            .Dispose()
        End With
        objSearch = Nothing
    End Sub

    ''' <summary>
    ''' Lists task codes the same way HistoryCodeSearchBox lists parts: seeded from the control's
    ''' text and written back on confirm.
    ''' </summary>
    Public Sub TaskingCodeSearchBox(ByRef TaskSearch As Object) Implements ISearchSupport.TaskingCodeSearchBox
        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Task, [Desc] FROM Task", "Task", "", "Task")
            .SetCaption("Code", 75)
            .SetCaption("Description", 170)
            If Not TaskSearch.Text Is Nothing Then
                .SetSearch(CStr(TaskSearch.Text))
            End If
            .Format()
            .ShowDialog()
            If Not .Cancelled Then TaskSearch.Text = .GetField("Task")
            .Dispose()
        End With
        objSearch = Nothing
    End Sub

    ''' <summary>
    ''' Lists invoice history for one customer location and returns the choice through szInvoice and
    ''' szInvDate. Both keep their incoming values, with Nothing turned into "", when the dialog is
    ''' cancelled.
    ''' </summary>
    Public Sub CustomerInvoiceHistorySearch(ByVal szCustNo As String, ByVal szLocNo As String, ByRef szInvoice As String, ByRef szInvDate As String) Implements ISearchSupport.CustomerInvoiceHistorySearch
        If szCustNo Is Nothing Then szCustNo = ""
        If szLocNo Is Nothing Then szLocNo = ""
        If szInvoice Is Nothing Then szInvoice = ""
        If szInvDate Is Nothing Then szInvDate = ""
        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            ' The ordering names CustNo and LocNo first, but the condition fixes both, so rows
            ' effectively sort by date and then by invoice.
            .SetSQL("SELECT [Date], Invoice, EmpNo FROM History", "CustNo, LocNo, [Date], Invoice", "CustNo = '" & SQLStr(szCustNo) & "' and LocNo = '" & SQLStr(szLocNo) & "'", "")
            .SetCaption("Date", 100)
            .SetCaption("Invoice", 135)
            .SetCaption("Employee", 100)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then
                szInvoice = .GetField("Invoice")
                ' The stored date goes through CDate and is re-rendered as a current-culture short
                ' date with no time part.
                szInvDate = CDate(.GetField("Date")).ToShortDateString
            End If
            .Dispose()
        End With
        objSearch = Nothing
    End Sub

    ''' <summary>
    ''' Returns the chosen warehouse code WH, or "" on cancel.
    ''' </summary>
    Public Function WarehouseSearch() As String Implements ISearchSupport.WarehouseSearch
        Dim sz As String = ""

        Dim objSearch As New frmADOSearch
        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT [WH], [Desc] FROM [Warehous]", "[WH]", "", "")
            .SetCaption("Warehouse", 70)
            .SetCaption("Description", 150)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("WH")
            .Dispose()
        End With
        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Picks an open dispatch (Complete IS NULL), optionally limited to szCustNo. It returns the
    ''' dispatch and writes that dispatch's customer and location back through the ByRef arguments.
    ''' </summary>
    Public Function DispatchForPurchaseOrderSearch(ByRef szCustNo As String, ByRef szLocNo As String, ByRef szDispatch As String) As String Implements ISearchSupport.DispatchForPurchaseOrderSearch
        Dim sz As String
        Dim objSearch As frmADOSearch

        If szCustNo Is Nothing Then szCustNo = ""
        If szLocNo Is Nothing Then szLocNo = ""
        If szDispatch Is Nothing Then szDispatch = ""

        ' An empty customer number leaves only the open-dispatch condition, so open dispatches for
        ' all customers are listed.
        If Len(szCustNo) > 0 Then
            sz = "Dispatch.Complete IS NULL and Dispatch.CustNo = '" & SQLStr(szCustNo) & "'"
        Else
            sz = "Dispatch.Complete IS NULL"
        End If

        objSearch = New frmADOSearch
        With objSearch
            .Connection = m_objConn
            ' DISTINCT removes duplicates created by the DispTech join. For example, a dispatch
            ' with two DispTech rows sharing one TPromDate shows once, but two different promised
            ' dates give two rows.
            .SetSQL("SELECT DISTINCT Dispatch.Dispatch, DispTech.TPromDate, Dispatch.CustNo, Dispatch.LocNo, LastName FROM (Dispatch INNER JOIN Customer ON Dispatch.CustNo = Customer.CustNo) INNER JOIN DispTech ON Dispatch.Dispatch = DispTech.Dispatch", "Dispatch.Dispatch, DispTech.TPromDate", sz, "")
            .SetCaption("Dispatch", 90)
            .SetCaption("Promised", 75)
            ' CustNo and LocNo get zero width, yet they are still read back with GetField after
            ' the dialog closes.
            .SetCaption("CustNo", 0)
            .SetCaption("LocNo", 0)
            .SetCaption("Customer", 90)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then
                szDispatch = .GetField("Dispatch")
                szCustNo = .GetField("CustNo")
                szLocNo = .GetField("LocNo")
            Else
                szDispatch = ""
            End If
            .Dispose()
        End With
        objSearch = Nothing
        ' The return value always equals szDispatch after the call.
        Return szDispatch
    End Function

    ''' <summary>
    ''' Returns the chosen tax Code, or "" on cancel.
    ''' </summary>
    Public Function TaxCodeSearch() As String Implements ISearchSupport.TaxCodeSearch
        Dim objSearch As New frmADOSearch
        Dim sz As String = ""

        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Code, [Desc] FROM TaxCodes", "Code", "", "")
            .SetCaption("Code", 80)
            .SetCaption("Description", 135)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Code")
            .Dispose()
        End With

        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Lists one customer's open dispatches with their location names. Location is joined on both
    ''' CustNo and LocNo, which ties each dispatch to a location of its own customer.
    ''' </summary>
    Public Function DispatchForDispatchEntrySearch(ByVal szCustNo As String) As String Implements ISearchSupport.DispatchForDispatchEntrySearch
        Dim objSearch As New frmADOSearch
        Dim sz As String = ""

        ' Nothing becomes "", so the condition compares CustNo = ''.
        If szCustNo Is Nothing Then szCustNo = ""

        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT DISTINCT Dispatch.Dispatch, DispTech.TPromDate, Dispatch.LocNo, Location.LocName, CalledInBy FROM (Dispatch INNER JOIN DispTech ON Dispatch.Dispatch = DispTech.Dispatch) INNER JOIN Location ON Dispatch.CustNo = Location.CustNo and Dispatch.LocNo = Location.LocNo", "Dispatch.Dispatch, DispTech.TPromDate", "Dispatch.Complete IS NULL and Dispatch.CustNo = '" & SQLStr(szCustNo) & "'", "Dispatch.Dispatch")
            .SetCaption("Dispatch", 130)
            .SetCaption("Prom Date", 80)
            .SetCaption("Loc #", 65)
            .SetCaption("Location Name", 135)
            .SetCaption("Called in by", 85)
            .SetSearch("")
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Dispatch")
            .Dispose()
        End With

        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Returns the chosen sales sort Code, or "" on cancel.
    ''' </summary>
    Public Function SalesSortSearch() As String Implements ISearchSupport.SalesSortSearch
        Dim objSearch As New frmADOSearch
        Dim sz As String = ""

        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT Code, [Desc] FROM [SlSort]", "Code", "", "Code")
            .SetCaption("Code", 90)
            .SetCaption("Description", 200)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Code")
            .Dispose()
        End With

        objSearch = Nothing
        Return sz
    End Function

    ''' <summary>
    ''' Like the lookups after it, this selects a single code column and returns it, or "" on
    ''' cancel.
    ''' </summary>
    Public Function StatCodeSearch() As String Implements ISearchSupport.StatCodeSearch
        Dim objSearch As New frmADOSearch
        Dim sz As String = ""

        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT [Code] FROM StatCode", "[Code]", "", "[Code]")
            .SetCaption("Code", 100)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Code")
            .Dispose()
        End With

        objSearch = Nothing
        Return sz
    End Function

    Public Function EquipTypeSearch() As String Implements ISearchSupport.EquipTypeSearch
        Dim objSearch As New frmADOSearch
        Dim sz As String = ""

        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT [EqType] FROM EquipTyp", "[EqType]", "", "[EqType]")
            .SetCaption("Type", 100)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("EqType")
            .Dispose()
        End With

        objSearch = Nothing
        Return sz
    End Function

    Public Function InvCatSearch() As String Implements ISearchSupport.InvCatSearch
        Dim objSearch As New frmADOSearch
        Dim sz As String = ""

        With objSearch
            .Connection = m_objConn
            .SetSQL("SELECT [Cat] FROM InvCat", "[Cat]", "", "[Cat]")
            .SetCaption("Category", 150)
            .Format()
            .ShowDialog()
            If Not .Cancelled Then sz = .GetField("Cat")
            .Dispose()
        End With

        objSearch = Nothing
        Return sz
    End Function

#End Region

End Class
