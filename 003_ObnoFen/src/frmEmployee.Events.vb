Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' The employee entry's field handlers: names and addresses typed in proper case, phone and social
''' security numbers formatted, an employee number another employee has refused, the photo and the
''' attached documents, a copy of the employee as a new one, the direct deposit prenote, and the
''' pay item grids' keys.
''' </summary>
Partial Friend Class frmEmployee

    Private m_bPhotoChanged As Boolean
    Private m_szEmpNoOnEnter As String = ""

    Private Sub frmEmployee_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        tc.SelectedTab = tabGeneral
        If m_bEditMode Then
            Text = "Employee " & tbEmpNo.Text & " - " & tbName.Text
            LoadPhoto()
        End If
    End Sub

    ''' <summary>An employee saved with OK keeps the photo chosen; the picture is released either way.</summary>
    Private Sub frmEmployee_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = DialogResult.OK AndAlso m_bPhotoChanged AndAlso m_Photo IsNot Nothing Then SavePhoto()
        If m_Photo IsNot Nothing Then m_Photo.Dispose() : m_Photo = Nothing
    End Sub

    Private Sub LoadPhoto()
        Dim rs As SolveTia.Recordset = OpenParams(m_objConn, "SELECT [Photo] FROM [Employee] WHERE [EmpNo] = ?", m_EmpNoOrg)
        If Not rs.EOF AndAlso TypeOf rs.Fields("Photo").Value Is Byte() Then
            Try
                m_Photo = New Drawing.Bitmap(New IO.MemoryStream(CType(rs.Fields("Photo").Value, Byte())))
            Catch ex As ArgumentException
                ' Not a picture: the photo tab stays empty.
            End Try
        End If
        rs.Close()
    End Sub

    Private Sub SavePhoto()
        Dim ms As New IO.MemoryStream
        m_Photo.Save(ms, Drawing.Imaging.ImageFormat.Png)
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [EmpNo], [Photo] FROM [Employee]", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        rs.Filter = "EmpNo = '" & Replace(tbEmpNo.Text, "'", "''") & "'"
        If Not rs.EOF Then
            rs.Fields("Photo").Value = ms.ToArray
            rs.Update()
        End If
        rs.Close()
    End Sub

    Private Sub btnPhoto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPhoto.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "Pictures (*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif|All files (*.*)|*.*"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Try
                Dim bmp As New Drawing.Bitmap(dlg.FileName)
                If m_Photo IsNot Nothing Then m_Photo.Dispose()
                m_Photo = bmp
                m_bPhotoChanged = True
                pnlPhoto.Invalidate()
            Catch ex As ArgumentException
                ShowMessageBox(dlg.FileName & " is not a picture.", MsgBoxStyle.Exclamation, "Photo")
            End Try
        End Using
    End Sub

    ''' <summary>The photo fills the panel as far as its proportions allow, centred.</summary>
    Private Sub pnlPhoto_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlPhoto.Paint
        If m_Photo Is Nothing Then Exit Sub
        Dim scale As Double = Math.Min(pnlPhoto.ClientSize.Width / m_Photo.Width, pnlPhoto.ClientSize.Height / m_Photo.Height)
        Dim w As Integer = CInt(m_Photo.Width * scale), h As Integer = CInt(m_Photo.Height * scale)
        e.Graphics.DrawImage(m_Photo, (pnlPhoto.ClientSize.Width - w) \ 2, (pnlPhoto.ClientSize.Height - h) \ 2, w, h)
    End Sub

    ''' <summary>The documents tab shows the documents attached to this employee.</summary>
    Private Sub tc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tc.SelectedIndexChanged
        If tc.SelectedTab Is tabPhoto Then
            pnlPhoto.Invalidate()
        ElseIf tc.SelectedTab Is tabDocuments AndAlso m_bEditMode Then
            ctlDocs.PropertiesObject = m_objProperties
            ctlDocs.Source = ctlAttachedDocuments.AttachedSource.Employee
            ctlDocs.EmpNo = m_EmpNoOrg
            ctlDocs.User = m_LogonName
            ctlDocs.LoadDocuments()
        End If
    End Sub

    ''' <summary>
    ''' Starts a new employee from this one: the department, schedule, pay and pay items stay; the
    ''' number is the next one and the personal details are cleared.
    ''' </summary>
    Private Sub btnCopyEmployee_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopyEmployee.Click
        m_bEditMode = False
        m_EmpNoOrg = ""
        Dim objCounter As New Counters
        objCounter.SetConnection(m_objConn)
        tbEmpNo.Text = objCounter.GetNextNumber("Employee", "Employee", "EmpNo")
        For Each tb As TextBox In New TextBox() {tbName, tbFirstName, tbMiddleName, tbLastName, tbSuffix, tbSSN, tbLicense, tbEmpPhone, tbCellPhone, tbAltPhone, tbPager, tbEmail, tbEmergencyContact, tbEmergencyPhones, tbEmergencyRelation, tbTerminationReason}
            tb.Text = ""
        Next
        If m_Photo IsNot Nothing Then m_Photo.Dispose() : m_Photo = Nothing
        m_bPhotoChanged = False
        Text = "Employee (copy)"
        tc.SelectedTab = tabGeneral
        tbFirstName.Focus()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Employee")
    End Sub

    ''' <summary>
    ''' Writes the direct deposit prenote of this employee (as Process Payroll Checks does for the
    ''' checks marked), once the employee is saved.
    ''' </summary>
    Private Sub btnPrenote_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrenote.Click
        If Not m_bEditMode Then
            ShowMessageBox("Please save the employee first.", MsgBoxStyle.Exclamation, "Prenote")
            Exit Sub
        End If
        Dim objEmployee As New EmployeeRecord
        objEmployee.SetProperties(m_objProperties)
        objEmployee.Load(m_EmpNoOrg)
        Dim objPrenote As New PayrollPrenote
        objPrenote.SetProperties(m_objProperties)
        objPrenote.AddEmployee(objEmployee)
        Dim szDeposit As String = objPrenote.GetDeposit
        If szDeposit.Length = 0 Then
            ShowMessageBox("The prenote was not created: " & objPrenote.ReturnCode.ToString & " " & objPrenote.ErrorDescription, MsgBoxStyle.Critical, "Error")
        Else
            Dim szFilename As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Prenote.txt")
            Dim bin As New BinaryStreamWriter(szFilename)
            bin.Write(szDeposit)
            bin.Close()
            ShowMessageBox("The file '" & szFilename & "' containing your prenote has been created.", MsgBoxStyle.Information, "OK")
        End If
        objPrenote.Dispose()
    End Sub

    Private Sub Name_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tbAdd1.KeyPress, tbAdd2.KeyPress, tbCity.KeyPress, tbCountry.KeyPress, tbFirstName.KeyPress, tbLastName.KeyPress, tbMiddleName.KeyPress, tbName.KeyPress, tbSuffix.KeyPress, tbTitle.KeyPress
        Properstring(sender, e, False)
    End Sub

    Private Sub Phone_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbAltPhone.Validating, tbCellPhone.Validating, tbEmpFax.Validating, tbEmpPhone.Validating
        sender.Text = StringFormatVB.FormatPhone(m_objProperties, sender.Text, True)
    End Sub

    Private Sub tbSSN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbSSN.Validating
        tbSSN.Text = StringFormatVB.FormatSSN(StringFormatVB.StripPunctuation(tbSSN.Text))
    End Sub

    Private Sub tbEmpNo_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles tbEmpNo.Enter
        m_szEmpNoOnEnter = tbEmpNo.Text
        tbEmpNo.SelectAll()
    End Sub

    ''' <summary>A number another employee has is refused; the number typed before comes back.</summary>
    Private Sub tbEmpNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbEmpNo.Validating
        tbEmpNo.Text = tbEmpNo.Text.Trim
        If tbEmpNo.Text.Length = 0 OrElse tbEmpNo.Text = m_EmpNoOrg OrElse tbEmpNo.Text = m_szEmpNoOnEnter Then Exit Sub
        If CInt(ScalarParams(m_objConn, 0, "SELECT COUNT(*) FROM [Employee] WHERE [EmpNo] = ?", tbEmpNo.Text)) > 0 Then
            ShowMessageBox("Employee number " & tbEmpNo.Text & " is already used.", MsgBoxStyle.Exclamation, "Employee")
            tbEmpNo.Text = m_szEmpNoOnEnter
            e.Cancel = True
        End If
    End Sub

    ''' <summary>The grid worked in is the active one (its pay item lines are the ones deleted).</summary>
    Private Sub grid_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles gridAddDed.Enter, gridTax.Enter, gridWage.Enter, gridWage.Click, gridAddDed.RowColChange, gridTax.RowColChange, gridWage.RowColChange
        m_ActiveGrid = sender
    End Sub

    ''' <summary>Delete removes the current pay item or allocation line (not the new line at the end).</summary>
    Private Sub grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles gridAddDed.KeyDown, gridTax.KeyDown, gridWage.KeyDown, gridDDAllocations.KeyDown
        Dim grid As C1FlexGrid = sender
        If e.KeyCode <> Keys.Delete OrElse grid.AllowDelete OrElse m_PayrollDisabled Then Exit Sub
        If grid.Row > 0 AndAlso grid.Row < grid.Rows.Count - 1 Then
            grid.RemoveItem(grid.Row)
            e.Handled = True
        End If
    End Sub

    ''' <summary>An allocation's text is kept trimmed, and a line left empty is dropped.</summary>
    Private Sub gridDDAllocations_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles gridDDAllocations.AfterEdit
        If TypeOf gridDDAllocations(e.Row, e.Col) Is String Then gridDDAllocations(e.Row, e.Col) = CStr(gridDDAllocations(e.Row, e.Col)).Trim
        If e.Row = gridDDAllocations.Rows.Count - 1 Then Exit Sub
        For c As Integer = gridDDAllocations.Cols.Fixed To gridDDAllocations.Cols.Count - 1
            If CStr(gridDDAllocations(e.Row, c) & "").Length > 0 Then Exit Sub
        Next
        gridDDAllocations.RemoveItem(e.Row)
    End Sub

End Class
