Option Strict Off
Option Explicit On

''' <summary>
''' The fields of one payroll time entry (employee, day, wage item, hours, job, department, workers'
''' comp, dispatch, note, an overriding rate) shown and edited for the time entry forms over their
''' PayrollTimeEntry object.
''' </summary>
Public Class ctlPayrollTimeEntry

    Private m_Entry As PayrollTimeEntry
    Private m_AcctPayItems As AccountingIntPayrollItems
    Private m_QB As QBInterface
    Private m_PT As PeachtreeInt

    ''' <summary>Fills the lists from the company and shows the entry.</summary>
    Public Sub InitializeControl(ByVal Conn As Object, ByVal Entry As PayrollTimeEntry)
        cbEmployee.SetConnection(Conn)
        cbEmployee.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee, "", "", False)
        cbPayItem.SetConnection(Conn)
        cbPayItem.FillNameValue("SELECT [Name], [ItemID] AS [Value], [Inactive] FROM [PRPayItem] WHERE [ItemType] = " & CInt(PRItemType.Wage) & " ORDER BY [Name]", True, False)
        cbJob.SetConnection(Conn)
        cbJob.FillNameValue(ctlADOFillCombo.FillTypeEnum.Job, "", "", False)
        cbDept.SetConnection(Conn)
        cbDept.FillNameValue(ctlADOFillCombo.FillTypeEnum.Dept, "", "", False)
        cbWorkComp.SetConnection(Conn)
        cbWorkComp.FillNameValue(ctlADOFillCombo.FillTypeEnum.WorkmansCompCodes, "", "", False)
        tbRate.Enabled = False
        SetPayEntryObject(Entry)
        FillPayEntry()
    End Sub

    Public Sub SetPayEntryObject(ByVal Entry As PayrollTimeEntry)
        m_Entry = Entry
    End Sub

    Public Sub SetAcctPayItems(ByVal Items As AccountingIntPayrollItems)
        m_AcctPayItems = Items
    End Sub

    Public Sub SetQuickbooksObject(ByVal QB As QBInterface)
        m_QB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_PT = PT
    End Sub

    ''' <summary>The user may pay this entry at another rate than the employee's.</summary>
    Public Sub OverrideRate()
        tbRate.Enabled = True
    End Sub

    ''' <summary>The entry into the fields.</summary>
    Public Sub FillPayEntry()
        If m_Entry Is Nothing Then Exit Sub
        With m_Entry
            cbEmployee.Value = .EmpNo
            If .EntryDate <> Date.MinValue Then dtDate.Value = .EntryDate Else dtDate.Value = Today
            cbPayItem.Value = .PayItemID
            tbHours.Value = .Hours
            tbRate.Value = Val(CStr(.OverrideRate))
            cbJob.Value = .JobID
            cbDept.Value = .DeptID
            cbWorkComp.Value = .WorkmansCompID
            tbDispatch.Text = .Dispatch
            tbDesc.Text = .Description
        End With
    End Sub

    ''' <summary>The fields into the entry.</summary>
    Public Sub UpdatePayEntry()
        If m_Entry Is Nothing Then Exit Sub
        With m_Entry
            .EmpNo = CStr(cbEmployee.Value)
            If IsDate(dtDate.Value) Then .EntryDate = CDate(dtDate.Value)
            .PayItemID = CStr(cbPayItem.Value)
            .Hours = tbHours.Value
            If tbRate.Enabled Then .OverrideRate = tbRate.Value
            .JobID = CStr(cbJob.Value)
            .DeptID = CStr(cbDept.Value)
            .WorkmansCompID = CStr(cbWorkComp.Value)
            .Dispatch = tbDispatch.Text
            .Description = tbDesc.Text
        End With
    End Sub

End Class
