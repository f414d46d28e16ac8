' Load fills the fiscal-year list from FinFiscal in Counter order and the department combo, then
' selects the last year, which reaches LoadBudget through the shared SelectedIndexChanged handler.
' Each reload builds a new Budget for the chosen year and department, so edits not yet saved are
' dropped when either choice changes. Grid row i stands for m_Budget.Item(i) and column p + 1 for
' its period p, and btnSave_Click copies the cells back along the same mapping before SaveBudget.
Option Strict Off
Option Explicit On

''' <summary>
''' The budget of a fiscal year and department: one row per account, one column per period, read
''' and written by Budget.
''' </summary>
Friend Class frmLedgerBudget

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_szUser As String = ""
    Private m_Budget As Budget
    ''' <summary>
    ''' True while Load fills the combos, so the selection events raised by the filling do not load
    ''' a budget before both lists are ready.
    ''' </summary>
    Private m_bLoading As Boolean

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Private Sub frmLedgerBudget_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoading = True
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [FiscalID], [Name] FROM [FinFiscal] ORDER BY [Counter]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Do While Not rs.EOF
            cbFiscal.Items.Add(New clsListItem(rs.Fields("Name").Value, rs.Fields("FiscalID").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        cbDept.SetConnection(m_Conn)
        cbDept.FillNameValue(ctlADOFillCombo.FillTypeEnum.Dept, "", "", False)
        m_bLoading = False
        If cbFiscal.Items.Count > 0 Then cbFiscal.SelectedIndex = cbFiscal.Items.Count - 1
    End Sub

    ''' <summary>The budget of the chosen year and department into the grid.</summary>
    Private Sub LoadBudget()
        If m_bLoading Or cbFiscal.SelectedItem Is Nothing Then Exit Sub
        m_Budget = New Budget
        m_Budget.SetConnection(m_Conn)
        m_Budget.CurrentUser = m_szUser
        m_Budget.FiscalID = CType(cbFiscal.SelectedItem, clsListItem).Tag
        m_Budget.DeptID = CStr(cbDept.Value)
        If Not m_Budget.LoadBudget() Then
            ShowMessageBox(m_Budget.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ' The grid is cut back to the header row and the account column; with no accounts it stays
        ' that way.
        fgBudget.Rows.Count = 1
        fgBudget.Cols.Count = 1
        If m_Budget.Count = 0 Then Exit Sub
        ' Period headers come from the first account, so every account is expected to carry the
        ' same periods in the same order. With UBound 12 the grid gets 1 + 12 + 1 = 14 columns and
        ' the header loop fills columns 1 to 12.
        Dim periods() As IBudget.BudgetAmountStructure = m_Budget.Item(1).aBudgetAmounts
        fgBudget.Cols.Count = 1 + UBound(periods) + 1
        fgBudget.Cols(0).Width = 200
        fgBudget(0, 0) = "Account"
        For p As Integer = 0 To UBound(periods) - 1
            fgBudget(0, p + 1) = periods(p).szPeriodID
            fgBudget.Cols(p + 1).Format = "#,##0.00"
        Next
        For i As Integer = 1 To m_Budget.Count
            Dim b As IBudget.BudgetStructure = m_Budget.Item(i)
            fgBudget.Rows.Add()
            fgBudget(i, 0) = b.szAccountName
            For p As Integer = 0 To UBound(b.aBudgetAmounts) - 1
                fgBudget(i, p + 1) = b.aBudgetAmounts(p).dAmount
            Next
        Next
    End Sub

    Private Sub cbFiscal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFiscal.SelectedIndexChanged, cbDept.SelectedIndexChanged
        LoadBudget()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If m_Budget Is Nothing Then Exit Sub
        ' Commits a cell still being edited, otherwise its typed value would not be read below.
        fgBudget.FinishEditing()
        For i As Integer = 1 To m_Budget.Count
            Dim b As IBudget.BudgetStructure = m_Budget.Item(i)
            For p As Integer = 0 To UBound(b.aBudgetAmounts) - 1
                ' Val reads the leading number of the cell's text, so an empty cell saves as 0.
                b.aBudgetAmounts(p).dAmount = Val(CStr(fgBudget(i, p + 1)))
            Next
        Next
        If Not m_Budget.SaveBudget() Then
            ShowMessageBox(m_Budget.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ShowMessageBox("The budget is saved.", MsgBoxStyle.Information, Me.Text)
    End Sub

End Class
