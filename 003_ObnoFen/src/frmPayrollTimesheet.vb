' Edits one employee's weekly timesheet. SetProperties must come first: it stores the connection,
' fills the employee list and sets a wage-item combo as the editor of the PayItem column. Modify
' calls SetProperties, loads an existing timesheet by ID and lays its entries into the grid in
' order. The PayItem editor shows names, and AfterEdit copies the chosen ID into the PayItemID
' column. OK rebuilds the timesheet's entries from the grid, reusing the loaded entry objects by
' position, and saves through PayrollTimesheetController.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>An employee's timesheet for a week: the hours per day and wage item (PayrollTimesheetController).</summary>
Friend Class frmPayrollTimesheet

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_szUser As String = ""
    ''' <summary>
    ''' This is a new, empty timesheet unless Modify loads one into it.
    ''' </summary>
    Private m_TS As New PayrollTimesheet
    ''' <summary>
    ''' One combo serves as the editor for every PayItem cell. WithEvents lets the form handle its
    ''' events.
    ''' </summary>
    Private WithEvents m_PayItem As New ctlADOFillCombo

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Sub SetProperties(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties)
        m_Conn = Conn
        m_Prop = Prop
        cbEmployee.SetConnection(m_Conn)
        cbEmployee.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee, "", "", False)
        m_PayItem.SetConnection(m_Conn)
        ' Only pay items of the Wage type are offered.
        m_PayItem.FillNameValue("SELECT [Name], [ItemID] AS [Value], [Inactive] FROM [PRPayItem] WHERE [ItemType] = " & CInt(PRItemType.Wage) & " ORDER BY [Name]", True, False)
        fgEntries.Cols("PayItem").Editor = m_PayItem
        ' The week defaults to today. Modify replaces it with the loaded timesheet's start.
        dtWeek.Value = Today
    End Sub

    Public Sub Modify(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties, ByVal ID As String)
        SetProperties(Conn, Prop)
        m_TS.TimesheetID = ID
        ' The company's week-start setting is passed to Load. If loading fails, the form shows an
        ' empty grid and the chosen employee stays unset.
        If Not PayrollTimesheetController.Load(m_Conn, m_TS, CInt(Val(m_Prop.Value(ESCPropertiesBase.eProperties.propPayrollWeekStart)))) Then Exit Sub
        cbEmployee.Value = m_TS.EmpNo
        dtWeek.Value = m_TS.DateStart
        For Each te As PayrollTimeEntry In m_TS.Entries
            Dim r As Row = fgEntries.Rows.Add()
            r("Date") = te.EntryDate
            r("PayItemID") = te.PayItemID
            r("PayItem") = te.PayItemName
            r("Hours") = te.Hours
            r("Dispatch") = te.Dispatch
            r("Desc") = te.Description
        Next
    End Sub

    Private Sub fgEntries_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgEntries.AfterEdit
        ' After a PayItem edit the combo's Value is the item's ID, while the cell shows its name.
        If fgEntries.Cols(e.Col).Name = "PayItem" Then fgEntries.Rows(e.Row)("PayItemID") = m_PayItem.Value
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        fgEntries.FinishEditing()
        If Len(cbEmployee.Value) = 0 Or Not IsDate(dtWeek.Value) Then
            ShowMessageBox("Please choose the employee and the week.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        m_TS.EmpNo = CStr(cbEmployee.Value)
        m_TS.DateStart = CDate(dtWeek.Value)
        ' A week is seven days, ending six days after the chosen date. The chosen date is used as
        ' the start as it stands and is not moved to a set weekday.
        m_TS.DateEnd = m_TS.DateStart.AddDays(6)
        ' A timesheet that was never saved gets a new GUID as its ID. Each entry is then tied to
        ' that ID.
        If m_TS.TimesheetID.Length = 0 Then m_TS.TimesheetID = Guid.NewGuid.ToString
        ' Grid lines follow the timesheet's entries in order; lines added after them are new entries.
        Dim old As New List(Of PayrollTimeEntry)(m_TS.Entries)
        ' The entries are rebuilt from the grid, so a row removed or left without a date or pay
        ' item drops its entry from the timesheet.
        m_TS.Entries.Clear()
        For i As Integer = 1 To fgEntries.Rows.Count - 1
            Dim r As Row = fgEntries.Rows(i)
            ' Rows with no valid date or no pay item ID are skipped.
            If Not IsDate(r("Date")) OrElse Len(r("PayItemID") & "") = 0 Then Continue For
            ' Grid row i reuses loaded entry i-1, so an edited row keeps the identity of its
            ' entry. Rows beyond the loaded count become new entries.
            Dim te As PayrollTimeEntry = IIf(i <= old.Count, old(i - 1), New PayrollTimeEntry)
            te.EmpNo = m_TS.EmpNo
            te.TimesheetID = m_TS.TimesheetID
            te.EntryDate = CDate(r("Date"))
            te.PayItemID = CStr(r("PayItemID"))
            te.Hours = Val(r("Hours") & "")
            te.Dispatch = CStr(r("Dispatch") & "")
            te.Description = CStr(r("Desc") & "")
            m_TS.Entries.Add(te)
        Next
        ' On failure the form stays open, and m_TS already holds the rebuilt entries, so OK can be
        ' tried again.
        If Not PayrollTimesheetController.Save(m_Conn, m_TS) Then
            ShowMessageBox(m_TS.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
