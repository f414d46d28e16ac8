' Opens the employee entry either blank with the next number or filled from the stored Employee
' row, and writes it back when OK is pressed. AddNew and Modify both run Setup first, which
' connects the combos and the grids' pay item editors; Modify then has LoadEmployee read the row
' and its EmployeePay lines into three grids chosen by item type. cmdOK_Click commits open grid
' edits, then SaveEmployee checks the input, writes the Employee row and replaces every
' EmployeePay line. m_EmpNoOrg holds the number the row is stored under and m_bEditMode whether it
' exists, and a successful save sets both, so a later save updates that same row.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' The rest of the employee entry: a new employee (AddNew) or one to change (Modify), the
''' Employee row read into the tabs and written back on OK, and the payroll tab's pay items
''' (EmployeePay). Without payroll (DisablePayroll: no payroll licence, another accounting package
''' or no "Enter Employees" privilege) the payroll tab is shown but cannot be changed.
''' </summary>
Partial Friend Class frmEmployee

    ''' <summary>
    ''' Each prefix names a pair of time editors ("te" &amp; day &amp; "Start"/"End") and a pair of
    ''' Employee columns (day &amp; "Start"/"End"), so load and save walk the same seven days.
    ''' </summary>
    Private Shared ReadOnly s_Days As String() = {"Mon", "Tue", "Wed", "Thu", "Fri", "Sat", "Sun"}

    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal Value As String)
            m_LogonName = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be called before AddNew or Modify, because Setup reads the flag to disable the payroll
    ''' tab; SaveEmployee also checks it to leave the pay fields and EmployeePay lines untouched.
    ''' </summary>
    Public Sub DisablePayroll()
        m_PayrollDisabled = True
    End Sub

    Public Sub SetQuickBooksInterface(ByVal QBObj As Object)
        m_QB = QBObj
    End Sub

    Public Sub SetPeachtreeInterface(ByVal PTObj As Object)
        m_PT = PTObj
    End Sub

    ''' <summary>
    ''' An empty m_EmpNoOrg marks a number not yet stored, so SaveEmployee adds a row and checks any
    ''' number typed for duplicates; a new employee starts active.
    ''' </summary>
    Public Sub AddNew(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties)
        Setup(Conn, Prop)
        m_bEditMode = False
        m_EmpNoOrg = ""
        Dim objCounter As New Counters
        objCounter.SetConnection(m_objConn)
        tbEmpNo.Text = objCounter.GetNextNumber("Employee", "Employee", "EmpNo")
        chkActive.Checked = True
    End Sub

    ''' <summary>
    ''' The key is CStr of EmpNo. If no row is found, LoadEmployee reports it and leaves the tabs
    ''' empty while edit mode stays on, so a save then adds a row through the EOF branch.
    ''' </summary>
    Public Sub Modify(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties, ByVal EmpNo As Object)
        Setup(Conn, Prop)
        m_bEditMode = True
        m_EmpNoOrg = CStr(EmpNo)
        LoadEmployee()
    End Sub

    ''' <summary>
    ''' Each pay item editor is its own combo filled with one kind of item (wage,
    ''' addition/deduction, tax), so each grid lists only its kind and grid_AfterEdit can read the
    ''' chosen ID back from that grid's editor. Marital status and pay period keep the enum's
    ''' integer as text, which SaveEmployee turns back with CInt(Val(...)).
    ''' </summary>
    Private Sub Setup(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties)
        m_objConn = Conn
        m_objProperties = Prop
        m_objJournalRelationalNameValue.SetConnection(m_objConn, "Employee")
        cbDept.SetConnection(m_objConn)
        cbDept.FillNameValue(ctlADOFillCombo.FillTypeEnum.Dept, "", "", False)
        cbWorkmansComp.SetConnection(m_objConn)
        cbWorkmansComp.FillNameValue(ctlADOFillCombo.FillTypeEnum.WorkmansCompCodes, "", "", False)
        m_WageItem = New ctlADOFillCombo
        m_WageItem.SetConnection(m_objConn)
        m_WageItem.FillNameValue(ctlADOFillCombo.FillTypeEnum.WageItem, "", "", False)
        m_AddDedItem = New ctlADOFillCombo
        m_AddDedItem.SetConnection(m_objConn)
        m_AddDedItem.FillNameValue(ctlADOFillCombo.FillTypeEnum.AddDedItem, "", "", False)
        m_TaxItem = New ctlADOFillCombo
        m_TaxItem.SetConnection(m_objConn)
        m_TaxItem.FillNameValue(ctlADOFillCombo.FillTypeEnum.PayTaxItem, "", "", False)
        gridWage.Cols("PayItem").Editor = m_WageItem
        gridAddDed.Cols("PayItem").Editor = m_AddDedItem
        gridTax.Cols("PayItem").Editor = m_TaxItem
        cbMarital.AddNameValue("Single", CStr(CInt(SolveTia.Models.PayrollTaxModel.PRMaritalStatus.StatusSingle)), False)
        cbMarital.AddNameValue("Married", CStr(CInt(SolveTia.Models.PayrollTaxModel.PRMaritalStatus.StatusMarried)), False)
        For Each p As modPayrollEnum.PRPayPeriodType In [Enum].GetValues(GetType(modPayrollEnum.PRPayPeriodType))
            cbPayPeriod.AddNameValue(p.ToString, CStr(CInt(p)), False)
        Next
        tbCity.SetConnection(m_objConn)
        tbZip.SetConnection(m_objConn)
        ' Only the tab's direct child controls are disabled; the loop does not walk into nested
        ' containers.
        If m_PayrollDisabled Then
            For Each c As Control In tabPayroll.Controls
                c.Enabled = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' DBNull becomes "", so text boxes never receive DBNull, and Val("") gives 0, making an empty
    ''' numeric column read as zero.
    ''' </summary>
    Private Function Field(ByVal rs As SolveTia.Recordset, ByVal Name As String) As String
        If IsDBNull(rs.Fields(Name).Value) Then Return ""
        Return CStr(rs.Fields(Name).Value)
    End Function

    Private Sub LoadEmployee()
        Dim rs As SolveTia.Recordset = OpenParams(m_objConn, "SELECT * FROM [Employee] WHERE [EmpNo] = ?", m_EmpNoOrg)
        If rs.EOF Then
            rs.Close()
            ShowMessageBox("Employee " & m_EmpNoOrg & " could not be found.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        tbEmpNo.Text = Field(rs, "EmpNo")
        tbName.Text = Field(rs, "EmpName")
        tbFirstName.Text = Field(rs, "FirstName")
        tbMiddleName.Text = Field(rs, "MiddleName")
        tbLastName.Text = Field(rs, "LastName")
        tbSuffix.Text = Field(rs, "Suffix")
        tbAdd1.Text = Field(rs, "Add1")
        tbAdd2.Text = Field(rs, "Add2")
        tbCity.Text = Field(rs, "City")
        tbState.Text = Field(rs, "State")
        tbZip.Text = Field(rs, "Zip")
        tbCountry.Text = Field(rs, "Country")
        tbEmpPhone.Text = Field(rs, "Phone")
        tbEmpFax.Text = Field(rs, "Fax")
        tbCellPhone.Text = Field(rs, "CellPhone")
        tbAltPhone.Text = Field(rs, "AltPhone")
        tbPager.Text = Field(rs, "PagerNo")
        tbEmail.Text = Field(rs, "Email")
        tbSSN.Text = Field(rs, "SocSecNum")
        tbLicense.Text = Field(rs, "License")
        tbBranch.Text = Field(rs, "Branch")
        tbSkill.Text = Field(rs, "Skill")
        tbTitle.Text = Field(rs, "Title")
        tbQBSalesRepName.Text = Field(rs, "QBSalesRepName")
        tbEmergencyContact.Text = Field(rs, "EmergencyContact")
        tbEmergencyPhones.Text = Field(rs, "EmergencyPhones")
        tbEmergencyRelation.Text = Field(rs, "EmergencyContactRelation")
        tbTerminationReason.Text = Field(rs, "TerminationReason")
        tbNotes.Text = Field(rs, "EmployeeNotes")
        cbDept.Value = Field(rs, "Dept")
        cbWorkmansComp.Value = Field(rs, "WorkComp")
        ' Zero means active; SaveEmployee writes -1 for inactive, and any other nonzero value also
        ' reads as inactive.
        chkActive.Checked = Val(Field(rs, "Inactive")) = 0
        tbPayRate.Value = Val(Field(rs, "Rate"))
        tbOverhead.Value = Val(Field(rs, "Overhead"))
        cbMarital.Value = Field(rs, "MaritalStatus")
        cbPayPeriod.Value = Field(rs, "PayPeriodType")
        ' A column that is not a date leaves the picker at whatever value it already held.
        If IsDate(rs.Fields("BirthDate").Value) Then dteBirthDate.Value = rs.Fields("BirthDate").Value
        If IsDate(rs.Fields("EmployDate").Value) Then dteEmployDate.Value = rs.Fields("EmployDate").Value
        If IsDate(rs.Fields("TerminationDate").Value) Then dteTerminationDate.Value = rs.Fields("TerminationDate").Value
        ' Find searches all nested controls and (0) takes the first match; a missing editor would
        ' throw IndexOutOfRangeException.
        For Each d As String In s_Days
            CType(Me.Controls.Find("te" & d & "Start", True)(0), ctlTimeEditor).Value = Field(rs, d & "Start")
            CType(Me.Controls.Find("te" & d & "End", True)(0), ctlTimeEditor).Value = Field(rs, d & "End")
        Next
        rs.Close()

        ' One row leaves only the header, clearing any lines shown before.
        gridWage.Rows.Count = 1
        gridTax.Rows.Count = 1
        gridAddDed.Rows.Count = 1
        rs = OpenParams(m_objConn, "SELECT E.*, P.[Name], P.[ItemType] FROM [EmployeePay] E INNER JOIN [PRPayItem] P ON P.[ItemID] = E.[PayItemID] WHERE E.[EmpNo] = ? ORDER BY P.[Name]", m_EmpNoOrg)
        Do While Not rs.EOF
            ' Item types of 500 and up go to the tax grid, 200 to 499 to additions/deductions, the
            ' rest to wages; for example 250 lands in gridAddDed, and an empty ItemType reads as 0
            ' and lands in gridWage.
            Dim iType As Integer = CInt(Val(Field(rs, "ItemType")))
            Dim grid As C1FlexGrid = IIf(iType >= 500, gridTax, IIf(iType >= 200, gridAddDed, gridWage))
            Dim row As Row = grid.Rows.Add()
            row("PayItem") = Field(rs, "Name")
            row("PayItemID") = Field(rs, "PayItemID")
            If grid Is gridTax Then
                row("Allowances") = Val(Field(rs, "Allowances"))
                row("SecAllowances") = Val(Field(rs, "SecAllowances"))
                row("Additional") = Val(Field(rs, "Additional"))
            Else
                row("Rate") = Val(Field(rs, "Rate"))
                If grid Is gridAddDed Then row("LimitPerEmp") = Val(Field(rs, "LimitPerEmp"))
                ' Only the department ID is stored; the name shown is looked up from it, and
                ' grid_AfterEdit turns an edited name back into an ID.
                If grid Is gridWage Then row("PayDeptID") = Field(rs, "PayDeptID") : row("PayDept") = m_objJournalRelationalNameValue.DeptFromID(Field(rs, "PayDeptID"))
            End If
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' Writes the employee. The number and name are required, and a number another employee has
    ''' is refused.
    ''' </summary>
    Private Function SaveEmployee() As Boolean
        ' The number is trimmed before any check, so " 12 " is saved as "12".
        tbEmpNo.Text = tbEmpNo.Text.Trim
        If tbEmpNo.Text.Length = 0 Then
            ShowMessageBox("Please enter an employee number.", MsgBoxStyle.Exclamation, "Employee")
            tbEmpNo.Focus()
            Return False
        End If
        ' An empty name is built from first and last name: "Ann" and "Lee" give "Ann Lee"; with
        ' both empty Trim yields "" and the save is refused.
        If tbName.Text.Trim.Length = 0 Then tbName.Text = Trim(tbFirstName.Text & " " & tbLastName.Text)
        If tbName.Text.Length = 0 Then
            ShowMessageBox("Please enter the employee's name.", MsgBoxStyle.Exclamation, "Employee")
            tbName.Focus()
            Return False
        End If
        ' The duplicate check is skipped when the number equals the stored key, so an unchanged
        ' employee saves freely.
        If tbEmpNo.Text <> m_EmpNoOrg AndAlso CInt(ScalarParams(m_objConn, 0, "SELECT COUNT(*) FROM [Employee] WHERE [EmpNo] = ?", tbEmpNo.Text)) > 0 Then
            ShowMessageBox("Employee number " & tbEmpNo.Text & " is already used.", MsgBoxStyle.Exclamation, "Employee")
            tbEmpNo.Focus()
            Return False
        End If

        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [Employee]", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        ' When editing, the row is found by its old key, so a renumbered employee updates its own
        ' row and then gets the new number written into EmpNo.
        rs.Filter = "EmpNo = '" & Replace(IIf(m_bEditMode, m_EmpNoOrg, tbEmpNo.Text), "'", "''") & "'"
        ' A new employee always gets a new row; Unassign is set only there, so an existing row
        ' keeps its value.
        If rs.EOF Or Not m_bEditMode Then
            rs.AddNew()
            rs.Fields("Unassign").Value = ""
        Else
            rs.Edit()
        End If
        rs.Fields("EmpNo").Value = tbEmpNo.Text
        rs.Fields("EmpName").Value = tbName.Text
        rs.Fields("FirstName").Value = tbFirstName.Text
        rs.Fields("MiddleName").Value = tbMiddleName.Text
        rs.Fields("LastName").Value = tbLastName.Text
        rs.Fields("Suffix").Value = tbSuffix.Text
        rs.Fields("Add1").Value = tbAdd1.Text
        rs.Fields("Add2").Value = tbAdd2.Text
        rs.Fields("City").Value = tbCity.Text
        rs.Fields("State").Value = tbState.Text
        rs.Fields("Zip").Value = tbZip.Text
        rs.Fields("Country").Value = tbCountry.Text
        rs.Fields("Phone").Value = tbEmpPhone.Text
        rs.Fields("Fax").Value = tbEmpFax.Text
        rs.Fields("CellPhone").Value = tbCellPhone.Text
        rs.Fields("AltPhone").Value = tbAltPhone.Text
        rs.Fields("PagerNo").Value = tbPager.Text
        rs.Fields("Email").Value = tbEmail.Text
        rs.Fields("SocSecNum").Value = tbSSN.Text
        rs.Fields("License").Value = tbLicense.Text
        rs.Fields("Branch").Value = tbBranch.Text
        rs.Fields("Skill").Value = tbSkill.Text
        rs.Fields("Title").Value = tbTitle.Text
        rs.Fields("QBSalesRepName").Value = tbQBSalesRepName.Text
        rs.Fields("EmergencyContact").Value = tbEmergencyContact.Text
        rs.Fields("EmergencyPhones").Value = tbEmergencyPhones.Text
        rs.Fields("EmergencyContactRelation").Value = tbEmergencyRelation.Text
        rs.Fields("TerminationReason").Value = tbTerminationReason.Text
        rs.Fields("EmployeeNotes").Value = tbNotes.Text
        rs.Fields("Dept").Value = CStr(cbDept.Value)
        rs.Fields("WorkComp").Value = CStr(cbWorkmansComp.Value)
        rs.Fields("Inactive").Value = IIf(chkActive.Checked, 0, -1)
        rs.Fields("BirthDate").Value = IIf(IsDate(dteBirthDate.Value), dteBirthDate.Value, DBNull.Value)
        rs.Fields("EmployDate").Value = IIf(IsDate(dteEmployDate.Value), dteEmployDate.Value, DBNull.Value)
        rs.Fields("TerminationDate").Value = IIf(IsDate(dteTerminationDate.Value), dteTerminationDate.Value, DBNull.Value)
        For Each d As String In s_Days
            ' Appending "" turns a Nothing value into "" before it is stored.
            rs.Fields(d & "Start").Value = CStr(CType(Me.Controls.Find("te" & d & "Start", True)(0), ctlTimeEditor).Value & "")
            rs.Fields(d & "End").Value = CStr(CType(Me.Controls.Find("te" & d & "End", True)(0), ctlTimeEditor).Value & "")
        Next
        ' With payroll disabled these columns are not written, so an edited employee keeps the
        ' stored pay rate, overhead, marital status and pay period.
        If Not m_PayrollDisabled Then
            rs.Fields("Rate").Value = tbPayRate.Value
            rs.Fields("Overhead").Value = tbOverhead.Value
            rs.Fields("MaritalStatus").Value = CInt(Val(cbMarital.Value))
            rs.Fields("PayPeriodType").Value = CInt(Val(cbPayPeriod.Value))
        End If
        rs.Update()
        rs.Close()

        If Not m_PayrollDisabled Then
            ' Pay lines are replaced outright: all lines under the old key are deleted and each
            ' grid line is inserted under the current number, so a renumber moves them too.
            ExecuteParams(m_objConn, "DELETE FROM [EmployeePay] WHERE [EmpNo] = ?", IIf(m_bEditMode, m_EmpNoOrg, tbEmpNo.Text))
            For Each grid As C1FlexGrid In New C1FlexGrid() {gridWage, gridTax, gridAddDed}
                For i As Integer = 1 To grid.Rows.Count - 1
                    Dim row As Row = grid.Rows(i)
                    ' Lines without a PayItemID, such as the blank line at the end or one where no
                    ' item was chosen, are skipped.
                    If row("PayItemID") Is Nothing OrElse CStr(row("PayItemID")).Length = 0 Then Continue For
                    If grid Is gridTax Then
                        ' Tax lines store Rate 0 with the allowances as integers; other lines
                        ' store LimitPerEmp only for additions/deductions (0 otherwise) and
                        ' PayDeptID only for wages ("" otherwise).
                        ExecuteParams(m_objConn, "INSERT INTO [EmployeePay] ([EmpNo], [PayItemID], [Rate], [Allowances], [SecAllowances], [Additional]) VALUES (?, ?, 0, ?, ?, ?)", tbEmpNo.Text, CStr(row("PayItemID")), CInt(Val(row("Allowances") & "")), CInt(Val(row("SecAllowances") & "")), Val(row("Additional") & ""))
                    Else
                        ExecuteParams(m_objConn, "INSERT INTO [EmployeePay] ([EmpNo], [PayItemID], [Rate], [LimitPerEmp], [PayDeptID]) VALUES (?, ?, ?, ?, ?)", tbEmpNo.Text, CStr(row("PayItemID")), Val(row("Rate") & ""), IIf(grid Is gridAddDed, Val(row("LimitPerEmp") & ""), 0), IIf(grid Is gridWage, CStr(row("PayDeptID") & ""), ""))
                    End If
                Next
            Next
        End If
        ' After a save the current number becomes the key and edit mode is on, so a second save
        ' updates this row instead of adding another.
        m_EmpNoOrg = tbEmpNo.Text
        m_bEditMode = True
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The flag ignores a second OK while a save is running, and Finally clears it even when
        ' SaveEmployee throws.
        If m_okBusy Then Exit Sub
        m_okBusy = True
        Try
            ' A cell still being edited is committed first, so its value and the ID set in
            ' grid_AfterEdit are in the row before it is saved.
            For Each grid As C1FlexGrid In New C1FlexGrid() {gridWage, gridTax, gridAddDed}
                grid.FinishEditing()
            Next
            ' DialogResult is set to OK only after a successful save; FormClosing checks it before
            ' storing a changed photo under tbEmpNo.
            If SaveEmployee() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Finally
            m_okBusy = False
        End Try
    End Sub

    ''' <summary>A pay item chosen in a grid keeps its ID (and a wage line's department its ID).</summary>
    Private Sub grid_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles gridWage.AfterEdit, gridTax.AfterEdit, gridAddDed.AfterEdit
        Dim grid As C1FlexGrid = sender
        Dim row As Row = grid.Rows(e.Row)
        ' A chosen pay item's ID comes from that grid's editor and goes into the hidden PayItemID
        ' column that SaveEmployee reads; a wage line's department name is turned into PayDeptID
        ' through IDFromDept.
        Select Case grid.Cols(e.Col).Name
            Case "PayItem"
                Dim editor As ctlADOFillCombo = IIf(grid Is gridTax, m_TaxItem, IIf(grid Is gridAddDed, m_AddDedItem, m_WageItem))
                row("PayItemID") = editor.Value
            Case "PayDept"
                row("PayDeptID") = m_objJournalRelationalNameValue.IDFromDept(CStr(row("PayDept") & ""))
        End Select
    End Sub

End Class
