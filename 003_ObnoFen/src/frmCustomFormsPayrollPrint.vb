''' <summary>
''' Drives a step-by-step wizard that prints payroll forms stored in the Forms table, either once
''' per company or once per employee. The connection and properties object must be set before the
''' form loads, because loading fills the form list and batch list from the database and Print reads
''' company details from the properties. Next and Previous move m_iCurrentTab, and SetUIByTab shows
''' that tab. Next checks the inputs on the current tab and, on the last tab, calls Print. Print
''' gathers employee IDs, loads the chosen design forms, builds the payroll model for the date range
''' and sends one batch of print items to DesignPrintForms.
''' </summary>
Friend Class frmCustomFormsPayrollPrint
    Inherits System.Windows.Forms.Form

    Private m_objConnection As SolveTia.DatabaseConnection = Nothing
    Private m_objProperties As ESCProperties = Nothing

    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
        m_objConnection = obj
    End Sub

    Public Sub SetPropertiesObject(ByVal PropObj As ESCProperties)
        m_objProperties = PropObj
    End Sub

    Private Sub frmCustomFormsPayrollPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default range runs from January 1 of the current year to the current moment.
        ctlStartDate.Value = New Date(Now.Year, 1, 1)
        ctlEndDate.Value = Now

        ' The load steps run in this order so the tab, Next caption and enabled controls match the
        ' lists just loaded. Both loaders do nothing when no connection has been set.
        LoadList()
        LoadBatch()
        SetUIByTab()
        EnableFormSelectionOptions()
    End Sub

    Private Sub LoadBatch()
        ' A missing connection leaves the batch combo as it was instead of failing on the query.
        If m_objConnection Is Nothing Then Exit Sub
        'call to fill the batch list
        Dim batchRecordset As New SolveTia.Recordset
        cbBatch.Items.Clear()
        ' The blank first item allows no batch to be selected, which the tab 1 check in
        ' cmdNext_Click rejects when batch mode is on.
        cbBatch.Items.Add("")
        With batchRecordset
            .Open("SELECT DISTINCT Batch FROM Forms " & _
            "WHERE FormType = " & 4.ToString & _
            " ORDER BY Batch", m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            While Not .EOF
                Dim strTemp As String = CStr(.Fields("Batch").Value).Trim
                ' Blank batch names are skipped, so only the leading empty entry can be blank.
                If strTemp <> "" Then
                    cbBatch.Items.Add(strTemp)
                End If
                .MoveNext()
            End While
            .Close()
        End With
        batchRecordset = Nothing
    End Sub

    Private Sub LoadList()

        '********************************************************************************************
        'call to fill listbox with the form list to print
        '********************************************************************************************

        If m_objConnection Is Nothing Then Exit Sub

        lbForms.Items.Clear()

        Dim PayrollRecordset As New SolveTia.Recordset

        With PayrollRecordset
            .Open("SELECT InvType, FormName FROM Forms " & _
            "WHERE FormType = " & 4.ToString & _
            " AND InvType = " & CInt(rbPerEmployee.Checked).ToString & _
            " ORDER BY FormName", m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            While Not .EOF
                lbForms.Items.Add(.Fields("FormName").Value)
                .MoveNext()
            End While

            .Close()
        End With
        PayrollRecordset = Nothing
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        ' There is no lower bound check here because SetUIByTab disables Previous on tab 0.
        m_iCurrentTab -= 1
        SetUIByTab()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case tab.SelectedTab.Index
            Case 0
                ' Leaving the first tab reloads both lists so the next tab reflects the per
                ' company or per employee choice made there.
                LoadList()
                LoadBatch()
            Case 1
                ' Only the control that matches the selected mode is checked, so a stale batch
                ' entry does not block individual printing.
                If rbBatch.Checked And cbBatch.Text.Trim() = "" Then
                    ShowMessageBox("You must select a batch to print", MsgBoxStyle.Exclamation, "Selection Error")
                    Exit Sub
                End If

                If rbIndividual.Checked And lbForms.Text.Trim() = "" Then
                    ShowMessageBox("You must select a form to print", MsgBoxStyle.Exclamation, "Selection Error")
                    Exit Sub
                End If

                ' Load Employees list
                If rbPerCompany.Checked Then
                    lblEmployee.Visible = False
                    cbEmployee.Visible = False
                Else
                    lblEmployee.Visible = True
                    cbEmployee.Visible = True

                    cbEmployee.SetConnection(m_objConnection)
                    cbEmployee.FillNameValue(ctlADOFillCombo.FillTypeEnum.EmployeeLastName, "", "", False)
                End If
            Case 2
                If CDate(ctlStartDate.Value) > CDate(ctlEndDate.Value) Then
                    ShowMessageBox("End date must after start date", MsgBoxStyle.Exclamation, "Selection Error")
                    Exit Sub
                End If
        End Select

        ' On the last tab Next becomes Print, so a successful check prints instead of advancing.
        If tab.SelectedTab.Index = tab.Tabs.Count - 1 Then
            Print()
        Else
            m_iCurrentTab += 1
            SetUIByTab()
        End If


    End Sub

    Private Sub SetUIByTab()
        ' m_iCurrentTab is the only record of wizard position, so it must stay within the range of
        ' tab indexes.
        tab.SelectedTab = tab.Tabs(m_iCurrentTab)
        If tab.SelectedTab.Index = tab.Tabs.Count - 1 Then
            cmdNext.Text = "Print"
        Else
            cmdNext.Text = "Next >>"
        End If

        If tab.SelectedTab.Index = 0 Then
            cmdPrevious.Enabled = False
        Else
            cmdPrevious.Enabled = True
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelp.Click
        ShowHelp("Print Payroll Forms")
    End Sub

    Private Sub rbPerCompany_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbPerCompany.CheckedChanged
        LoadList()
    End Sub

    Private Sub rbPerEmployee_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbPerEmployee.CheckedChanged
        LoadList()
    End Sub

    Private Sub rbBatch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbBatch.CheckedChanged
        EnableFormSelectionOptions()
    End Sub


    Private Sub rbIndividual_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbIndividual.CheckedChanged
        EnableFormSelectionOptions()
    End Sub

    Private Sub EnableFormSelectionOptions()
        ' Individual mode enables only the form list and batch mode enables only the batch combo,
        ' matching the fields that cmdNext_Click checks.
        If rbIndividual.Checked Then
            lbForms.Enabled = True
            cbBatch.Enabled = False
        Else
            lbForms.Enabled = False
            cbBatch.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads one design form by name and adds it to col. Only the first matching row is used. If
    ''' the name is not found, col is unchanged, and Print then reports that there are no forms.
    ''' </summary>
    Private Sub AddFormToCollection(ByRef col As List(Of clsDesignInvoice), ByVal szFormName As String)
        ' Single quotes in the name are doubled so the name stays inside the SQL string literal.
        Dim szSQLText As String = "SELECT * FROM [Forms] WHERE [FormName] = '" & szFormName.Trim.Replace("'", "''") & "'"
        Dim objFormRS As New SolveTia.Recordset
        objFormRS.Open(szSQLText, m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If Not objFormRS.EOF Then
            Dim sFormName As String = CStr(objFormRS.Fields("FormName").Value)
            ' The stored InvData blob is written to a file named after the form with a .dat
            ' extension in the application data folder, because clsDesignInvoice loads from a file
            ' path.
            Dim szFileName As String = ApplicationDataPath() & "\" & sFormName & ".dat"
            ReadImage(objFormRS.Fields("InvData"), szFileName)
            Dim objCustomForm As New clsDesignInvoice
            objCustomForm.LoadForm(szFileName)
            objCustomForm.OutputType = DesignOutputType.DesignOutputPageBuild
            objCustomForm.Contact = CStr(objFormRS.Fields("Contact").Value)
            objCustomForm.Email = CStr(objFormRS.Fields("EmailAddress").Value)
            col.Add(objCustomForm)
            objFormRS.MoveNext()
        End If
        objFormRS.Close()
        objFormRS = Nothing
    End Sub

    Private Sub Print()
        Dim bSilentPrint As Boolean = False

        ' Load Employees
        Dim employeeIDs As New List(Of String)
        ' With no employee chosen, which is always the case for per company printing since the
        ' combo is never filled, every employee with active payroll in the date range is included.
        If cbEmployee.Value Is Nothing Or cbEmployee.Value.Trim() = "" Then
            employeeIDs = SolveTia.SQLControllers.PayrollForm.ListOfEmployeesWithActivePayroll(CDate(ctlStartDate.Value), CDate(ctlEndDate.Value))
        Else
            employeeIDs.Add(cbEmployee.Value.Trim())
        End If

        ' An empty employee list stops printing before any form or model is loaded.
        If employeeIDs.Count = 0 Then
            ShowMessageBox("Nothing to print", MsgBoxStyle.Exclamation, "Payroll Form Printing")
            Exit Sub
        End If

        ' Load form
        Dim forms As New List(Of clsDesignInvoice)
        ' Batch mode loads every form in the chosen batch whose InvType matches the per employee
        ' choice, using the same -1/0 values as LoadList.
        If rbBatch.Checked Then
            Dim strSQLText As String = "SELECT * FROM [Forms] WHERE [Batch] = '" & cbBatch.Text.Trim.Replace("'", "''") _
                & "' AND [InvType] = " & CInt(rbPerEmployee.Checked).ToString & " ORDER BY FormName"
            Dim batchRecordset As New SolveTia.Recordset
            batchRecordset.Open(strSQLText, m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            While Not batchRecordset.EOF
                AddFormToCollection(forms, CStr(batchRecordset.Fields("FormName").Value))
                batchRecordset.MoveNext()
            End While
            batchRecordset.Close()
            batchRecordset = Nothing
        Else
            AddFormToCollection(forms, lbForms.Text.Trim())
        End If

        If forms.Count = 0 Then
            ShowMessageBox("No forms to print", MsgBoxStyle.Exclamation, "Payroll Form Printing")
            Exit Sub
        End If

        ' Employer Address
        Dim address As String = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr1) & vbCrLf
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr2) <> "" Then
            address &= m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr2) & vbCrLf
        End If
        address &= m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyCity) & "  " & m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyState) & vbCrLf
        address &= m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyZip)

        ' Payroll Form
        Dim PayrollForms As SolveTia.Models.PayrollForm.Employer = SolveTia.SQLControllers.PayrollForm.Load(employeeIDs, CDate(ctlStartDate.Value), CDate(ctlEndDate.Value), _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyFedIDNum)), _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyName)), _
               address, _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr1)), _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr2)), _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyCity)), _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyState)), _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyZip)), _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyPhone)), _
               CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyFax)), _
               employeeIDs.Count)

        ' Print
        Dim objCustomPrintForm As New DesignPrintForms
        With objCustomPrintForm
            ' Per company printing makes one item per form, each with the employer's TotalModel as
            ' the employee object.
            If rbPerCompany.Checked Then
                ' Print Payroll Forms [A , B , C]
                Dim batchItems As New List(Of SolveTia.Models.PayrollForm.BatchPrintItem)
                For Each form As clsDesignInvoice In forms
                    Dim bp As New SolveTia.Models.PayrollForm.BatchPrintItem
                    bp.Form = form
                    bp.EmployerObject = PayrollForms
                    bp.EmployeeObject = PayrollForms.TotalModel
                    batchItems.Add(bp)
                Next
                .PayrollFormBatchPrint(batchItems, "")
            Else
                ' Print Employee Paystub
                Dim batchItems As New List(Of SolveTia.Models.PayrollForm.BatchPrintItem)
                ' Per employee printing makes one item per employee and form pair, grouped by
                ' employee. For example, 3 employees and 2 forms give 6 items in the order E1F1,
                ' E1F2, E2F1, E2F2, E3F1, E3F2.
                For Each employee As SolveTia.Models.PayrollForm.Employee In PayrollForms.Employees
                    For Each form As clsDesignInvoice In forms
                        Dim bp As New SolveTia.Models.PayrollForm.BatchPrintItem
                        bp.Form = form
                        bp.EmployeeObject = employee
                        bp.EmployerObject = PayrollForms
                        batchItems.Add(bp)
                    Next
                Next
                .PayrollFormBatchPrint(batchItems, "")
            End If
        End With
        ' The print helper is disposed once its one batch call returns.
        objCustomPrintForm.Dispose()
        objCustomPrintForm = Nothing

        If bSilentPrint Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Zero-based index of the wizard tab that is shown. Previous lowers it, Next raises it, and
    ''' SetUIByTab applies it.
    ''' </summary>
    Private m_iCurrentTab As Integer = 0

End Class
