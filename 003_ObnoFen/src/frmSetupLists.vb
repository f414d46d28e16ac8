' Shows one maintenance list, chosen by a ListTypeEnum value, and lets the user add, edit, delete,
' reorder and print its rows. Format must run before the form loads. It stores the connection,
' properties and list type, defines the m_objBrowse columns and opens m_dsBrowse, which the Load
' handler then hands to m_objBrowse to fill and draw. Clicks on tb tools go to AddNew,
' EditSelected, Delete, MoveUp, MoveDown, PrintItemList and DisplayHelp, and each of these
' branches on m_eListType. After a change, RefreshView reopens m_dsBrowse with that list's query
' and restores the scroll position and selection.
Option Strict Off
Option Explicit On

''' <summary>
''' Option Strict Off above lets this class assign Val results and property values to Integer and
''' String variables, compare property values to browse text, and read a combo item's Object
''' DataValue into a String, all without explicit conversions. Turning it on would require a cast at
''' each of those places.
''' </summary>
Friend Class frmSetupLists
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Set by Format. Passed to most editor forms and read for the payroll, default-department and
    ''' auto-apply pay method checks. Its ConnectionObject is also used for the Service Request
    ''' delete checks.
    ''' </summary>
    Private m_objProperties As ESCProperties
    ''' <summary>
    ''' Set by Format and used by nearly every query, Execute and editor in this form. This form
    ''' does not open or close it, so the connection's lifetime belongs to whoever calls Format.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Forwarded only to the Users editor, in both add and edit. It stays Nothing unless SetCompany
    ''' is called before those paths run.
    ''' </summary>
    Private m_objCompany As WelnoRix = Nothing
    ''' <summary>
    ''' Draws the list into pnlBrowse, using vsBrowse for scrolling, and tracks the selected row.
    ''' The edit, delete and reorder paths all read the selected row's key through its ColByName.
    ''' </summary>
    Private m_objBrowse As New clsBrowseList
    ''' <summary>
    ''' The single recordset behind the visible list. Format opens it, RefreshView closes and
    ''' reopens it, and the Closing handler closes it. RefreshView and the Closing handler both
    ''' check State first, so a list type that never opened it is left alone.
    ''' </summary>
    Private m_dsBrowse As New SolveTia.Recordset
    ''' <summary>
    ''' Fixed by Format. Each top-level Select Case in the form branches on it, so it decides the
    ''' query, the columns, the editor form, the delete rules, the report and the help topic.
    ''' </summary>
    Private m_eListType As FormSetupLists.ListTypeEnum
    ''' <summary>
    ''' Handed to m_objBrowse as its ImageResourceObj in every populated Format case.
    ''' </summary>
    Private m_objImages As New clsImages
    ''' <summary>
    ''' Only stored and returned through the ServiceLogin property; no other code in this form reads
    ''' it.
    ''' </summary>
    Private m_szServiceLogin As String = ""
    ''' <summary>
    ''' Exposed through QBOpen and passed, together with m_objQB, to the Chart of Accounts editor in
    ''' both add and edit.
    ''' </summary>
    Private m_bQBOpen As Boolean = False
    ''' <summary>
    ''' Kept as a plain Object and passed unchanged to the Employee and Chart of Accounts editors;
    ''' this form calls nothing on it.
    ''' </summary>
    Private m_objQB As Object = Nothing
    ''' <summary>
    ''' Passed unchanged to the Employee editor only, in both add and edit.
    ''' </summary>
    Private m_objPT As Object = Nothing

    ''' <summary>
    ''' Used for the Enter Employees privilege check, passed to the Employee and Chart of Accounts
    ''' editors, and copied onto report objects before printing.
    ''' </summary>
    Private m_szLogonName As String = "" 'Logon name
    ''' <summary>
    ''' Defaults to the moment this form instance was created. Only the Master Tasks report reads
    ''' it, so set LogonDate before printing if a different date is wanted.
    ''' </summary>
    Private m_dtLogonDate As Date = Now()   'Logon date

    'License object
    Private m_Lic As SolveTia.Interfaces.ILansaZo = Nothing

    ''' <summary>
    ''' These two WithEvents fields hold the Billing Code and History Code editors while their
    ''' dialogs are open. AddNew and EditSelected assign them instead of locals, then dispose them
    ''' and reset them to Nothing once the dialog returns.
    ''' </summary>
    Private WithEvents m_BillingCode As BillingCodesForm
    Private WithEvents m_HistoryCode As frmHistoryCode


    ''' <summary>
    ''' Must be called before adding or editing an employee or master task, and before printing
    ''' history or billing codes. Those paths read members of m_Lic, which starts as Nothing.
    ''' </summary>
    Public Sub SetLicense(ByRef Lic As SolveTia.Interfaces.ILansaZo)
        m_Lic = Lic
    End Sub

    ''' <summary>
    ''' Read only when a Chart of Accounts editor is created, so changing it later affects only
    ''' editors opened afterwards.
    ''' </summary>
    Public Property QBOpen() As Boolean
        Get
            QBOpen = m_bQBOpen
        End Get
        Set(ByVal Value As Boolean)
            m_bQBOpen = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores the object later given to the Employee and Chart of Accounts editors; it is not
    ''' checked or used here.
    ''' </summary>
    Public Sub SetQBObject(ByVal objQB As Object)
        m_objQB = objQB
    End Sub
    ''' <summary>
    ''' Stores the object later passed to the Employee editor's SetPeachtreeInterface in both add
    ''' and edit.
    ''' </summary>
    Public Sub SetPTObject(ByVal objPT As Object)
        m_objPT = objPT
    End Sub

	''' <summary>
	''' Needed before the Users list is edited or extended, because both paths hand m_objCompany to
	''' the Users editor.
	''' </summary>
	Public Sub SetCompany(ByRef obj As WelnoRix)
        m_objCompany = obj
	End Sub

    ''' <summary>
    ''' Backs the same field used by the employee privilege check, so set it before the user can
    ''' open or add employees.
    ''' </summary>
    Public Property LogonName() As String
        Get
            LogonName = m_szLogonName
        End Get
        Set(ByVal Value As String)
            m_szLogonName = Value
        End Set
    End Property
    ''' <summary>
    ''' Read only by the Master Tasks report in PrintItemList.
    ''' </summary>
    Public Property LogonDate() As Date
        Get
            LogonDate = m_dtLogonDate
        End Get
        Set(ByVal Value As Date)
            m_dtLogonDate = Value
        End Set
    End Property
	
	''' <summary>
	''' Plain storage with no effect on the list, the editors or the reports.
	''' </summary>
	Public Property ServiceLogin() As String
		Get
			ServiceLogin = m_szServiceLogin
		End Get
		Set(ByVal Value As String)
			m_szServiceLogin = Value
		End Set
	End Property
	
	''' <summary>
	''' Scrolling changes which rows are visible, so the list is redrawn from the new vsBrowse
	''' value.
	''' </summary>
	Private Sub vsBrowse_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsBrowse.ValueChanged
        m_objBrowse.Draw()
	End Sub
	
	''' <summary>
	''' Each repaint of the panel asks m_objBrowse to draw again, because the browse draws onto
	''' pnlBrowse and has no saved image.
	''' </summary>
	Private Sub pnlBrowse_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlBrowse.Paint
        m_objBrowse.Draw()
	End Sub
	
	''' <summary>
	''' Forwards the mouse button and panel coordinates to m_objBrowse, with 0 as the second
	''' argument, so the clicked row becomes selected. A double-click then acts on that selection
	''' through EditSelected.
	''' </summary>
	Private Sub pnlBrowse_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBrowse.MouseDown
        m_objBrowse.MouseDown(e.Button, 0, e.X, e.Y)
	End Sub
	
	''' <summary>
	''' &amp;H100 is the Windows key-down message. Down, Up, PageDown and PageUp key-downs go to
	''' m_objBrowse.KeyDown and are marked handled, so the focused control does not also act on
	''' them. Escape closes the form. Every other message, including key-ups, goes through
	''' ProcessKeyEventArgs.
	''' </summary>
	Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
		If m.Msg = &H100 And (m.WParam.ToInt32 = System.Windows.Forms.Keys.Down Or m.WParam.ToInt32 = System.Windows.Forms.Keys.Up Or m.WParam.ToInt32 = System.Windows.Forms.Keys.PageDown Or m.WParam.ToInt32 = System.Windows.Forms.Keys.PageUp) Then
            m_objBrowse.KeyDown(m.WParam.ToInt32, 0)
			Return True
		ElseIf m.Msg = &H100 And m.WParam.ToInt32 = System.Windows.Forms.Keys.Escape Then 
			Me.Close()
			Return True
		Else
			' The Boolean returned here tells the framework whether the key counts as handled
			' before the focused control sees it.
			Return Me.ProcessKeyEventArgs(m)
		End If
	End Function
	
	''' <summary>
	''' Shows or hides the Move Up and Move Down tools. Format turns them on only for Status Codes,
	''' the one list whose StatCode queries in MoveUp and MoveDown can reorder rows.
	''' </summary>
	Public Sub EnableUpDown(ByVal bEnabled As Boolean)
        tb.Tools.Item("Move Down").SharedProps.Visible = bEnabled
        tb.Tools.Item("Move Up").SharedProps.Visible = bEnabled
	End Sub
	
    ''' <summary>
    ''' Format hides the Filter tool for every list and shows it again only in the Employee case.
    ''' </summary>
    Public Sub EnableFilters(ByVal bEnabled As Boolean)
        tb.Tools.Item("Filter").SharedProps.Visible = bEnabled
    End Sub

    ''' <summary>
    ''' Expression becomes the item's data value and FilterName its display text, so the user picks
    ''' by name and FilterExpression returns the expression. Items accumulate in the order added;
    ''' nothing here removes them.
    ''' </summary>
    Public Sub AddFilter(ByVal FilterName As String, ByVal Expression As String)
        Dim tcb As Infragistics.Win.UltraWinToolbars.ComboBoxTool
        tcb = tb.Tools("Filter")
        tcb.ValueList.ValueListItems.Add(Expression, FilterName)
    End Sub

    ''' <summary>
    ''' Returns the data value of the selected Filter item. For example, picking Inactive returns
    ''' Unassign = '' and [Inactive] = -1, which the Employee queries insert directly after WHERE.
    ''' An item must be selected, which is why Format sets SelectedIndex to 0 before the first
    ''' Employee query.
    ''' </summary>
    Public Function FilterExpression() As String
        Dim tcb As Infragistics.Win.UltraWinToolbars.ComboBoxTool
        tcb = tb.Tools("Filter")
        Dim szExpression As String = tcb.ValueList.ValueListItems(tcb.SelectedIndex).DataValue
        FilterExpression = szExpression
    End Function

    ''' <summary>
    ''' Shows or hides the Print tool. Format calls it for most list types; where it is not called,
    ''' the tool keeps whatever visibility it already had.
    ''' </summary>
    Public Sub EnablePrint(ByVal bEnabled As Boolean)
        tb.Tools.Item("Print").SharedProps.Visible = bEnabled
    End Sub
	
	''' <summary>
	''' Swaps the Order values of the selected status code and the one above it. Example: with
	''' orders 1, 2, 3 and 3 selected, the query returns row 3 then row 2. Row 2 is set to 3, row 3
	''' is set to 2, and the selection moves up one. With the first code selected only one row
	''' matches, RecordCount is not 2, and nothing is written.
	''' </summary>
	Private Sub MoveUp()
		Dim objConn As SolveTia.Recordset
		
		Try
			
			Dim iScrollPos As Integer
			Dim iListIndex As Integer
			Dim iCurrentOrder As Integer
			
			' An empty Code means there is no selected row to move.
			If m_objBrowse.ColByName("Code").Length > 0 Then
				
				' The scroll position and index are saved before the swap so that RefreshView,
				' which reopens the list, can put the view back where it was.
				iScrollPos = vsBrowse.Value
				iListIndex = m_objBrowse.ListIndex
				' Val turns the hidden Order column's text into a number for the WHERE clause; the
				' value is replaced below by the one read from the table.
				iCurrentOrder = Val(m_objBrowse.ColByName("Order"))
				
				objConn = New SolveTia.Recordset
				' A static cursor with optimistic locking can move backward and accept edits,
				' which the MoveLast and MovePrevious swap relies on; the list's forward-only
				' read-only cursor could not. DESC puts the selected row first and its predecessor
				' second.
				objConn.Open("SELECT TOP 2 [Code], [Order] FROM StatCode WHERE [Order] <= " & iCurrentOrder.ToString & " ORDER BY [Order] DESC", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
				If objConn.RecordCount = 2 Then
                    ' The first row is the selected code itself; its stored Order replaces the
                    ' number parsed from the browse.
                    iCurrentOrder = CInt(objConn.Fields("Order").Value)
                    Dim iLastOrder As Integer
					' The second row is the neighbour. Its Order is saved before being overwritten
					' so the selected row can take it over. If two codes share an Order value, the
					' swap writes back the same numbers and the list looks unchanged.
					objConn.MoveLast()
                    iLastOrder = CInt(objConn.Fields("Order").Value)
					objConn.Edit()
                    objConn.Fields("Order").Value = iCurrentOrder
					objConn.Update()
					' MovePrevious returns to the selected code, which then receives the
					' neighbour's old Order.
					objConn.MovePrevious()
					objConn.Edit()
                    objConn.Fields("Order").Value = iLastOrder
					objConn.Update()
                    ' Index minus one keeps the moved code selected at its new position one row
                    ' higher.
                    RefreshView(iScrollPos, iListIndex - 1)
				End If
				' Closes the reader whether or not a swap happened, for example when the top code
				' was selected.
				objConn.Close()
			End If

        Catch ex As Exception
            ' Any failure to open or update is shown in a message box instead of being raised to
            ' the tool click handler.
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

		
        ' Focus goes back to txtKeys after the tool click, so keystrokes again reach this form's
        ' key preview and the list navigation keys keep working.
        txtKeys.Focus()
        
    End Sub
	
	''' <summary>
	''' Mirror of MoveUp: an ascending query with [Order] &gt;= current returns the selected code
	''' and the next one. Example: with orders 4, 5, 6 and 5 selected, it yields rows 5 then 6. Row
	''' 6 becomes 5, row 5 becomes 6, and the selection index grows by one. With the last code
	''' selected only one row matches and nothing is written.
	''' </summary>
	Private Sub MoveDown()
		Dim objConn As SolveTia.Recordset
		
		Try
			
			Dim iScrollPos As Integer
			Dim iListIndex As Integer
			Dim iCurrentOrder As Integer
			
			If m_objBrowse.ColByName("Code").Length > 0 Then
				
				iScrollPos = vsBrowse.Value
				iListIndex = m_objBrowse.ListIndex
				iCurrentOrder = Val(m_objBrowse.ColByName("Order"))
				
				objConn = New SolveTia.Recordset
                ' The ascending sort puts the selected code first and its successor second, the
                ' same row layout the swap below expects.
                objConn.Open("SELECT TOP 2 [Code], [Order] FROM StatCode WHERE [Order] >= " & iCurrentOrder.ToString & " ORDER BY [Order]", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
				If objConn.RecordCount = 2 Then
                    iCurrentOrder = CInt(objConn.Fields("Order").Value)
                    Dim iLastOrder As Integer
					objConn.MoveLast()
                    iLastOrder = CInt(objConn.Fields("Order").Value)
					objConn.Edit()
                    objConn.Fields("Order").Value = iCurrentOrder
					objConn.Update()
					objConn.MovePrevious()
					objConn.Edit()
                    objConn.Fields("Order").Value = iLastOrder
					objConn.Update()
                    ' Index plus one keeps the selection on the code that just moved down.
                    RefreshView(iScrollPos, iListIndex + 1)
				End If
				objConn.Close()
			End If

        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
		

        txtKeys.Focus()
	End Sub
	
	''' <summary>
	''' Rebuilds the list after a change. It closes m_dsBrowse, reopens it with the query for
	''' m_eListType, refills m_objBrowse and restores the scroll position and selected index.
	''' Callers pass the saved position after an edit, a shifted index after a move, and 0, 0 after
	''' a delete or a filter change.
	''' </summary>
	Private Sub RefreshView(ByVal iScrollPos As Integer, ByVal iListIndex As Integer)
		
		' A closed recordset means Format opened nothing for this list type, so there is nothing
		' to reload.
		If m_dsBrowse.State = ADODB.ObjectStateEnum.adStateClosed Then
			Exit Sub
		End If
		
		Try
			
			' Closing and reopening is how rows written by editors, deletes and moves get into the
			' read-only forward-only list.
			m_dsBrowse.Close()
			
			' Each case mirrors the query Format opens for the same list type, so a change to a
			' list's columns, filter or sort has to be made in both places.
			Select Case m_eListType
				
				Case FormSetupLists.ListTypeEnum.StatusCodes
                    m_dsBrowse.Open("SELECT [Order], [Code] FROM [StatCode] ORDER BY [Order]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.SortCodes
                    m_dsBrowse.Open("SELECT [Desc], [Code] FROM [SortMast] ORDER BY [Code]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.ZipCodes
                    m_dsBrowse.Open("SELECT [Zip], [City], [State] FROM [ZipCodes] ORDER BY [Zip]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.PriceBooks
                    m_dsBrowse.Open("SELECT [Bk], [BkDesc] FROM [PriceBk] ORDER BY [Bk]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.LaborRates
                    m_dsBrowse.Open("SELECT [ID], [Name], [Labor], [Helper], [Inactive] FROM [CustLaborRate] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.JobClass
                    m_dsBrowse.Open("SELECT [JobClassID], [Name], [Inactive] FROM [JobClass] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.Terms
                    m_dsBrowse.Open("SELECT [Term], [TermID], [Type] FROM [Terms] ORDER BY [Term]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.Categories
                    m_dsBrowse.Open("SELECT [Cat] FROM [InvCat] ORDER BY [Cat]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Case FormSetupLists.ListTypeEnum.ServiceRequests
                    m_dsBrowse.Open("SELECT [Task], [Desc], [Time], [Skill], [TaskInactive] AS [Inactive] FROM [Task] WHERE [TaskEnter] = 0 ORDER BY [Task]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				' These Case lines have empty bodies, and Visual Basic does not fall through to
				' the next Case. The reserved types therefore open nothing and leave m_dsBrowse
				' closed.
				Case FormSetupLists.ListTypeEnum.caserved1
				Case FormSetupLists.ListTypeEnum.caserved2
				Case FormSetupLists.ListTypeEnum.caserved3
				Case FormSetupLists.ListTypeEnum.WorkmansCompCodes
                    m_dsBrowse.Open("SELECT [ID], [Code], [Desc], [Rate], [Inactive] FROM [PRWorkComp] ORDER BY [Code]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.NonTechDispatchColumn
                    m_dsBrowse.Open("SELECT [EmpNo], [EmpName], [Inactive] FROM [Employee] WHERE (Unassign='Y') ORDER BY [EmpNo]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.Employee
                    ' FilterExpression is read again on every refresh, so the Employee list
                    ' follows whichever filter is currently selected.
                    m_dsBrowse.Open("SELECT [EmpNo], [EmpName], [Inactive] FROM [Employee] WHERE " & FilterExpression() & " ORDER BY [EmpName], [EmpNo]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.ChartOfAccounts
                    m_dsBrowse.Open("SELECT [Account], [Desc], [Type], [Inactive] FROM COA ORDER BY Account", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.Tools
                    m_dsBrowse.Open("SELECT * FROM Tools ORDER BY Tool", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.HistoryCodes
                    m_dsBrowse.Open("SELECT [Part], [Desc], EPAType, [Inactive] FROM [Inven] WHERE [Type] = 'P' ORDER BY [Part]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.TaxCodes
                    m_dsBrowse.Open("SELECT Code, [Desc] FROM TaxCodes ORDER BY Code", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.Users
                    m_dsBrowse.Open("SELECT [User] FROM [Users] ORDER BY [User]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.Departments
                    m_dsBrowse.Open("SELECT [DeptID], [Dept], [Desc], [Inactive] FROM [SlDept] ORDER BY [Dept], [Inactive] DESC", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.Warehouse
                    m_dsBrowse.Open("SELECT [WH], [Desc], [Inactive] FROM [Warehous] ORDER BY [WH]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.PayMethods
                    m_dsBrowse.Open("SELECT *, CASE TYPE WHEN 'A' THEN 'Cash' WHEN 'X' THEN 'Check' WHEN 'R' THEN 'Charge Card' WHEN 'C' THEN 'Credit' WHEN 'T' THEN 'Trade Disc' END AS TypeDesc, PayMethodInactive AS [Inactive] FROM [Paymethd] ORDER BY PayMethodInactive DESC, [Paymethod]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.BillingCodes
                    m_dsBrowse.Open("SELECT [Part], [Desc], [Inactive] FROM [Inven] WHERE [Type] = 'B' ORDER BY [Part]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.SalesSortCodes
                    m_dsBrowse.Open("SELECT Code, [Desc], SortCodeInactive AS [Inactive] FROM SlSort ORDER BY Code", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.CollectionActionCodes
                    m_dsBrowse.Open("SELECT Code, [Desc] FROM CollActn ORDER BY Code", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.FormInvMarkupCodes
                    m_dsBrowse.Open("SELECT DISTINCT Markup FROM InMarkup ORDER BY Markup", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.DispatchBoards
                    m_dsBrowse.Open("SELECT Screen FROM DispScrn ORDER BY Screen", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Case FormSetupLists.ListTypeEnum.MasterTasks
                    m_dsBrowse.Open("SELECT [Task], [Time], [Skill], [Desc], [TaskInactive] AS [Inactive] FROM [Task] ORDER BY [Task]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Case FormSetupLists.ListTypeEnum.DispatchType
                    m_dsBrowse.Open("SELECT [Name], [Inactive], [Billable] FROM DispatchType ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Case FormSetupLists.ListTypeEnum.Priorities
                    m_dsBrowse.Open("SELECT [Name], [Inactive] FROM DispatchPriority ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Case FormSetupLists.ListTypeEnum.CreditRating
                    m_dsBrowse.Open("SELECT [Name], [Inactive] FROM CreditRatings ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Case FormSetupLists.ListTypeEnum.ShippingMethod
                    m_dsBrowse.Open("SELECT [Name], [Inactive] FROM ShipVia ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Case FormSetupLists.ListTypeEnum.EmployeeCommissionCode
                    m_dsBrowse.Open("SELECT [ItemID], [Name], [Inactive] FROM EmpCommCodes ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Case FormSetupLists.ListTypeEnum.ReasonQuoteRejected
                    m_dsBrowse.Open("SELECT [ListID], [Value], [Inactive] FROM ReasonLostList ORDER BY [Value]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

			End Select

            ' The data source is assigned again before Fill because m_dsBrowse has just been
            ' reopened.
            m_objBrowse.DataSource = m_dsBrowse
            m_objBrowse.Fill()

            ' The scroll position and the selection are both restored before the single Draw call,
            ' so the repaint shows the restored view and row together.
            vsBrowse.Value = iScrollPos
            m_objBrowse.ListIndex = iListIndex
            m_objBrowse.Draw()

        Catch ex As Exception
            ' Errors from the reopen or fill are reported with a prefix naming this method and do
            ' not propagate to the caller.
            ShowMessageBox("Error during RefreshView: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

	''' <summary>
	''' Opens the editor for the selected row, passing the key column that identifies the row for
	''' this list type, and refreshes the list in place when the editor reports a change. Example:
	''' for Terms, the hidden TermID column goes to frmTerms.Modify; if the dialog returns OK,
	''' RefreshView reopens the list at the same scroll position and row.
	''' </summary>
	Private Sub EditSelected()
		Dim iScrollPos As Integer
		Dim iListIndex As Integer
		
		iScrollPos = vsBrowse.Value
		iListIndex = m_objBrowse.ListIndex
		
		' Stops when the selection is past the end of the list. With no rows, ListCount - 1 is -1,
		' so any index exits.
		If iListIndex > m_objBrowse.ListCount - 1 Then
			Exit Sub
		End If
		
		Select Case m_eListType
			
			Case FormSetupLists.ListTypeEnum.StatusCodes
				If Len(m_objBrowse.ColByName("Code")) > 0 Then
					Dim temp_Form As New frmStatusCodes
                    Dim objForm As frmStatusCodes = temp_Form
					' The status code editor receives the connection, the properties and the code,
					' and loads that row itself.
					objForm.Modify(m_objConn, m_objProperties, m_objBrowse.ColByName("Code"))
                    If objForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objForm = Nothing
					' Each editor is disposed after its modal dialog closes, because a form shown
					' with ShowDialog is not disposed automatically when it closes.
					temp_Form.Dispose()
					temp_Form = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.SortCodes
				If Len(m_objBrowse.ColByName("Code")) > 0 Then
					Dim temp_Form_2 As New frmSortCodes
                    Dim objForm_2 As frmSortCodes = temp_Form_2
					objForm_2.Modify(m_objConn, m_objBrowse.ColByName("Code"))
                    If objForm_2.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objForm_2 = Nothing
					temp_Form_2.Dispose()
					temp_Form_2 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.ZipCodes
				If Len(m_objBrowse.ColByName("Zip")) > 0 Then
					Dim objForm_3 As New frmZipCode
                    Dim objFormb As frmZipCode = objForm_3
					objFormb.Modify(m_objConn, m_objBrowse.ColByName("Zip"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_3.Dispose()
					objForm_3 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.PriceBooks
				If Len(m_objBrowse.ColByName("Bk")) > 0 Then
					Dim objForm_4 As New frmPriceBook
                    Dim objFormb As frmPriceBook = objForm_4
					objFormb.Modify(m_objConn, m_objBrowse.ColByName("Bk"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_4.Dispose()
					objForm_4 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.LaborRates
				If Len(m_objBrowse.ColByName("ID")) > 0 Then
					Dim objForm_5 As New frmLaborRate
                    Dim objFormb As frmLaborRate = objForm_5
					objFormb.Modify(m_objConn, m_objBrowse.ColByName("ID"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_5.Dispose()
					objForm_5 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.JobClass
				If Len(m_objBrowse.ColByName("JobClassID")) > 0 Then
					Dim frm As New frmJobClass
                    Dim objFrm As frmJobClass = frm
					' Job classes are edited through the properties object alone; no connection is
					' passed to this editor.
					objFrm.Modify(m_objProperties, m_objBrowse.ColByName("JobClassID"))
                    If objFrm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFrm = Nothing
					frm.Dispose()
					frm = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.Terms
				If Len(m_objBrowse.ColByName("TermID")) > 0 Then
					Dim objForm_6 As New frmTerms
                    Dim objFormb As frmTerms = objForm_6
					objFormb.Modify(m_objConn, m_objProperties, m_objBrowse.ColByName("TermID"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_6.Dispose()
					objForm_6 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.Categories
				If Len(m_objBrowse.ColByName("Cat")) > 0 Then
					Dim objForm_7 As New PartCategory
                    Dim objFormb As IPartCategory = objForm_7
					objFormb.Modify(m_objConn, m_objBrowse.ColByName("Cat"))
                    ' PartCategory is used through IPartCategory, whose ShowDialog result is
                    ' tested directly as the condition rather than compared with DialogResult.OK.
                    ' This branch only clears its references and has no Dispose call.
                    If objFormb.ShowDialog() Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_7 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.ServiceRequests
				If Len(m_objBrowse.ColByName("Task")) > 0 Then
                    Dim frmb As New ServiceRequests
                    Dim frm As IServiceRequests = frmb
                    frm.Modify(m_objConn, m_objBrowse.ColByName("Task"))
                    ' Same pattern as Categories: the interface's ShowDialog result alone decides
                    ' whether the list is refreshed.
                    If frm.ShowDialog() Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
                    frm = Nothing
                    frmb = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.caserved1
			Case FormSetupLists.ListTypeEnum.caserved2
			Case FormSetupLists.ListTypeEnum.caserved3
			Case FormSetupLists.ListTypeEnum.NonTechDispatchColumn
				If Len(m_objBrowse.ColByName("EmpNo")) > 0 Then
					Dim objForm_8 As New frmNonTechDispatchColumn
                    Dim objFormb As frmNonTechDispatchColumn = objForm_8
					objFormb.Modify(m_objConn, m_objProperties, m_objBrowse.ColByName("EmpNo"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_8.Dispose()
					objForm_8 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.Employee
				If Len(m_objBrowse.ColByName("EmpNo")) > 0 Then
                    Dim bDisablePayroll As Boolean = False
                    ' Payroll is disabled if any one of three checks fails: the license lacks the
                    ' payroll feature, the accounting-package property is any value other than 6,
                    ' or the logon lacks the Enter Employees privilege. The ElseIf chain stops at
                    ' the first failure, so the privilege query runs only when the first two
                    ' checks pass.
                    If Not m_Lic.FeaturePayroll Then
                        bDisablePayroll = True
                    ElseIf m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6 Then
                        bDisablePayroll = True
                    ElseIf Not modSecurity.CheckPrivilege(m_objConn, m_szLogonName, "Enter Employees", True) Then
                        bDisablePayroll = True
                    End If
					Dim objForm As New frmEmployee
					Dim objFormb As frmEmployee = objForm
                    ' The logon name, the payroll switch and both interface objects are applied
                    ' before Modify, so the editor is fully set up before it loads the employee.
                    objFormb.LogonName = m_szLogonName
                    If bDisablePayroll Then
                        objFormb.DisablePayroll()
                    End If
                    objFormb.SetQuickBooksInterface(m_objQB)
                    objFormb.SetPeachtreeInterface(m_objPT)
                    objFormb.Modify(m_objConn, m_objProperties, m_objBrowse.ColByName("EmpNo"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm.Dispose()
					objForm = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.ChartOfAccounts
				If Len(m_objBrowse.ColByName("Account")) > 0 Then
					Dim objForm_10 As New frmChartOfAccounts
                    Dim objFormb As frmChartOfAccounts = objForm_10
                    ' The Chart of Accounts editor also receives the QBOpen flag, the object from
                    ' SetQBObject and the logon name alongside the account number.
                    objFormb.Modify(m_objConn, m_objProperties, m_objBrowse.ColByName("Account"), m_bQBOpen, m_objQB, m_szLogonName)
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_10.Dispose()
					objForm_10 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.Tools
				If Len(m_objBrowse.ColByName("Tool")) > 0 Then
					Dim objForm_11 As New frmToolEntry
                    Dim objFormb As frmToolEntry = objForm_11
					objFormb.Modify(m_objConn, m_objBrowse.ColByName("Tool"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_11.Dispose()
					objForm_11 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.HistoryCodes
				If Len(m_objBrowse.ColByName("Part")) > 0 Then
					' The History Code editor goes into the WithEvents field instead of a local,
					' and it is released from that field once its dialog returns.
					m_HistoryCode = New frmHistoryCode
					Dim objFormb As frmHistoryCode = m_HistoryCode
					objFormb.Modify(m_objProperties, m_objBrowse.ColByName("Part"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					m_HistoryCode.Dispose()
					m_HistoryCode = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.TaxCodes
				If Len(m_objBrowse.ColByName("Code")) > 0 Then
					Dim objForm_13 As New frmTaxCodes
                    Dim objFormb As frmTaxCodes = objForm_13
					' Connection and properties are set through separate calls before Modify,
					' which here takes only the tax code.
					objFormb.SetConnection(m_objConn)
					objFormb.SetProperties(m_objProperties)
					objFormb.Modify(m_objBrowse.ColByName("Code"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_13.Dispose()
					objForm_13 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.Users
				If Len(m_objBrowse.ColByName("User")) > 0 Then
					Dim objForm_14 As New frmUserInformation
                    Dim objFormb As frmUserInformation = objForm_14
					objFormb.SetConnection(m_objConn)
					objFormb.SetProperties(m_objProperties)
					' The Users editor is the only one given m_objCompany, set before Modify loads
					' the user.
					objFormb.SetCompany(m_objCompany)
					objFormb.Modify(m_objBrowse.ColByName("User"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_14.Dispose()
					objForm_14 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.WorkmansCompCodes
				If Len(m_objBrowse.ColByName("ID")) > 0 Then
					Dim objForm_15 As New frmPayrollWorkmansComp
                    Dim objFormb As frmPayrollWorkmansComp = objForm_15
					objFormb.Modify(m_objConn, m_objProperties, m_objBrowse.ColByName("ID"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
                    objFormb = Nothing
                    objForm_15.Dispose()
                    objForm_15 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.Departments
				If Len(m_objBrowse.ColByName("DeptID")) > 0 Then
					Dim objForm_16 As New frmDepartment
                    Dim objFormb As frmDepartment = objForm_16
					objFormb.Modify(m_objConn, m_objProperties, m_objBrowse.ColByName("DeptID"))
                    If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
					objFormb = Nothing
					objForm_16.Dispose()
					objForm_16 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.Warehouse
				If Len(m_objBrowse.ColByName("WH")) > 0 Then
					Dim objForm_17 As New WarehouseSetup
                    Dim objFormb As WarehouseSetup = objForm_17
					objFormb.SetConnection(m_objConn)
					objFormb.Modify(m_objBrowse.ColByName("WH"))
					' The Warehouse editor is shown through ShowForm, and its result alone decides
					' whether the list is refreshed.
					If (objFormb.ShowForm()) Then
						RefreshView(iScrollPos, iListIndex)
					End If
					objFormb = Nothing
					objForm_17.Dispose()
					objForm_17 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.PayMethods
				If Len(m_objBrowse.ColByName("PayMethod")) > 0 Then
					Dim objForm_18 As New RecPayMethods
                    Dim objFormb As RecPayMethods = objForm_18
					objFormb.SetProperties(m_objProperties)
					objFormb.Modify(m_objBrowse.ColByName("PayMethod"))
					' ShowForm's result is ignored here, and the list is refreshed whether or not
					' anything was saved.
					objFormb.ShowForm()
					RefreshView(iScrollPos, iListIndex)
					objFormb = Nothing
					objForm_18.Dispose()
					objForm_18 = Nothing
				End If
				
			Case FormSetupLists.ListTypeEnum.BillingCodes
				If Len(m_objBrowse.ColByName("Part")) > 0 Then

                    ' Like History Codes, the Billing Code editor lives in its WithEvents field
                    ' for the length of the dialog, then is disposed and cleared.
                    m_BillingCode = New BillingCodesForm
					Dim objFormb As BillingCodesForm = m_BillingCode
					objFormb.SetProperties(m_objProperties)
					objFormb.Modify(m_objBrowse.ColByName("Part"))
					objFormb.ShowForm()
					RefreshView(iScrollPos, iListIndex)
					objFormb = Nothing
					m_BillingCode.Dispose()
					m_BillingCode = Nothing
				End If
				
			' Sales sort codes, collection actions, markup codes and dispatch boards open their
			' editor without checking for an empty key, and refresh after the dialog whatever it
			' returns.
			Case FormSetupLists.ListTypeEnum.SalesSortCodes
                Dim frm As New frmSalesSortCodes
                Dim frmb As frmSalesSortCodes = frm
                frmb.Modify(m_objProperties, m_objBrowse.ColByName("Code"))
                frmb.ShowDialog()
                RefreshView(iScrollPos, iListIndex)
                frmb = Nothing
                frm.Dispose()
                frm = Nothing
			Case FormSetupLists.ListTypeEnum.CollectionActionCodes
                Dim frm As New frmCollectionActionCodes
                Dim frmb As frmCollectionActionCodes = frm
                frmb.Modify(m_objProperties, m_objBrowse.ColByName("Code"))
                frmb.ShowDialog()
                RefreshView(iScrollPos, iListIndex)
                frmb = Nothing
                frm.Dispose()
                frm = Nothing
			Case FormSetupLists.ListTypeEnum.FormInvMarkupCodes
                Dim frm As New frmInvMarkupCodes
                Dim frmb As frmInvMarkupCodes = frm
                frmb.Modify(m_objConn, m_objBrowse.ColByName("Markup"))
                frmb.ShowDialog()
                RefreshView(iScrollPos, iListIndex)
                frmb = Nothing
                frm.Dispose()
                frm = Nothing
			Case FormSetupLists.ListTypeEnum.DispatchBoards
                Dim frm As New frmEDBsetup
                Dim frmb As frmEDBsetup = frm
                frmb.Modify(m_objProperties, m_objBrowse.ColByName("Screen"))
                frmb.ShowDialog()
                RefreshView(iScrollPos, iListIndex)
                frmb = Nothing
                frm.Dispose()
                frm = Nothing
			Case FormSetupLists.ListTypeEnum.MasterTasks
				If Len(m_objBrowse.ColByName("Task")) > 0 Then
                    Dim frmb As New frmMasterTasks
                    Dim frm As frmMasterTasks = frmb
                    ' The Master Tasks editor is the only editor here that receives the license
                    ' object along with the connection and properties.
                    frm.Modify(m_objConn, m_objProperties, m_Lic, m_objBrowse.ColByName("Task"))
                    If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
                    frm = Nothing
                    frmb.Dispose()
                    frmb = Nothing
                End If
            Case FormSetupLists.ListTypeEnum.DispatchType
                If Len(m_objBrowse.ColByName("Name")) > 0 Then
                    Dim frmb As New frmDispatchType
                    Dim frm As frmDispatchType = frmb
                    frm.SetProperties(m_objProperties)
                    frm.Modify(m_objBrowse.ColByName("Name"))
                    If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
                    frm = Nothing
                    frmb.Dispose()
                End If
            Case FormSetupLists.ListTypeEnum.Priorities
                If Len(m_objBrowse.ColByName("Name")) > 0 Then
                    Dim frmb As New frmDispatchPriority
                    Dim frm As frmDispatchPriority = frmb
                    frm.SetProperties(m_objProperties)
                    ' Modify returns a Boolean for this editor, and the dialog is shown only when
                    ' it returns True; otherwise the form is disposed without being displayed.
                    If frm.Modify(m_objBrowse.ColByName("Name")) Then
                        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            RefreshView(iScrollPos, iListIndex)
                        End If
                    End If
                    frm = Nothing
                    frmb.Dispose()
                End If
            Case FormSetupLists.ListTypeEnum.CreditRating
                If Len(m_objBrowse.ColByName("Name")) > 0 Then
                    Dim frmb As New frmCreditRating
                    Dim frm As frmCreditRating = frmb
                    frm.SetProperties(m_objProperties)
                    frm.Modify(m_objBrowse.ColByName("Name"))
                    If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
                    frm = Nothing
                    frmb.Dispose()
                End If
            Case FormSetupLists.ListTypeEnum.ShippingMethod
                If Len(m_objBrowse.ColByName("Name")) > 0 Then
                    Dim frmb As New frmShippingMethod
                    Dim frm As frmShippingMethod = frmb
                    frm.SetProperties(m_objProperties)
                    frm.Modify(m_objBrowse.ColByName("Name"))
                    If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        RefreshView(iScrollPos, iListIndex)
                    End If
                    frm = Nothing
                    frmb.Dispose()
                End If
            Case FormSetupLists.ListTypeEnum.EmployeeCommissionCode
                If Len(m_objBrowse.ColByName("ItemID")) > 0 Then
                    Dim frmb As New frmEmployeeCommissionCode
                    Dim frm As frmEmployeeCommissionCode = frmb
                    frm.SetProperties(m_objProperties)
                    ' Same gated pattern as Priorities: no dialog is shown unless Modify returns
                    ' True.
                    If frm.Modify(m_objBrowse.ColByName("ItemID")) Then
                        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            RefreshView(iScrollPos, iListIndex)
                        End If
                    End If
                    frm = Nothing
                    frmb.Dispose()
                End If
            Case FormSetupLists.ListTypeEnum.ReasonQuoteRejected
                If Len(m_objBrowse.ColByName("ListID")) > 0 Then
                    Dim frmb As New frmReasonQuoteLostItem
                    Dim frm As frmReasonQuoteLostItem = frmb
                    frm.SetProperties(m_objProperties)
                    ' Quote-rejection reasons use the same gated Modify, keyed by the hidden
                    ' ListID column.
                    If frm.Modify(m_objBrowse.ColByName("ListID")) Then
                        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            RefreshView(iScrollPos, iListIndex)
                        End If
                    End If
                    frm = Nothing
                    frmb.Dispose()
                End If

		End Select
		
	End Sub
	
	''' <summary>
	''' Clicking the panel gives focus back to txtKeys so keystrokes keep going through this form's
	''' key preview.
	''' </summary>
	Private Sub pnlBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBrowse.Click
        txtKeys.Focus()
	End Sub
	
	''' <summary>
	''' A double-click acts on the row that the preceding MouseDown selected.
	''' </summary>
	Private Sub pnlBrowse_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBrowse.DoubleClick
        EditSelected()
	End Sub
	
	''' <summary>
	''' Opens the list type's editor in add mode and refreshes when the dialog reports success. The
	''' scroll position and selected index saved before the dialog are restored; nothing here
	''' selects the newly added row.
	''' </summary>
	Private Sub AddNew()
		Dim iScrollPos As Integer
		Dim iListIndex As Integer
		
		iScrollPos = vsBrowse.Value
		iListIndex = m_objBrowse.ListIndex
		
		Select Case m_eListType
			
			Case FormSetupLists.ListTypeEnum.StatusCodes
				Dim temp_Form As New frmStatusCodes
                Dim objForm As frmStatusCodes = temp_Form
                ' Unlike editing, adding needs no selected row, so there is no ListIndex guard
                ' before the editors open.
                objForm.AddNew(m_objConn, m_objProperties)
                If objForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objForm = Nothing
                temp_Form.Dispose()
                temp_Form = Nothing
				
			Case FormSetupLists.ListTypeEnum.SortCodes
				Dim temp_Form_2 As New frmSortCodes
                Dim objForm_2 As frmSortCodes = temp_Form_2
                objForm_2.AddNew(m_objConn)
                If objForm_2.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objForm_2 = Nothing
                temp_Form_2.Dispose()
                temp_Form_2 = Nothing
				
			Case FormSetupLists.ListTypeEnum.ZipCodes
				Dim objForm_3 As New frmZipCode
                Dim objFormb As frmZipCode = objForm_3
                objFormb.AddNew(m_objConn)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_3.Dispose()
                objForm_3 = Nothing
				
			Case FormSetupLists.ListTypeEnum.PriceBooks
				Dim objForm_4 As New frmPriceBook
                Dim objFormb As frmPriceBook = objForm_4
                objFormb.AddNew(m_objConn)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_4.Dispose()
                objForm_4 = Nothing
				
			Case FormSetupLists.ListTypeEnum.LaborRates
				Dim objForm_5 As New frmLaborRate
                Dim objFormb As frmLaborRate = objForm_5
                objFormb.AddNew(m_objConn)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_5.Dispose()
                objForm_5 = Nothing
				
			Case FormSetupLists.ListTypeEnum.JobClass
				Dim frm As New frmJobClass
                Dim objFrm As frmJobClass = frm
                objFrm.AddNew(m_objProperties)
                If objFrm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFrm = Nothing
                frm.Dispose()
                frm = Nothing
				
			Case FormSetupLists.ListTypeEnum.Terms
				Dim objForm_6 As New frmTerms
                Dim objFormb As frmTerms = objForm_6
                objFormb.AddNew(m_objConn, m_objProperties)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_6.Dispose()
                objForm_6 = Nothing
				
			Case FormSetupLists.ListTypeEnum.Categories
				Dim objForm_7 As New PartCategory
                Dim objFormb As IPartCategory = objForm_7
                objFormb.AddNew(m_objConn)
                ' ShowDialog is used here as a Boolean condition through IPartCategory, as in the
                ' edit path.
                If objFormb.ShowDialog Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_7 = Nothing
				
			Case FormSetupLists.ListTypeEnum.ServiceRequests
                Dim frmb As New ServiceRequests
                Dim frm As IServiceRequests = frmb
                frm.AddNew(m_objConn)
                If frm.ShowDialog() Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                frm = Nothing
                frmb = Nothing
				
			Case FormSetupLists.ListTypeEnum.caserved1
			Case FormSetupLists.ListTypeEnum.caserved2
			Case FormSetupLists.ListTypeEnum.caserved3
			Case FormSetupLists.ListTypeEnum.NonTechDispatchColumn
				Dim objForm_8 As New frmNonTechDispatchColumn
                Dim objFormb As frmNonTechDispatchColumn = objForm_8
                objFormb.AddNew(m_objConn, m_objProperties)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_8.Dispose()
                objForm_8 = Nothing
				
			Case FormSetupLists.ListTypeEnum.Employee
                ' The same three-step payroll check as the edit path, applied before the Employee
                ' editor is put into add mode.
                Dim bDisablePayroll As Boolean = False
                If Not m_Lic.FeaturePayroll Then
                    bDisablePayroll = True
                ElseIf m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6 Then
                    bDisablePayroll = True
                ElseIf Not modSecurity.CheckPrivilege(m_objConn, m_szLogonName, "Enter Employees", True) Then
                    bDisablePayroll = True
                End If
				Dim objForm As New frmEmployee
                Dim objFormb As frmEmployee = objForm
                objFormb.LogonName = m_szLogonName
                If bDisablePayroll Then
                    objFormb.DisablePayroll()
                End If
                objFormb.SetQuickBooksInterface(m_objQB)
                objFormb.SetPeachtreeInterface(m_objPT)
                objFormb.AddNew(m_objConn, m_objProperties)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm.Dispose()
                objForm = Nothing
				
			Case FormSetupLists.ListTypeEnum.ChartOfAccounts
				Dim objForm_10 As New frmChartOfAccounts
                Dim objFormb As frmChartOfAccounts = objForm_10
                ' New accounts get the same flag, interface object and logon name as edits, so
                ' both paths set up the editor the same way.
                objFormb.AddNew(m_objConn, m_objProperties, m_bQBOpen, m_objQB, m_szLogonName)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_10.Dispose()
                objForm_10 = Nothing
				
			Case FormSetupLists.ListTypeEnum.Tools
				Dim objForm_11 As New frmToolEntry
                Dim objFormb As frmToolEntry = objForm_11
                objFormb.AddNew(m_objConn)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_11.Dispose()
                objForm_11 = Nothing
				
			Case FormSetupLists.ListTypeEnum.HistoryCodes
                ' The History Code editor is created fresh in the WithEvents field for each add
                ' and cleared afterwards.
                m_HistoryCode = New frmHistoryCode
                Dim objFormb As frmHistoryCode = m_HistoryCode
                objFormb.AddNew(m_objProperties)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                m_HistoryCode.Dispose()
                m_HistoryCode = Nothing

			Case FormSetupLists.ListTypeEnum.TaxCodes
				Dim objForm_13 As New frmTaxCodes
                Dim objFormb As frmTaxCodes = objForm_13
                objFormb.SetConnection(m_objConn)
                objFormb.SetProperties(m_objProperties)
                objFormb.AddNew("", "")
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_13.Dispose()
                objForm_13 = Nothing
				
			Case FormSetupLists.ListTypeEnum.Users
				Dim objForm_14 As New frmUserInformation
                Dim objFormb As frmUserInformation = objForm_14
                ' Company, connection and properties are all set before AddNew so the Users editor
                ' starts fully configured.
                objFormb.SetCompany(m_objCompany)
                objFormb.SetConnection(m_objConn)
                objFormb.SetProperties(m_objProperties)
                objFormb.AddNew()
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_14.Dispose()
                objForm_14 = Nothing
				
			Case FormSetupLists.ListTypeEnum.WorkmansCompCodes
				Dim objForm_15 As New frmPayrollWorkmansComp
                Dim objFormb As frmPayrollWorkmansComp = objForm_15
                objFormb.AddNew(m_objConn, m_objProperties)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_15.Dispose()
                objForm_15 = Nothing
				
			Case FormSetupLists.ListTypeEnum.Departments
				Dim objForm_16 As New frmDepartment
                Dim objFormb As frmDepartment = objForm_16
                objFormb.AddNew(m_objConn, m_objProperties)
                If objFormb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_16.Dispose()
                objForm_16 = Nothing
				
			Case FormSetupLists.ListTypeEnum.Warehouse
				Dim objForm_17 As New WarehouseSetup
                Dim objFormb As WarehouseSetup = objForm_17
                objFormb.SetConnection(m_objConn)
                objFormb.AddNew()
                ' The Warehouse add path refreshes only when ShowForm returns a true value.
                If (objFormb.ShowForm()) Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                objFormb = Nothing
                objForm_17.Dispose()
			Case FormSetupLists.ListTypeEnum.PayMethods
				Dim objForm_18 As New RecPayMethods
                Dim objFormb As RecPayMethods = objForm_18
                objFormb.SetProperties(m_objProperties)
                objFormb.AddNew()
                ' Pay methods and billing codes refresh after the form closes whether or not a row
                ' was added, because ShowForm's result is not checked.
                objFormb.ShowForm()
                RefreshView(iScrollPos, iListIndex)
                objFormb = Nothing
                objForm_18.Dispose()
                objForm_18 = Nothing
				
			Case FormSetupLists.ListTypeEnum.BillingCodes
                m_BillingCode = New BillingCodesForm
                Dim objFormb As BillingCodesForm = m_BillingCode
                objFormb.SetProperties(m_objProperties)
                objFormb.AddNew()
                objFormb.ShowForm()
                RefreshView(iScrollPos, iListIndex)
                objFormb = Nothing
                m_BillingCode.Dispose()
                m_BillingCode = Nothing
				
			Case FormSetupLists.ListTypeEnum.SalesSortCodes
				Dim temp_Form_3 As New frmSalesSortCodes
                Dim objForm_19 As frmSalesSortCodes = temp_Form_3
                objForm_19.AddNew(m_objProperties)
                ' These four list types refresh unconditionally after ShowDialog, matching their
                ' edit paths.
                objForm_19.ShowDialog()
                RefreshView(iScrollPos, iListIndex)
                objForm_19 = Nothing
                temp_Form_3.Dispose()
                temp_Form_3 = Nothing
			Case FormSetupLists.ListTypeEnum.CollectionActionCodes
                Dim temp_Form_4 As New frmCollectionActionCodes
                Dim objForm_20 As frmCollectionActionCodes = temp_Form_4
                objForm_20.AddNew(m_objProperties)
                objForm_20.ShowDialog()
                RefreshView(iScrollPos, iListIndex)
                objForm_20 = Nothing
                temp_Form_4.Dispose()
                temp_Form_4 = Nothing
			Case FormSetupLists.ListTypeEnum.FormInvMarkupCodes
                Dim temp_Form_5 As New frmInvMarkupCodes
                Dim objForm_21 As frmInvMarkupCodes = temp_Form_5
                objForm_21.AddNew(m_objConn)
                objForm_21.ShowDialog()
                RefreshView(iScrollPos, iListIndex)
                objForm_21 = Nothing
                temp_Form_5.Dispose()
                temp_Form_5 = Nothing
			Case FormSetupLists.ListTypeEnum.DispatchBoards
                Dim temp_Form_6 As New frmEDBsetup
                Dim objForm_22 As frmEDBsetup = temp_Form_6
                objForm_22.AddNew(m_objProperties)
                objForm_22.ShowDialog()
                RefreshView(iScrollPos, iListIndex)
                objForm_22 = Nothing
                temp_Form_6.Dispose()
                temp_Form_6 = Nothing
			Case FormSetupLists.ListTypeEnum.MasterTasks
                Dim frmb As New frmMasterTasks
                Dim frm As frmMasterTasks = frmb
                ' The Master Tasks add path passes the license object as its edit path does.
                frm.AddNew(m_objConn, m_objProperties, m_Lic)
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                frm = Nothing
                frmb.Dispose()
                frmb = Nothing
            Case FormSetupLists.ListTypeEnum.DispatchType
                Dim frmb As New frmDispatchType
                Dim frm As frmDispatchType = frmb
                frm.SetProperties(m_objProperties)
                frm.AddNew()
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                frm = Nothing
                frmb.Dispose()
            Case FormSetupLists.ListTypeEnum.Priorities
                Dim frmb As New frmDispatchPriority
                Dim frm As frmDispatchPriority = frmb
                frm.SetProperties(m_objProperties)
                ' The newer editors all take properties through SetProperties and then AddNew with
                ' no arguments before the dialog.
                frm.AddNew()
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                frm = Nothing
                frmb.Dispose()
            Case FormSetupLists.ListTypeEnum.CreditRating
                Dim frmb As New frmCreditRating
                Dim frm As frmCreditRating = frmb
                frm.SetProperties(m_objProperties)
                frm.AddNew()
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                frm = Nothing
                frmb.Dispose()
            Case FormSetupLists.ListTypeEnum.ShippingMethod
                Dim frmb As New frmShippingMethod
                Dim frm As frmShippingMethod = frmb
                frm.SetProperties(m_objProperties)
                frm.AddNew()
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                frm = Nothing
                frmb.Dispose()
            Case FormSetupLists.ListTypeEnum.EmployeeCommissionCode
                Dim frmb As New frmEmployeeCommissionCode
                Dim frm As frmEmployeeCommissionCode = frmb
                frm.SetProperties(m_objProperties)
                frm.AddNew()
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                frm = Nothing
                frmb.Dispose()
            Case FormSetupLists.ListTypeEnum.ReasonQuoteRejected
                Dim frmb As New frmReasonQuoteLostItem
                Dim frm As frmReasonQuoteLostItem = frmb
                frm.SetProperties(m_objProperties)
                frm.AddNew()
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    RefreshView(iScrollPos, iListIndex)
                End If
                frm = Nothing
                frmb.Dispose()
        End Select
		
	End Sub
	
	''' <summary>
	''' Asks for confirmation once, then checks the tables that reference the selected key for this
	''' list type. If a use is found it reports it; otherwise it deletes the row and reloads the
	''' list from the top with RefreshView(0, 0). Only one referencing row matters, hence TOP 1 in
	''' most checks. Example: a sort code found in CustSort gets the message and stays in SortMast.
	''' </summary>
	Private Sub Delete()
		
		' Cancel stops before any query runs; OK goes on to the checks for this list type.
		If ShowMessageBox("Are you sure you wish to delete the selected item?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Delete") = MsgBoxResult.Cancel Then
			Exit Sub
		End If
		
		Select Case m_eListType
			
			Case FormSetupLists.ListTypeEnum.StatusCodes
				If m_objBrowse.ColByName("Code").Length > 0 Then
					Dim objConn As New SolveTia.Recordset
                    ' A DispTech row with this status means dispatches use it. The reader is
                    ' closed before the message so Exit Sub does not leave it open.
                    objConn.Open("SELECT TOP 1 [Status] FROM DispTech WHERE [Status] = '" & SQLStr(m_objBrowse.ColByName("Code")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						objConn.Close()
						ShowMessageBox("The status code you are attempting to delete has been used on dispatches, so therefore it cannot be deleted.", MsgBoxStyle.Exclamation, "OK")
						Exit Sub
					End If
					objConn.Close()
					objConn = Nothing
					m_objConn.Execute("DELETE FROM StatCode WHERE [Code] = '" & SQLStr(m_objBrowse.ColByName("Code")) & "'")
					' Resets to the top because the deleted row's old position no longer exists in
					' the reloaded list.
					RefreshView(0, 0)
				End If
				
			Case FormSetupLists.ListTypeEnum.SortCodes
				If m_objBrowse.ColByName("Code").Length > 0 Then
					Dim objConn As New SolveTia.Recordset
                    objConn.Open("SELECT TOP 1 [Sort] FROM CustSort WHERE [Sort] = '" & SQLStr(m_objBrowse.ColByName("Code")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						objConn.Close()
						ShowMessageBox("The sort code you are attempting to delete has been used on customers, so therefore it cannot be deleted.", MsgBoxStyle.Exclamation, "OK")
						Exit Sub
					End If
					objConn.Close()
					objConn = Nothing
					m_objConn.Execute("DELETE FROM SortMast WHERE [Code] = '" & SQLStr(m_objBrowse.ColByName("Code")) & "'")
					RefreshView(0, 0)
				End If
				
			Case FormSetupLists.ListTypeEnum.ZipCodes
				If m_objBrowse.ColByName("Zip").Length > 0 Then
					' A zip code can appear with several cities, so City is part of the condition
					' and only the selected pairing is removed.
					m_objConn.Execute("DELETE FROM [ZipCodes] WHERE [Zip] = '" & SQLStr(m_objBrowse.ColByName("Zip")) & "' and [City] = '" & SQLStr(m_objBrowse.ColByName("City")) & "'")
					RefreshView(0, 0)
				End If
				
			Case FormSetupLists.ListTypeEnum.PriceBooks
				If m_objBrowse.ColByName("Bk").Length > 0 Then
					m_objConn.Execute("DELETE FROM [PriceBk] WHERE [Bk] = '" & SQLStr(m_objBrowse.ColByName("Bk")) & "'")
					RefreshView(0, 0)
				End If
				
			Case FormSetupLists.ListTypeEnum.LaborRates
				If m_objBrowse.ColByName("ID").Length > 0 Then
					Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
					' If a Location row uses this rate, the message names that location's customer
					' number, and the rate is kept.
					objConn.Open("SELECT TOP 1 CustNo FROM Location WHERE LaborID = '" & SQLStr(m_objBrowse.ColByName("ID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						ShowMessageBox("You cannot delete the labor rate code - it is being used by customer " & objConn.Fields("CustNo").Value, MsgBoxStyle.Critical, "Error")
					Else
						m_objConn.Execute("DELETE FROM [CustLaborRate] WHERE [ID] = '" & SQLStr(m_objBrowse.ColByName("ID")) & "'")
						RefreshView(0, 0)
					End If
					objConn.Close()
				End If
				
			Case FormSetupLists.ListTypeEnum.JobClass
				If m_objBrowse.ColByName("JobClassID").Length > 0 Then
					Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
					' Job classes that appear in FinLedger are kept, and the message suggests
					' marking them inactive instead.
					objConn.Open("SELECT TOP 1 JobClassID FROM FinLedger WHERE JobClassID = '" & SQLStr(m_objBrowse.ColByName("JobClassID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						ShowMessageBox("You cannot delete the job class - it has been used in the journal.  You may set it to inactive.", MsgBoxStyle.Critical, "Error")
					Else
						m_objConn.Execute("DELETE FROM [JobClass] WHERE [JobClassID] = '" & SQLStr(m_objBrowse.ColByName("JobClassID")) & "'")
						RefreshView(0, 0)
					End If
					objConn.Close()
				End If
				
			Case FormSetupLists.ListTypeEnum.Terms
				
				Dim strTerm As String
				strTerm = m_objBrowse.ColByName("Term")
				' RTrim makes a term made only of trailing spaces count as empty, so no delete is
				' attempted.
				If Len(RTrim(strTerm)) > 0 Then
					Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
					' Customers are checked first, then vendors. The same recordset object is
					' closed and reopened for the second query, and a match on either stops the
					' delete.
					objConn.Open("SELECT Terms FROM Customer WHERE Terms = '" & SQLStr(strTerm) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						objConn.Close()
						ShowMessageBox("The terms you are trying to delete are being used on at least 1 customer.", MsgBoxStyle.Critical, "Error")
						Exit Sub
					End If
					objConn.Close()
					objConn.Open("SELECT Terms FROM Vendor WHERE Terms = '" & SQLStr(strTerm) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						objConn.Close()
						ShowMessageBox("The terms you are trying to delete are being used on at least 1 vendor.", MsgBoxStyle.Critical, "Error")
						Exit Sub
					End If
					objConn.Close()
					m_objConn.Execute("DELETE FROM Terms WHERE Term = '" & SQLStr(strTerm) & "'")
					RefreshView(0, 0)
				End If
				
			Case FormSetupLists.ListTypeEnum.Categories
				' Trim makes a blank category count as empty. The RefreshView after the If runs
				' even when nothing was deleted.
				Dim strInvCat As String = m_objBrowse.ColByName("Cat").Trim
				If strInvCat.Length > 0 Then
                    Dim objRec As SolveTia.Recordset = New SolveTia.Recordset
                    objRec.Open("SELECT [Cat] FROM Inven WHERE [Cat] = '" & SQLStr(strInvCat) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not objRec.EOF Then
                        objRec.Close()
                        ShowMessageBox("The category you are trying to delete is being used on at least 1 part.", MsgBoxStyle.Critical, "Error")
                        Exit Sub
                    End If
                    objRec.Close()

                    m_objConn.Execute("DELETE FROM InvCat WHERE Cat = '" & SQLStr(strInvCat) & "'")
                    ' Rows in InvSCat with the same Cat are removed right after the category row.
                    m_objConn.Execute("DELETE FROM InvSCat WHERE Cat = '" & SQLStr(strInvCat) & "'")
				End If
                RefreshView(0, 0)
				
			Case FormSetupLists.ListTypeEnum.ServiceRequests
                Dim strTask As String = m_objBrowse.ColByName("Task").Trim
                If strTask.Length > 0 Then
                    Dim objRec As SolveTia.Recordset = New SolveTia.Recordset
                    ' Three uses block the delete: a dispatch complaint in DispComp, an agreement
                    ' schedule in AgrRecur, or use as a subtask in TaskSub. These checks read
                    ' through m_objProperties.ConnectionObject; the delete itself runs on
                    ' m_objConn.
                    objRec.Open("SELECT TOP 1 Dispatch FROM DispComp WHERE Complaint = '" & SQLStr(strTask) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not objRec.EOF Then
                        objRec.Close()
                        ShowMessageBox("You cannot delete the item.  It's being used in a dispatch.", MsgBoxStyle.Information, "OK")
                        Exit Sub
                    End If
                    objRec.Close()

                    objRec.Open("SELECT TOP 1 Task FROM AgrRecur WHERE Task = '" & SQLStr(strTask) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not objRec.EOF Then
                        objRec.Close()
                        ShowMessageBox("You cannot delete the item.  It's being used on an agreement schedule.", MsgBoxStyle.Information, "OK")
                        Exit Sub
                    End If
                    objRec.Close()

					objRec.Open("SELECT TOP 1 Task FROM TaskSub WHERE SubTask = '" & SQLStr(strTask) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objRec.EOF Then
						objRec.Close()
						ShowMessageBox("You cannot delete the item.  It's being used as a subtask on another task", MsgBoxStyle.Information, "OK")
						Exit Sub
					End If
					objRec.Close()
					m_objConn.Execute("DELETE FROM [Task] WHERE [Task] = '" & SQLStr(strTask) & "'")
				End If
				RefreshView(0, 0)
				
			Case FormSetupLists.ListTypeEnum.caserved1
			Case FormSetupLists.ListTypeEnum.caserved2
			Case FormSetupLists.ListTypeEnum.caserved3
			Case FormSetupLists.ListTypeEnum.WorkmansCompCodes
				If m_objBrowse.ColByName("ID").Length > 0 Then
					Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                    ' Three checks run in order: an employee default in Employee, a FinLedger
                    ' entry, and a job class default. Each Else branch closes the previous reader
                    ' before reusing objConn, and the Close after the chain closes whichever
                    ' reader is still open, including one that found a use.
                    objConn.Open("SELECT TOP 1 EmpNo FROM Employee WHERE WorkComp = '" & SQLStr(m_objBrowse.ColByName("ID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						ShowMessageBox("You cannot delete the item.  It is being used as a default under an employee", MsgBoxStyle.Critical, "Error")
					Else
						objConn.Close()
						objConn.Open("SELECT TOP 1 WorkCompID FROM FinLedger WHERE WorkCompID = '" & SQLStr(m_objBrowse.ColByName("ID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
						If Not objConn.EOF Then
							ShowMessageBox("You cannot delete the item - it is being used in the general ledger.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
						Else
							objConn.Close()
							objConn.Open("SELECT TOP 1 DefWorkCompID FROM JobClass WHERE DefWorkCompID = '" & SQLStr(m_objBrowse.ColByName("ID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
							If Not objConn.EOF Then
								ShowMessageBox("You cannot delete the item - it is being used as a default in a job class.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
							Else
								m_objConn.Execute("DELETE FROM [PRWorkComp] WHERE [ID] = '" & SQLStr(m_objBrowse.ColByName("ID")) & "'")
								RefreshView(0, 0)
							End If
						End If
					End If
					objConn.Close()
				End If
				
			Case FormSetupLists.ListTypeEnum.NonTechDispatchColumn
				If m_objBrowse.ColByName("EmpNo").Length > 0 Then
					Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                    ' Same sales, dispatch and service agreement checks as the Employee case
                    ' below, without the two salesperson checks; both delete from Employee by
                    ' EmpNo.
                    objConn.Open("SELECT TOP 1 Invoice FROM SalesEmp WHERE Emp = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						ShowMessageBox("You cannot delete the item.  It is being used within sales)", MsgBoxStyle.Critical, "Error")
					Else
						objConn.Close()
						objConn.Open("SELECT TOP 1 ServiceMan FROM DispTech WHERE ServiceMan = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
						If Not objConn.EOF Then
							ShowMessageBox("You cannot delete the item - it is being used in dispatching.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
						Else
							objConn.Close()
							objConn.Open("SELECT TOP 1 Tech FROM ServAgr WHERE Tech = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
							If Not objConn.EOF Then
								ShowMessageBox("You cannot delete the item - it is being used in the service agreements.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
							Else
								m_objConn.Execute("DELETE FROM [Employee] WHERE [EmpNo] = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'")
								RefreshView(0, 0)
							End If
						End If
					End If
					objConn.Close()
				End If
				
			Case FormSetupLists.ListTypeEnum.Employee
				' Five uses are checked in turn: sales employee rows, dispatch assignments,
				' service agreements, invoice salesperson, and customer salesperson. The first one
				' found produces its own message, and the employee is deleted only if none match.
				If m_objBrowse.ColByName("EmpNo").Length > 0 Then
					Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                    objConn.Open("SELECT TOP 1 Invoice FROM SalesEmp WHERE Emp = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						ShowMessageBox("You cannot delete the item.  It is being used within sales)", MsgBoxStyle.Critical, "Error")
					Else
						objConn.Close()
						objConn.Open("SELECT TOP 1 ServiceMan FROM DispTech WHERE ServiceMan = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
						If Not objConn.EOF Then
							ShowMessageBox("You cannot delete the item - it is being used in dispatching.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
						Else
							objConn.Close()
							objConn.Open("SELECT TOP 1 Tech FROM ServAgr WHERE Tech = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
							If Not objConn.EOF Then
								ShowMessageBox("You cannot delete the item - it is being used in the service agreements.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
							Else
								objConn.Close()
								objConn.Open("SELECT TOP 1 Invoice FROM Sales WHERE Salesman = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
								If Not objConn.EOF Then
									ShowMessageBox("You cannot delete the item - it is being used as a salesperson in an invoice.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
								Else
									objConn.Close()
									objConn.Open("SELECT TOP 1 CustNo FROM Customer WHERE Salesperson = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
									If Not objConn.EOF Then
										ShowMessageBox("You cannot delete the item - it is being used as a salesperson in a customer.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
									Else
										m_objConn.Execute("DELETE FROM [Employee] WHERE [EmpNo] = '" & SQLStr(m_objBrowse.ColByName("EmpNo")) & "'")
										RefreshView(0, 0)
									End If
								End If
							End If
						End If
					End If
					objConn.Close()
				End If
				
			Case FormSetupLists.ListTypeEnum.ChartOfAccounts
				If m_objBrowse.ColByName("Account").Length > 0 Then
                    ' CheckForAccountUse decides whether the account may go; if it reports a use,
                    ' nothing is deleted.
                    If CheckForAccountUse(m_objConn, m_objProperties, m_objBrowse.ColByName("Account")) Then
                        ShowMessageBox("The selected account is currently in use.  You cannot delete this account.", MsgBoxStyle.Exclamation, "Can't Delete")
                        Exit Sub
                    End If

                    ' The account's ID is looked up while its COA row still exists, before either
                    ' DELETE runs. FinLedger rows are then removed by that ID rather than by
                    ' account number.
                    Dim objJRNV As New JournalRelationalNameValue
                    objJRNV.SetConnection(m_objConn, "frmSetupLists.Delete")
                    Dim strID As String = objJRNV.IDFromAccount(m_objBrowse.ColByName("Account"))
                    objJRNV.Dispose()
                    m_objConn.Execute("DELETE FROM [COA] WHERE [Account] = '" & SQLStr(m_objBrowse.ColByName("Account")) & "'")
                    m_objConn.Execute("DELETE FROM FinLedger WHERE [AccountID] = '" & SQLStr(strID) & "'")
                    RefreshView(0, 0)
				End If
				
			Case FormSetupLists.ListTypeEnum.Tools
				' Tools are deleted with no use check and no test for an empty key.
				m_objConn.Execute("DELETE FROM [Tools] WHERE [Tool] = '" & SQLStr(m_objBrowse.ColByName("Tool")) & "'")
				RefreshView(0, 0)
				
			Case FormSetupLists.ListTypeEnum.HistoryCodes
				
				Dim objRec As SolveTia.Recordset = New SolveTia.Recordset
                ' A history code found as a product in SalesLed is kept. The reader is closed on
                ' both branches before the delete or the exit.
                objRec.Open("SELECT Prod FROM SalesLed WHERE Prod = '" & SQLStr(m_objBrowse.ColByName("Part")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				If Not objRec.EOF Then
					ShowMessageBox("This item has been used in sales - you can't delete it", MsgBoxStyle.Critical, "Error")
					objRec.Close()
					Exit Sub
				End If
				objRec.Close()
				
				m_objConn.Execute("DELETE FROM [Inven] WHERE [Part] = '" & SQLStr(m_objBrowse.ColByName("Part")) & "'")
				RefreshView(0, 0)
				
			Case FormSetupLists.ListTypeEnum.TaxCodes
                Dim strCode As String = m_objBrowse.ColByName("Code")
                If Len(strCode) > 0 Then
                    ' EXEMPT is protected by an exact, case-sensitive match. Exit Select leaves
                    ' the Select block, and since the Select is the last statement, nothing else
                    ' runs.
                    If strCode = "EXEMPT" Then
                        ShowMessageBox("The exempt tax code cannot be deleted.", MsgBoxStyle.Critical, "Error")
                        Exit Select
                    End If

                    Dim objSales As SolveTia.Recordset = New SolveTia.Recordset
                    ' Sales invoices are checked first, then customer locations. Only when neither
                    ' uses the code is the TaxCodes row opened through an updatable static cursor
                    ' and removed with Delete, and only if it is found.
                    objSales.Open("SELECT TaxCode FROM Sales WHERE TaxCode = '" & SQLStr(strCode) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not objSales.EOF Then
                        ShowMessageBox("The tax code has been used in sales.  You must remove this tax code from all sales invoices before you can delete it.", MsgBoxStyle.Critical, "Error")
                    Else
                        Dim objLocation As SolveTia.Recordset = New SolveTia.Recordset
                        objLocation.Open("SELECT TaxCode FROM Location WHERE TaxCode = '" & SQLStr(strCode) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        If Not objLocation.EOF Then
                            ShowMessageBox("You must remove all references to this tax code from customers before you can delete it", MsgBoxStyle.Critical, "Error")
                        Else
                            Dim objTaxCode As SolveTia.Recordset = New SolveTia.Recordset
                            objTaxCode.Open("SELECT Code FROM TaxCodes WHERE Code = '" & SQLStr(strCode) & "';", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            If Not objTaxCode.EOF Then objTaxCode.Delete()
                            objTaxCode.Close()
                            objTaxCode = Nothing
                        End If
                        objLocation.Close()
                        objLocation = Nothing
                    End If
                    ' The readers close inner-first in the reverse of their opening order, and the
                    ' list is refreshed whether or not the delete went ahead.
                    objSales.Close()
                    objSales = Nothing
                    RefreshView(0, 0)
                End If

			Case FormSetupLists.ListTypeEnum.Users
				
				Dim strUser As String
				strUser = m_objBrowse.ColByName("User")
				' ToUpper makes the ADMIN check case-insensitive, so admin and Admin are protected
				' too. RefreshView below runs in both branches.
				If strUser.ToUpper = "ADMIN" Then
					ShowMessageBox("The ADMIN user can't be deleted", MsgBoxStyle.Exclamation, "Warning")
				Else
					m_objConn.Execute("DELETE FROM [Users] WHERE [User] = '" & SQLStr(strUser) & "'")
					' The user's UserLed rows are removed along with the Users row.
					m_objConn.Execute("DELETE FROM [UserLed] WHERE [User] = '" & SQLStr(strUser) & "'")
				End If
				RefreshView(0, 0)
				
			Case FormSetupLists.ListTypeEnum.Warehouse
				Dim temp_Connection As New SolveTia.Recordset
				Dim objConn As SolveTia.Recordset = temp_Connection
				' A warehouse with any InvenAct row is kept, and the message suggests marking it
				' inactive instead.
				objConn.Open("SELECT TOP 1 WH FROM InvenAct WHERE WH = '" & SQLStr(m_objBrowse.ColByName("WH")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				If Not objConn.EOF Then
					ShowMessageBox("You cannot delete this warehouse - it has inventory activity.  You may set it to inactive.", MsgBoxStyle.Critical, "Error")
				Else
					m_objConn.Execute("DELETE FROM [Warehous] WHERE [WH] = '" & SQLStr(m_objBrowse.ColByName("WH")) & "'")
					RefreshView(0, 0)
				End If
				objConn.Close()
				objConn = Nothing
				temp_Connection = Nothing
			Case FormSetupLists.ListTypeEnum.PayMethods
                Dim temp_Connection As New SolveTia.Recordset
                Dim objConn As SolveTia.Recordset = temp_Connection
                ' A method used in RecLed is kept. Otherwise, a method equal to the auto-apply pay
                ' method property is also kept, with the same message, so the user sees one reason
                ' in both cases.
                objConn.Open("SELECT TOP 1 PayMethod FROM RecLed WHERE PayMethod = '" & SQLStr(m_objBrowse.ColByName("PayMethod")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objConn.EOF Then
                    ShowMessageBox("You cannot delete this payment method - it is being used.  You may set it as inactive to prevent it from being selected.", MsgBoxStyle.Critical, "Error")
                Else
					If m_objBrowse.ColByName("PayMethod") = m_objProperties.Value(ESCPropertiesBase.eProperties.propAutoApplyPayMethod) Then
						ShowMessageBox("You cannot delete this payment method - it is being used.  You may set it as inactive to prevent it from being selected.", MsgBoxStyle.Critical, "Error")
					Else
						m_objConn.Execute("DELETE FROM [PayMethd] WHERE [PayMethod] = '" & SQLStr(m_objBrowse.ColByName("PayMethod")) & "'")
						RefreshView(0, 0)
					End If
                End If
                objConn.Close()
                objConn = Nothing
                temp_Connection = Nothing
			Case FormSetupLists.ListTypeEnum.Departments
				
				If m_objBrowse.ColByName("DeptID").Length > 0 Then
					
					' The normal and service agreement default departments are refused before any
					' query runs. After that, Sales and ServAgr are checked by the department
					' code, while FinLedger, FinOverhead, Jobs and EmployeePay are checked by
					' DeptID, each against the column it stores.
					If m_objBrowse.ColByName("Dept") = m_objProperties.Value(ESCPropertiesBase.eProperties.propDefNormalDept) Then
						ShowMessageBox("You cannot delete the default department.  First, set a different department as the default", MsgBoxStyle.Critical, "Error")
					ElseIf m_objBrowse.ColByName("Dept") = m_objProperties.Value(ESCPropertiesBase.eProperties.propDefServAgrDept) Then 
						ShowMessageBox("You cannot delete the default service agreement department.  First, set a different department as the default for service agreements", MsgBoxStyle.Critical, "Error")
					Else
						
						Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                        objConn.Open("SELECT TOP 1 Dept FROM Sales WHERE Dept = '" & SQLStr(m_objBrowse.ColByName("Dept")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
						If Not objConn.EOF Then
							ShowMessageBox("You cannot delete the item.  It has been used in sales.", MsgBoxStyle.Critical, "Error")
						Else
							objConn.Close()
							objConn.Open("SELECT TOP 1 DeptID FROM FinLedger WHERE DeptID = '" & SQLStr(m_objBrowse.ColByName("DeptID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
							If Not objConn.EOF Then
								ShowMessageBox("You cannot delete the item - it is being used in the general ledger.  You may set the item to inactive.", MsgBoxStyle.Critical, "Error")
							Else
								objConn.Open("SELECT TOP 1 Dept FROM ServAgr WHERE Dept = '" & SQLStr(m_objBrowse.ColByName("Dept")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
								If Not objConn.EOF Then
									ShowMessageBox("You cannot delete the item.  It has been used in service agreements.", MsgBoxStyle.Critical, "Error")
								Else
									objConn.Close()
									objConn.Open("SELECT TOP 1 DeptID FROM FinOverhead WHERE DeptID = '" & SQLStr(m_objBrowse.ColByName("DeptID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
									If Not objConn.EOF Then
										ShowMessageBox("You cannot delete the item.  It has been used in your chart of accounts as an overhead department.", MsgBoxStyle.Critical, "Error")
									Else
										objConn.Close()
										objConn.Open("SELECT TOP 1 DefaultDeptID FROM Jobs WHERE DefaultDeptID = '" & SQLStr(m_objBrowse.ColByName("DeptID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
										If Not objConn.EOF Then
											ShowMessageBox("You cannot delete the item.  It is a default department on a job.", MsgBoxStyle.Critical, "Error")
										Else
											objConn.Close()
											objConn.Open("SELECT TOP 1 PayDeptID FROM EmployeePay WHERE PayDeptID = '" & SQLStr(m_objBrowse.ColByName("DeptID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
											If Not objConn.EOF Then
												ShowMessageBox("You cannot delete the item.  It is attached to an employee payroll item.", MsgBoxStyle.Critical, "Error")
											Else
												m_objConn.Execute("DELETE FROM [SlDept] WHERE [DeptID] = '" & SQLStr(m_objBrowse.ColByName("DeptID")) & "'")
												RefreshView(0, 0)
											End If
										End If
									End If
								End If
							End If
						End If
						objConn.Close()
					End If
				End If
				
			Case FormSetupLists.ListTypeEnum.BillingCodes
				' The SUB and SA billing codes are refused by exact match before any use check;
				' any other code is kept if SalesLed uses it.
				If m_objBrowse.ColByName("Part") = "SUB" Then
					ShowMessageBox("You can't delete the SUB billing code.", MsgBoxStyle.Critical, "Error")
				ElseIf m_objBrowse.ColByName("Part") = "SA" Then 
					ShowMessageBox("You can't delete the SA billing code.", MsgBoxStyle.Critical, "Error")
				Else
					Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
					objConn.Open("SELECT Prod FROM SalesLed WHERE Prod = '" & SQLStr(m_objBrowse.ColByName("Part")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					If Not objConn.EOF Then
						ShowMessageBox("This item has been used in sales - you can't delete it", MsgBoxStyle.Critical, "Error")
						objConn.Close()
						Exit Sub
					End If
					objConn.Close()
					m_objConn.Execute("DELETE FROM [Inven] WHERE [Part] = '" & SQLStr(m_objBrowse.ColByName("Part")) & "'")
					RefreshView(0, 0)
				End If
			Case FormSetupLists.ListTypeEnum.SalesSortCodes
                ' Sales sort, collection action and markup codes are deleted directly, with no use
                ' check.
                m_objConn.Execute("DELETE FROM [SlSort] WHERE [Code] = '" & SQLStr(m_objBrowse.ColByName("Code")) & "'")
                RefreshView(0, 0)
			Case FormSetupLists.ListTypeEnum.CollectionActionCodes
                m_objConn.Execute("DELETE FROM [CollActn] WHERE [Code] = '" & SQLStr(m_objBrowse.ColByName("Code")) & "'")
                RefreshView(0, 0)
			Case FormSetupLists.ListTypeEnum.FormInvMarkupCodes
                m_objConn.Execute("DELETE FROM [InMarkup] WHERE [Markup] = '" & SQLStr(m_objBrowse.ColByName("Markup")) & "'")
                RefreshView(0, 0)
			Case FormSetupLists.ListTypeEnum.DispatchBoards
                m_objConn.Execute("DELETE FROM DispScrn WHERE [Screen] = '" & SQLStr(m_objBrowse.ColByName("Screen")) & "'")
                ' After the board row is deleted, any DispUser Board1 through Board4 or Screen
                ' column that named it is cleared, so no user keeps pointing at a board that no
                ' longer exists.
                m_objConn.Execute("UPDATE DispUser SET Board1 = '' WHERE Board1 = '" & SQLStr(m_objBrowse.ColByName("Screen")) & "'")
                m_objConn.Execute("UPDATE DispUser SET Board2 = '' WHERE Board2 = '" & SQLStr(m_objBrowse.ColByName("Screen")) & "'")
                m_objConn.Execute("UPDATE DispUser SET Board3 = '' WHERE Board3 = '" & SQLStr(m_objBrowse.ColByName("Screen")) & "'")
                m_objConn.Execute("UPDATE DispUser SET Board4 = '' WHERE Board4 = '" & SQLStr(m_objBrowse.ColByName("Screen")) & "'")
                m_objConn.Execute("UPDATE DispUser SET [Screen] = '' WHERE [Screen] = '" & SQLStr(m_objBrowse.ColByName("Screen")) & "'")
                RefreshView(0, 0)
			Case FormSetupLists.ListTypeEnum.MasterTasks
                'insure this item isn't being used as a subtask
                Dim objRecTmp As SolveTia.Recordset = New SolveTia.Recordset

                Dim objRec As SolveTia.Recordset = objRecTmp
                ' A task used as a subtask is kept, and the message names the first parent task
                ' found. A task used in AgrInvoice is kept next.
                objRec.Open("SELECT Task FROM TaskSub WHERE SubTask = '" & SQLStr(m_objBrowse.ColByName("Task")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objRec.EOF Then
                    ShowMessageBox("The task you are trying to delete is attached to the following task as a subtask and cannot be deleted: " & objRec.Fields("Task").Value, MsgBoxStyle.Critical, "Delete Error")
                    objRec.Close()
                    Exit Sub
                End If
                objRec.Close()
                objRec = Nothing

                'see if this task is used in an agreement invoice
                objRecTmp = New SolveTia.Recordset

                objRec = objRecTmp
                objRec.Open("SELECT SchedTask FROM AgrInvoice WHERE SchedTask = '" & SQLStr(m_objBrowse.ColByName("Task")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objRec.EOF Then
                    ShowMessageBox("The task you are trying to delete is used in an agreement invoice.", MsgBoxStyle.Critical, "Error")
                    objRec.Close()
                    Exit Sub
                End If
                objRec.Close()
                objRec = Nothing

                'delete the task...
                m_objConn.Execute("DELETE FROM Task WHERE Task = '" & SQLStr(m_objBrowse.ColByName("Task")) & "'")
                ' The Task row is removed first, then its TaskPart, TaskTool and TaskSub child
                ' rows where it is the parent. TaskSub rows naming it as a subtask were already
                ' ruled out above.
                m_objConn.Execute("DELETE FROM TaskPart WHERE Task = '" & SQLStr(m_objBrowse.ColByName("Task")) & "'")
                m_objConn.Execute("DELETE FROM TaskTool WHERE Task = '" & SQLStr(m_objBrowse.ColByName("Task")) & "'")
                m_objConn.Execute("DELETE FROM TaskSub WHERE Task = '" & SQLStr(m_objBrowse.ColByName("Task")) & "'")
                RefreshView(0, 0)
            Case FormSetupLists.ListTypeEnum.DispatchType
                Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                ' The dispatch check compares the type's Name with the Dispatch table's Terms
                ' column.
                objConn.Open("SELECT Terms FROM Dispatch WHERE Terms = '" & SQLStr(m_objBrowse.ColByName("Name")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objConn.EOF Then
                    ShowMessageBox("The type you are trying to delete is used in a dispatch and cannot be deleted.  You may make it inactive.", MsgBoxStyle.Exclamation, "Error")
                    objConn.Close()
                    Exit Sub
                End If
                objConn.Close()
                m_objConn.Execute("DELETE FROM DispatchType WHERE [Name] = '" & SQLStr(m_objBrowse.ColByName("Name")) & "'")
                RefreshView(0, 0)
            Case FormSetupLists.ListTypeEnum.Priorities
                Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                ' A priority named in any Dispatch row is kept; otherwise the DispatchPriority row
                ' with that Name is deleted.
                objConn.Open("SELECT Priority FROM Dispatch WHERE Priority = '" & SQLStr(m_objBrowse.ColByName("Name")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objConn.EOF Then
                    ShowMessageBox("The priority you are trying to delete is used in a dispatch and cannot be deleted.  You may make it inactive.", MsgBoxStyle.Exclamation, "Error")
                    objConn.Close()
                    Exit Sub
                End If
                objConn.Close()
                m_objConn.Execute("DELETE FROM DispatchPriority WHERE [Name] = '" & SQLStr(m_objBrowse.ColByName("Name")) & "'")
                RefreshView(0, 0)
            Case FormSetupLists.ListTypeEnum.EmployeeCommissionCode
                Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                ' A commission code is kept while any employee's CommCodeID holds its ItemID.
                objConn.Open("SELECT CommCodeID FROM Employee WHERE CommCodeID = '" & SQLStr(m_objBrowse.ColByName("ItemID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objConn.EOF Then
                    ShowMessageBox("The commission code you are trying to delete is used in an employee and cannot be deleted.  You may make it inactive.", MsgBoxStyle.Exclamation, "Error")
                    objConn.Close()
                    Exit Sub
                End If
                objConn.Close()
                m_objConn.Execute("DELETE FROM EmpCommCodes WHERE [ItemID] = '" & SQLStr(m_objBrowse.ColByName("ItemID")) & "'")
                RefreshView(0, 0)
            Case FormSetupLists.ListTypeEnum.ReasonQuoteRejected
                Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                ' A quote-rejection reason is kept while any Sales row's ReasonLostID holds its
                ' ListID.
                objConn.Open("SELECT ReasonLostID FROM Sales WHERE ReasonLostID = '" & SQLStr(m_objBrowse.ColByName("ListID")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objConn.EOF Then
                    ShowMessageBox("The item you are trying to delete is used in an invoice and cannot be deleted.  You may make it inactive.", MsgBoxStyle.Exclamation, "Error")
                    objConn.Close()
                    Exit Sub
                End If
                objConn.Close()
                m_objConn.Execute("DELETE FROM ReasonLostList WHERE ListID = '" & SQLStr(m_objBrowse.ColByName("ListID")) & "'")
                RefreshView(0, 0)
            Case FormSetupLists.ListTypeEnum.CreditRating
                Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                ' A credit rating is kept while any customer's CreditRate holds its Name.
                objConn.Open("SELECT CreditRate FROM Customer WHERE CreditRate = '" & SQLStr(m_objBrowse.ColByName("Name")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objConn.EOF Then
                    ShowMessageBox("The credit rating you are trying to delete is used in a customer and cannot be deleted.  You may make it inactive.", MsgBoxStyle.Exclamation, "Error")
                    objConn.Close()
                    Exit Sub
                End If
                objConn.Close()
                m_objConn.Execute("DELETE FROM CreditRatings WHERE [Name] = '" & SQLStr(m_objBrowse.ColByName("Name")) & "'")
                RefreshView(0, 0)
            Case FormSetupLists.ListTypeEnum.ShippingMethod
                Dim objConn As SolveTia.Recordset = New SolveTia.Recordset
                ' A shipping method is kept while any purchase order's ShipVia holds its Name.
                objConn.Open("SELECT ShipVia FROM PO WHERE ShipVia = '" & SQLStr(m_objBrowse.ColByName("Name")) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not objConn.EOF Then
                    ShowMessageBox("The shipping method you are trying to delete is used in a purchase order and cannot be deleted.  You may make it inactive.", MsgBoxStyle.Exclamation, "Error")
                    objConn.Close()
                    Exit Sub
                End If
                objConn.Close()
                m_objConn.Execute("DELETE FROM ShipVia WHERE [Name] = '" & SQLStr(m_objBrowse.ColByName("Name")) & "'")
                RefreshView(0, 0)
		End Select
	End Sub
	
	''' <summary>
	''' Must be called before the form is shown. It stores the connection, properties and list type,
	''' sets the title and tool visibility, defines the m_objBrowse columns and opens m_dsBrowse,
	''' which the Load handler fills from. Columns added with a width of 0 (Order, ID, JobClassID,
	''' TermID, DeptID, ItemID, ListID) are the keys that ColByName later reads for edits and
	''' deletes.
	''' </summary>
	Public Sub Format(ByRef Conn As SolveTia.DatabaseConnection, ByRef PropertiesObj As ESCProperties, ByVal DisplayListType As FormSetupLists.ListTypeEnum)
		
		m_objConn = Conn
		m_objProperties = PropertiesObj
		m_eListType = DisplayListType
        ' The Filter tool starts hidden for every list; only the Employee case shows it again.
        EnableFilters(False)
		
		Select Case m_eListType
			
			Case FormSetupLists.ListTypeEnum.StatusCodes
				With m_objBrowse
					Me.Name = "Status Codes"
					Me.Text = "Status Codes"
                    ' Status Codes is the only list that shows Move Up and Move Down. It is sorted
                    ' by Order, so a row's screen position follows its stored Order.
                    EnableUpDown(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Order", "Order", 0, "")
					.AddColumn("Code", "Status Codes", 205, "")
                    m_dsBrowse.Open("SELECT [Order], [Code] FROM [StatCode] ORDER BY [Order]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.SortCodes
				With m_objBrowse
					Me.Name = "Sort Codes"
					Me.Text = "Sort Codes"
                    EnableUpDown(False)
					.ImageResourceObj = m_objImages
					.AddColumn("Code", "Sort Code", 75, "")
					.AddColumn("Desc", "Description", 130, "")
                    m_dsBrowse.Open("SELECT [Desc], [Code] FROM [SortMast] ORDER BY [Code]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.ZipCodes
				With m_objBrowse
					Me.Name = "Zip Code Maintenance"
					Me.Text = "Zip Code Maintenance"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("Zip", "Zip", 75, "")
					.AddColumn("City", "City", 250, "")
					.AddColumn("State", "State", 50, "")
                    m_dsBrowse.Open("SELECT [Zip], [City], [State] FROM [ZipCodes] ORDER BY [Zip]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.PriceBooks
				With m_objBrowse
					Me.Name = "Enter Salesman Price Books"
					Me.Text = "Enter Salesman Price Books"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("Bk", "Code", 75, "")
					.AddColumn("BkDesc", "Description", 130, "")
                    m_dsBrowse.Open("SELECT [Bk], [BkDesc] FROM [PriceBk] ORDER BY [Bk]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.LaborRates
				With m_objBrowse
					Me.Name = "Enter Customer Labor Rates"
					Me.Text = "Enter Customer Labor Rates"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("ID", "ID", 0, "")
					.AddColumn("Name", "Name", 130, "")
					.AddColumn("Labor", "Labor", 90, "######0.00")
					.AddColumn("Helper", "Helper", 90, "######0.00")
					' The Translate format maps stored values to displayed ones. Inactive 0 shows
					' as true and -1 as false, so the column reads as Active.
					.AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [ID], [Name], [Labor], [Helper], [Inactive] FROM [CustLaborRate] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.JobClass
				With m_objBrowse
					Me.Name = "Job Classes"
					Me.Text = "Job Classes"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("JobClassID", "ID", 0, "")
					.AddColumn("Name", "Name", 310, "")
					.AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [JobClassID], [Name], [Inactive] FROM [JobClass] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.Terms
				With m_objBrowse
					Me.Name = "Terms"
					Me.Text = "Terms"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("TermID", "TermID", 0, "")
					.AddColumn("Term", "Term", 310, "")
                    m_dsBrowse.Open("SELECT [Term], [TermID], [Type] FROM [Terms] ORDER BY [Term]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.Categories
				With m_objBrowse
					Me.Name = "Categories"
                    Me.Text = "Part Category"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("Cat", "Category", 310, "")
                    m_dsBrowse.Open("SELECT [Cat] FROM [InvCat] ORDER BY [Cat]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.ServiceRequests
				With m_objBrowse
					Me.Name = "Service Request Codes"
					Me.Text = "Service Request Codes"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Task", "Code", 50, "")
					.AddColumn("Desc", "Description", 230, "")
					.AddColumn("Time", "Time", 50, "")
					.AddColumn("Skill", "Skill", 50, "")
					.AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
                    ' Service Request Codes show only tasks with TaskEnter = 0, while Master Tasks
                    ' further down list every task.
                    m_dsBrowse.Open("SELECT [Task], [Desc], [Time], [Skill], TaskInactive AS [Inactive] FROM [Task] WHERE [TaskEnter] = 0 ORDER BY [Task]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.caserved1
			Case FormSetupLists.ListTypeEnum.caserved2
			Case FormSetupLists.ListTypeEnum.caserved3
			Case FormSetupLists.ListTypeEnum.WorkmansCompCodes
				With m_objBrowse
					Me.Name = "Enter Payroll Workmans Comp Codes"
					Me.Text = "Enter Payroll Workmans Comp Codes"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("ID", "ID", 0, "")
					.AddColumn("Code", "Code", 50, "")
					.AddColumn("Desc", "Desc", 200, "")
					.AddColumn("Rate", "Rate", 50, "######0.0000")
					.AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
					Dim strSQL As String
                    strSQL = "SELECT [ID], [Code], [Desc], [Rate], [Inactive] FROM [PRWorkComp] ORDER BY [Code]"
                    m_dsBrowse.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.NonTechDispatchColumn
				With m_objBrowse
					Me.Name = "Enter Non-Tech Dispatch Columns"
					Me.Text = "Enter Non-Tech Dispatch Columns"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("EmpNo", "Id", 50, "")
					.AddColumn("EmpName", "Name", 280, "")
					.AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
                    ' Non-tech dispatch columns are the Employee rows with Unassign = 'Y'; the
                    ' Employee list below excludes them.
                    Dim strSQL As String = "SELECT [EmpNo], [EmpName], [Inactive] FROM [Employee] WHERE (Unassign = 'Y') ORDER BY [EmpNo]"
                    m_dsBrowse.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.Employee
				With m_objBrowse
					Me.Name = "Enter Employee"
					Me.Text = "Enter Employee"
                    EnableUpDown(False)
					EnablePrint(True)
                    EnableFilters(True)
                    ' The three filters are added in this order, and SelectedIndex 0 picks Active
                    ' before FilterExpression builds the first query. Each filter keeps Unassign =
                    ' '', so the rows with Unassign = 'Y' listed as Non-Tech Dispatch Columns
                    ' never appear here.
                    AddFilter("Active", "Unassign = '' and [Inactive] = 0")
                    AddFilter("Inactive", "Unassign = '' and [Inactive] = -1")
                    AddFilter("All", "Unassign = ''")
                    Dim tcb As Infragistics.Win.UltraWinToolbars.ComboBoxTool
                    tcb = tb.Tools("Filter")
                    tcb.SelectedIndex = 0
					.ImageResourceObj = m_objImages
					.AddColumn("EmpName", "Name", 310, "")
					.AddColumn("EmpNo", "Id", 50, "")
					.AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
                    Dim strSQL As String = "SELECT [EmpNo], [EmpName], [Inactive] FROM [Employee] WHERE " & FilterExpression() & " ORDER BY [EmpName], [EmpNo]"
                    m_dsBrowse.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.ChartOfAccounts
				With m_objBrowse
					Me.Name = "Chart of Accounts"
					Me.Text = "Chart of Accounts"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Account", "Account", 75, "")
					.AddColumn("Desc", "Description", 230, "")
					' Account type T is shown as Total and S as Normal.
					.AddColumn("Type", "Type", 50, "Translate:T=Total|S=Normal|")
					.AddColumn("Inactive", "Active", 20, "Translate:0=.T.|-1=.F.|")
                    Dim strSQL As String = "SELECT [Account], [Desc], [Type], [Inactive] FROM COA ORDER BY Account"
                    m_dsBrowse.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.Tools
				With m_objBrowse
					Me.Name = "Tool Entry"
					Me.Text = "Tool Entry"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Tool", "Tool", 75, "")
					.AddColumn("Desc", "Description", 230, "")
					Dim strSQL As String
                    strSQL = "SELECT * FROM Tools ORDER BY Tool"
                    m_dsBrowse.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.HistoryCodes
				With m_objBrowse
					Me.Name = "History Codes"
					Me.Text = "History Codes"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Part", "Code", 105, "")
					.AddColumn("Desc", "Description", 220, "")
					.AddColumn("EPAType", "Usage Type", 75, "")
					.AddColumn("Inactive", "Active", 20, "Translate:0=.T.|-1=.F.|")
                    Dim strSQL As String = "SELECT [Part], [Desc], EPAType, [Inactive] FROM [Inven] WHERE [Type] = 'P' ORDER BY [Part]"
                    m_dsBrowse.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
				
			Case FormSetupLists.ListTypeEnum.TaxCodes
				With m_objBrowse
					Me.Name = "Tax Codes"
					Me.Text = "Tax Codes"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Code", "Code", 75, "")
					.AddColumn("Desc", "Description", 250, "")
                    Dim strSQL As String = "SELECT Code, [Desc] FROM TaxCodes ORDER BY Code"
                    m_dsBrowse.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.Users
				With m_objBrowse
					Me.Name = "Users"
					Me.Text = "Users"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("User", "User", 75, "")
                    m_dsBrowse.Open("SELECT [User] FROM [Users] ORDER BY [User]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.Departments
				With m_objBrowse
					Me.Name = "Enter Departments"
					Me.Text = "Enter Departments"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("DeptID", "DeptID", 0, "")
					.AddColumn("Dept", "Dept", 50, "")
					.AddColumn("Desc", "Description", 300, "")
					.AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
                    ' Within one department code, DESC on Inactive puts 0 before -1, so an active
                    ' row comes before an inactive one.
                    m_dsBrowse.Open("SELECT [DeptID], [Dept], [Desc], [Inactive] FROM [SlDept] ORDER BY [Dept], [Inactive] DESC", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
				
			Case FormSetupLists.ListTypeEnum.Warehouse
				With m_objBrowse
					Me.Name = "Enter Warehouses"
					Me.Text = "Enter Warehouses"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("WH", "Warehouse", 60, "")
					.AddColumn("Desc", "Description", 300, "")
					.AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [WH], [Desc], [Inactive] FROM [Warehous] ORDER BY [WH]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
			Case FormSetupLists.ListTypeEnum.PayMethods
				With m_objBrowse
					Me.Name = "Payment Methods"
					Me.Text = "Payment Methods"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("PayMethod", "Method", 75, "")
					.AddColumn("Desc", "Description", 160, "")
					.AddColumn("Account", "Account", 60, "")
					.AddColumn("TypeDesc", "Type", 70, "")
                    .AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")
                    ' The CASE turns one-letter Type codes into text in TypeDesc, and
                    ' PayMethodInactive is renamed Inactive so the shared Translate format
                    ' applies. DESC on PayMethodInactive puts 0 before -1, so active methods are
                    ' listed first.
                    m_dsBrowse.Open("SELECT *, CASE TYPE WHEN 'A' THEN 'Cash' WHEN 'X' THEN 'Check' WHEN 'R' THEN 'Credit Card' WHEN 'C' THEN 'Credit' WHEN 'T' THEN 'Trade Disc' END AS TypeDesc, PayMethodInactive AS [Inactive] FROM [Paymethd] ORDER BY PayMethodInactive DESC, [Paymethod]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
				
			Case FormSetupLists.ListTypeEnum.BillingCodes
				With m_objBrowse
					Me.Name = "Billing Codes"
					Me.Text = "Billing Codes"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Part", "Part", 105, "")
					.AddColumn("Desc", "Description", 250, "")
					.AddColumn("Inactive", "Active", 20, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [Part], [Desc], [Inactive] FROM [Inven] WHERE [Type] = 'B' ORDER BY [Part]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
			Case FormSetupLists.ListTypeEnum.SalesSortCodes
				With m_objBrowse
					Me.Name = "Sales Sort Codes"
					Me.Text = "Sales Sort Codes"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Code", "Code", 75, "")
					.AddColumn("Desc", "Description", 250, "")
					.AddColumn("Inactive", "Active", 20, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT Code, [Desc], SortCodeInactive AS [Inactive] FROM SlSort ORDER BY Code", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
			Case FormSetupLists.ListTypeEnum.CollectionActionCodes
				With m_objBrowse
					Me.Name = "Collection Action Codes"
					Me.Text = "Collection Action Codes"
                    EnableUpDown(False)
					EnablePrint(True)
					.ImageResourceObj = m_objImages
					.AddColumn("Code", "Code", 75, "")
					.AddColumn("Desc", "Description", 250, "")
                    m_dsBrowse.Open("SELECT Code, [Desc] FROM CollActn ORDER BY Code", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
			Case FormSetupLists.ListTypeEnum.FormInvMarkupCodes
				With m_objBrowse
					Me.Name = "Inventory Markup Codes"
					Me.Text = "Inventory Markup Codes"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("Markup", "Markup Code", 250, "")
                    m_dsBrowse.Open("SELECT DISTINCT Markup FROM InMarkup ORDER BY Markup", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
			Case FormSetupLists.ListTypeEnum.DispatchBoards
				With m_objBrowse
					Me.Name = "Setup Dispatch Boards"
					Me.Text = "Setup Dispatch Boards"
                    EnableUpDown(False)
					EnablePrint(False)
					.ImageResourceObj = m_objImages
					.AddColumn("Screen", "Dispatch Board", 250, "")
                    m_dsBrowse.Open("SELECT Screen FROM DispScrn ORDER BY Screen", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				End With
			Case FormSetupLists.ListTypeEnum.MasterTasks
				With m_objBrowse
					Me.Name = "Tasks"
					Me.Text = "Tasks"
                    EnableUpDown(False)
                    EnablePrint(True)
                    .ImageResourceObj = m_objImages
                    .AddColumn("Task", "Task", 80, "")
                    .AddColumn("Time", "Time", 55, "")
                    .AddColumn("Skill", "Skill", 55, "")
                    .AddColumn("Desc", "Description", 205, "")
                    .AddColumn("Inactive", "Active", 20, "Translate:0=.T.|-1=.F.|")
                    Dim strSQL As String = "SELECT [Task], [Time], [Skill], [Desc], [TaskInactive] AS [Inactive] FROM [Task] ORDER BY [Task]"
                    m_dsBrowse.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
            Case FormSetupLists.ListTypeEnum.DispatchType
                With m_objBrowse
                    Me.Name = "Dispatch Types"
                    Me.Text = "Dispatch Types"
                    EnableUpDown(False)
                    EnablePrint(False)
                    .ImageResourceObj = m_objImages
                    .AddColumn("Name", "Name", 250, "")
                    ' Billable is translated the other way round from Inactive: -1 shows as true
                    ' and 0 as false.
                    .AddColumn("Billable", "Billable", 60, "Translate:-1=.T.|0=.F.|")
                    .AddColumn("Inactive", "Active", 60, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [Name], [Billable], [Inactive] FROM [DispatchType] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
            Case FormSetupLists.ListTypeEnum.Priorities
                With m_objBrowse
                    Me.Name = "Priorities"
                    Me.Text = "Priorities"
                    EnableUpDown(False)
                    EnablePrint(False)
                    .ImageResourceObj = m_objImages
                    .AddColumn("Name", "Name", 250, "")
                    .AddColumn("Inactive", "Active", 60, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [Name], [Inactive] FROM [DispatchPriority] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
            Case FormSetupLists.ListTypeEnum.EmployeeCommissionCode
                With m_objBrowse
                    Me.Name = "Commission Codes"
                    Me.Text = "Commission Codes"
                    EnableUpDown(False)
                    EnablePrint(False)
                    .ImageResourceObj = m_objImages
                    .AddColumn("ItemID", "ItemID", 0, "")
                    .AddColumn("Name", "Name", 250, "")
                    .AddColumn("Inactive", "Active", 60, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [ItemID], [Name], [Inactive] FROM EmpCommCodes ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
            Case FormSetupLists.ListTypeEnum.ReasonQuoteRejected
                With m_objBrowse
                    Me.Name = "Reason Rejected List"
                    Me.Text = "Enter Reason Quote Rejected List"
                    EnableUpDown(False)
                    EnablePrint(False)
                    .ImageResourceObj = m_objImages
                    .AddColumn("ListID", "ListID", 0, "")
                    .AddColumn("Value", "Name", 250, "")
                    .AddColumn("Inactive", "Active", 60, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [ListID], [Value], [Inactive] FROM ReasonLostList ORDER BY [Value]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
            Case FormSetupLists.ListTypeEnum.CreditRating
                With m_objBrowse
                    Me.Name = "Credit Ratings"
                    Me.Text = "Credit Ratings"
                    EnableUpDown(False)
                    EnablePrint(False)
                    .ImageResourceObj = m_objImages
                    .AddColumn("Name", "Name", 250, "")
                    .AddColumn("Inactive", "Active", 60, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [Name], [Inactive] FROM [CreditRatings] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
            Case FormSetupLists.ListTypeEnum.ShippingMethod
                With m_objBrowse
                    Me.Name = "Shipping Methods"
                    Me.Text = "Shipping Methods"
                    EnableUpDown(False)
                    EnablePrint(False)
                    .ImageResourceObj = m_objImages
                    .AddColumn("Name", "Name", 250, "")
                    .AddColumn("Inactive", "Active", 60, "Translate:0=.T.|-1=.F.|")
                    m_dsBrowse.Open("SELECT [Name], [Inactive] FROM [ShipVia] ORDER BY [Name]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End With
		End Select
		
	End Sub
	
	''' <summary>
	''' Runs after Format has opened m_dsBrowse. It binds m_objBrowse to vsBrowse and pnlBrowse,
	''' fills it from the recordset, and then applies the grid formatting.
	''' </summary>
	Private Sub frmSetupLists_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		txtKeys.Top = 0
		
		With m_objBrowse
			.SetScroll(vsBrowse)
			.SetControl(pnlBrowse)
            .DataSource = m_dsBrowse
			' Fill runs before FormatBrowse and ExtendRightColumn, so the formatting steps work on
			' a browse that already holds its rows.
			.Fill()
            .UseGridlines = True
			.FormatBrowse()
            .ExtendRightColumn()
		End With
		
	End Sub
	
	''' <summary>
	''' Closes the list recordset if it is open. A list type whose Format case opened nothing is
	''' skipped by the State test.
	''' </summary>
	Private Sub frmSetupLists_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		
		If m_dsBrowse.State = ADODB.ObjectStateEnum.adStateClosed Then
			Exit Sub
		End If
		
		m_dsBrowse.Close()
		
	End Sub
	
	''' <summary>
	''' Maps each list type to its help topic. List types without a Case, such as the reserved ones,
	''' show no help.
	''' </summary>
	Private Sub DisplayHelp()
		
		Select Case m_eListType
			
			Case FormSetupLists.ListTypeEnum.Categories
				
                modShowHelp.ShowHelp("Enter Part Categories")
				
			Case FormSetupLists.ListTypeEnum.ChartOfAccounts
				
                modShowHelp.ShowHelp("Enter Chart of Accounts")
				
			Case FormSetupLists.ListTypeEnum.Employee
				
                modShowHelp.ShowHelp("Enter Employee")
				
			Case FormSetupLists.ListTypeEnum.HistoryCodes
				
                modShowHelp.ShowHelp("Enter History Codes")
				
			Case FormSetupLists.ListTypeEnum.JobClass
				
                modShowHelp.ShowHelp("Enter Job Classes")
				
			Case FormSetupLists.ListTypeEnum.LaborRates
				
                modShowHelp.ShowHelp("Enter Customer Labor Rates")
				
			Case FormSetupLists.ListTypeEnum.NonTechDispatchColumn
				
                modShowHelp.ShowHelp("Enter Non-Tech Dispatch Columns")
				
			Case FormSetupLists.ListTypeEnum.WorkmansCompCodes
				
                modShowHelp.ShowHelp("Enter Workmans Compensation Codes")
				
			Case FormSetupLists.ListTypeEnum.PriceBooks
				
                modShowHelp.ShowHelp("Enter Salesman Price Books")
				
			Case FormSetupLists.ListTypeEnum.ServiceRequests
				
                modShowHelp.ShowHelp("Enter Service Request Codes")
				
			Case FormSetupLists.ListTypeEnum.SortCodes
				
                modShowHelp.ShowHelp("Enter Sort Codes")
				
			Case FormSetupLists.ListTypeEnum.StatusCodes
				
                modShowHelp.ShowHelp("Enter Status Codes")
				
			Case FormSetupLists.ListTypeEnum.TaxCodes
				
                modShowHelp.ShowHelp("Sales Tax Codes")
				
			Case FormSetupLists.ListTypeEnum.Terms
				
                modShowHelp.ShowHelp("Setup Terms")
				
			Case FormSetupLists.ListTypeEnum.Tools
				
                modShowHelp.ShowHelp("Enter Tools")
				
			Case FormSetupLists.ListTypeEnum.ZipCodes
				
                modShowHelp.ShowHelp("Zip Code Maintenance")
				
			Case FormSetupLists.ListTypeEnum.Users
				
                modShowHelp.ShowHelp("Setup Users")
				
			Case FormSetupLists.ListTypeEnum.Departments
				
                modShowHelp.ShowHelp("Sales Departments")
				
			Case FormSetupLists.ListTypeEnum.Warehouse
				
                modShowHelp.ShowHelp("Warehouse Setup")
				
			Case FormSetupLists.ListTypeEnum.BillingCodes
				
                modShowHelp.ShowHelp("Enter Billing Codes")
				
			Case FormSetupLists.ListTypeEnum.SalesSortCodes
				
                modShowHelp.ShowHelp("Enter Sales Sort Codes")
				
			Case FormSetupLists.ListTypeEnum.CollectionActionCodes
				
                modShowHelp.ShowHelp("Enter Collection Action Codes")
				
			Case FormSetupLists.ListTypeEnum.FormInvMarkupCodes
				
                modShowHelp.ShowHelp("Enter Markup Codes")
				
			Case FormSetupLists.ListTypeEnum.DispatchBoards
				
                modShowHelp.ShowHelp("Setup Dispatch Boards")
				
			Case FormSetupLists.ListTypeEnum.PayMethods
				
                modShowHelp.ShowHelp("Payment Methods")
				
			Case FormSetupLists.ListTypeEnum.MasterTasks
				
                modShowHelp.ShowHelp("Enter Tasks")
            Case FormSetupLists.ListTypeEnum.DispatchType
                modShowHelp.ShowHelp("Enter Dispatch Types")

            Case FormSetupLists.ListTypeEnum.Priorities
                modShowHelp.ShowHelp("Enter Priorities")
            Case FormSetupLists.ListTypeEnum.CreditRating
                modShowHelp.ShowHelp("Enter Credit Ratings")

            Case FormSetupLists.ListTypeEnum.ShippingMethod
                modShowHelp.ShowHelp("Enter Shipping Methods")

            Case FormSetupLists.ListTypeEnum.EmployeeCommissionCode
                modShowHelp.ShowHelp("Enter Commission Codes")

            Case FormSetupLists.ListTypeEnum.ReasonQuoteRejected
                modShowHelp.ShowHelp("Enter Reason Quote Rejected List")

		End Select
		
	End Sub
	
	''' <summary>
	''' Prints a report through ReportInterface for the list types that have one; the rest hit empty
	''' Case lines and only create and dispose the report object. Each report runs its own query,
	''' separate from m_dsBrowse, so it can add columns the browse hides or leave out inactive rows.
	''' </summary>
	Public Sub PrintItemList()
		Dim objFormb As ReportInterface
		objFormb = New ReportInterface
		' The logon name comes from the LogonName property, which reads the same field used
		' elsewhere in this form.
		objFormb.LogonName = LogonName
        objFormb.SetProperties(m_objProperties)

		Select Case m_eListType
			
			Case FormSetupLists.ListTypeEnum.Categories

			Case FormSetupLists.ListTypeEnum.ChartOfAccounts
                ' Only active accounts are printed, ordered by ID, AccountSort, parent account and
                ' account.
                Dim strSQL As String = "SELECT * FROM ViewChartOfAccounts WHERE Inactive = 0 ORDER BY [ID], AccountSort, ParentAccount, Account"
                Dim strTitle As String = "Chart of Accounts"
                With objFormb
                    .Recordset.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptChartOfAccounts.xml"
                    .Title = strTitle
                    .PrintReport(False)
                End With
				
			Case FormSetupLists.ListTypeEnum.Employee
                ' The employee report lists only active employees, ordered by number, whichever
                ' filter the browse shows.
                Dim strSQL As String = "SELECT EmpNo, EmpName, Skill, Unassign, PagerNo, ServiceNum FROM Employee WHERE Inactive = 0 ORDER BY EmpNo"
                Dim strTitle As String = "Technicians"
                With objFormb
                    .Recordset.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptEmployeeList.xml"
                    .Title = strTitle
                    .PrintReport(False)
                End With
				
			Case FormSetupLists.ListTypeEnum.HistoryCodes
                Dim strReportFile As String = ""
                Dim strSQL As String = ""
                Dim bPrintReport As Boolean
                ' With the deluxe license feature, the user picks a layout: Selected 0 prints the
                ' plain list, 1 prints the barcode list, and cancelling prints nothing. Without
                ' the feature, the plain list prints directly.
                If m_Lic.FeatureDeluxe Then
                    Dim objForm As IBarcodeSelect = New BarcodeSelect
                    Dim objSelect As IBarcodeSelect = objForm
                    objSelect.ShowDialog()
                    If Not objSelect.Cancelled Then
                        Select Case objSelect.Selected
                            Case 0
                                strReportFile = "rptHistoryCodeList.xml"
                            Case 1
                                strReportFile = "rptHistoryCodeListBarcode.xml"
                        End Select
                        bPrintReport = True
                    Else
                        bPrintReport = False
                    End If
                    objSelect = Nothing
                Else
                    strReportFile = "rptHistoryCodeList.xml"
                    bPrintReport = True
                End If
                If bPrintReport Then
                    strSQL = "SELECT Part, [Desc], [Type], EPAType FROM Inven WHERE [Type] = 'P' ORDER BY Part"
                    With objFormb
                        .Recordset.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        .Report = strReportFile
                        .Title = "History Codes"
                        .PrintReport(False)
                    End With
                End If

			Case FormSetupLists.ListTypeEnum.JobClass

			Case FormSetupLists.ListTypeEnum.LaborRates
				
			Case FormSetupLists.ListTypeEnum.NonTechDispatchColumn
				
			Case FormSetupLists.ListTypeEnum.WorkmansCompCodes
				
			Case FormSetupLists.ListTypeEnum.PriceBooks
				
			Case FormSetupLists.ListTypeEnum.ServiceRequests
                With objFormb
                    .Recordset.Open("SELECT Task, [Desc], [Time] AS TaskTime, Skill FROM Task WHERE TaskEnter = 0 and TaskInactive = 0 ORDER BY Task", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptServiceRequestCodeList.xml"
                    .Title = "Service Request Codes"
                    .PrintReport(False)
                End With
				
			Case FormSetupLists.ListTypeEnum.SortCodes
                With objFormb
                    .Recordset.Open("SELECT Code, [Desc] FROM SortMast ORDER BY Code", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptCustomerSortCodeList.xml"
                    .Title = "Customer Sort Codes"
                    .PrintReport(False)
                End With
				
			Case FormSetupLists.ListTypeEnum.StatusCodes
                With objFormb
                    .Recordset.Open("SELECT Code, DispDate, DispTime, [Name], TimeOn, TimeOff, Transfer, Leave, SetAssign, SetUnassgn FROM StatCode ORDER BY Code", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptStatusCodeList.xml"
                    .Title = "Status Codes"
                    .PrintReport(False)
                End With
				
			Case FormSetupLists.ListTypeEnum.TaxCodes
                Dim strSQL As String = "SELECT Code, [Desc], Acct1, TDesc1, Rate1, Acct2, " & _
                " TDesc2, Rate2, Acct3, TDesc3, " & _
                " Rate3, Acct4, TDesc4, Rate4, Acct5, TDesc5, Rate5, Acct6, TDesc6, Rate6, Labor1, Labor2, Labor3, Labor4, Labor5, Labor6, Material1, Material2, Material3, Material4, Material5, Material6," & _
                " Other1, Other2, Other3, Other4, Other5, Other6, ServAgr1, ServAgr2, ServAgr3, ServAgr4, ServAgr5, ServAgr6, CostAcct, Name1, Name2, Name3, Name4, Name5, Name6 FROM TaxCodes" & _
                " ORDER BY Code"
                Dim strTitle As String = "Tax Codes"
                With objFormb
                    .Recordset.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptTaxCodeList.xml"
                    .Title = strTitle
                    .PrintReport(False)
                End With
				
			Case FormSetupLists.ListTypeEnum.Terms
				
			Case FormSetupLists.ListTypeEnum.Tools
                Dim strSQL As String = "SELECT Tool, [Desc] FROM Tools ORDER BY Tool"
                Dim strTitle As String = "Tool List"
                With objFormb
                    .Recordset.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptToolList.xml"
                    .Title = strTitle
                    .PrintReport(False)
                End With
				
			Case FormSetupLists.ListTypeEnum.ZipCodes
				
			Case FormSetupLists.ListTypeEnum.Users
				
			Case FormSetupLists.ListTypeEnum.Departments
                With objFormb
                    .Recordset.Open("SELECT Dept, [Desc], Debit, Credit FROM SlDept ORDER BY Dept", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptSalesDepartmentList.xml"
                    .Title = "Departments"
                    .PrintReport(False)
                End With
				
			Case FormSetupLists.ListTypeEnum.Warehouse
				
			Case FormSetupLists.ListTypeEnum.BillingCodes
                Dim strReportFile As String = ""
                Dim strSQL As String = ""
                Dim bPrintReport As Boolean
                ' Same layout choice as History Codes, with the billing code report files.
                If m_Lic.FeatureDeluxe Then
                    Dim objForm As IBarcodeSelect = New BarcodeSelect
                    Dim objSelect As IBarcodeSelect = objForm
                    objSelect.ShowDialog()
                    If Not objSelect.Cancelled Then
                        Select Case objSelect.Selected
                            Case 0
                                strReportFile = "rptBillingCodeList.xml"
                            Case 1
                                strReportFile = "rptBillingCodeListBarcode.xml"
                        End Select
                        bPrintReport = True
                    Else
                        bPrintReport = False
                    End If
                    objSelect = Nothing
                Else
                    strReportFile = "rptBillingCodeList.xml"
                    bPrintReport = True
                End If

                If bPrintReport Then
                    strSQL = "SELECT Part, [Desc], [Type], CostDB, CostCR, SalesDB, SalesCR, SalesType, BillRate FROM Inven WHERE [Type] = 'B' ORDER BY Part"
                    With objFormb
                        .Recordset.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        .Report = strReportFile
                        .Title = "Billing Codes"
                        ' The billing code report also receives a property value through Pref1.
                        .Pref1 = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvExtPriceDecBool)
                        .PrintReport(False)
                    End With
                End If
			Case FormSetupLists.ListTypeEnum.SalesSortCodes
                Dim strSQL As String = "SELECT Code, [Desc] FROM SlSort WHERE SortCodeInactive = 0 ORDER BY Code"
                Dim strTitle As String = "Sales Sort Codes"
                With objFormb
                    .Recordset.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptSalesSortCodesList.xml"
                    .Title = strTitle
                    .PrintReport(False)
                End With
			Case FormSetupLists.ListTypeEnum.CollectionActionCodes
                Dim strSQL As String = "SELECT Code, [Desc] FROM CollActn ORDER BY Code"
                Dim strTitle As String = "Collection Action Codes"
                With objFormb
                    .Recordset.Open(strSQL, m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptCollectionActionCodeList.xml"
                    .Title = strTitle
                    .PrintReport(False)
                End With
			Case FormSetupLists.ListTypeEnum.FormInvMarkupCodes
				
			Case FormSetupLists.ListTypeEnum.DispatchBoards
				
			Case FormSetupLists.ListTypeEnum.MasterTasks
                ' Master Tasks uses a second report object so it can also set LogonDate. That
                ' object is disposed inside the With block, and objFormb is still disposed at the
                ' end.
                Dim objTaskForm As ReportInterface = New ReportInterface
                Dim objTaskReport As ReportInterface = objTaskForm
                objTaskReport.SetProperties(m_objProperties)
                objTaskReport.LogonDate = m_dtLogonDate
                objTaskReport.LogonName = m_szLogonName
                With objTaskReport
                    .Recordset.Open("SELECT Task, [Desc], [Time] AS TaskTime, Skill, LongDesc FROM Task ORDER BY Task", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    .Report = "rptTaskingCodeList.xml"
                    .Title = "Tasking Codes"
                    .PrintReport(False)
                    .Dispose()
                End With
                objTaskReport = Nothing
                objTaskForm = Nothing

		End Select
		' The report object created at the top is disposed for every list type, including those
		' that printed nothing.
		objFormb.Dispose()
	End Sub
	
	''' <summary>
	''' Routes tool clicks by key. The keys must match the tool names used in EnableUpDown,
	''' EnableFilters and EnablePrint, or the click does nothing.
	''' </summary>
	Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
		Select Case e.Tool.Key
			Case "Help"
				DisplayHelp()
			Case "Add New"
				AddNew()
			Case "Edit"
				EditSelected()
			Case "Print"
				PrintItemList()
			Case "Delete"
				Delete()
			Case "Move Down"
				MoveDown()
			Case "Move Up"
				MoveUp()
		End Select

	End Sub
	
	''' <summary>
	''' Any tool value change, such as a new Filter choice, reloads the list from the top so the new
	''' FilterExpression takes effect.
	''' </summary>
	Private Sub tb_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles tb.ToolValueChanged
        RefreshView(0, 0)
	End Sub
End Class
