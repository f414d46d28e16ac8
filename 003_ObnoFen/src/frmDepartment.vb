' A modal form that edits one SlDept row, keyed by DeptID. AddNew or Modify must run before the
' form is shown, because they store the connection and properties and fill the combos. cmdSave
' validates the input, then inserts or updates the row. On save it also sets SelectedDepartment
' and, when chkDefault is ticked, the default department property.
Option Explicit On
Imports SolveTia

Class frmDepartment
    Private m_objConn As DatabaseConnection = Nothing
    Private m_objProperties As DorteRio = Nothing
    Private m_szItemID As String = ""   'uniq ID
    Private m_SelDept As String = ""    'Selected Department

    ReadOnly Property SelectedDepartment() As String
        Get
            SelectedDepartment = m_SelDept
        End Get
    End Property

    Public Sub AddNew(ByRef Conn As DatabaseConnection, ByRef PropertiesObj As DorteRio)
        m_objConn = Conn
        m_objProperties = PropertiesObj
        ' A fresh GUID matches no SlDept row, so cmdSave takes its AddNew branch and inserts a
        ' row.
        m_szItemID = System.Guid.NewGuid.ToString
        Call FillLists()
        tbDept.Text = ""
        tbDesc.Text = ""
        chkActive.Checked = True
        Text = "Add New Department"
    End Sub

    Public Sub Modify(ByRef Conn As DatabaseConnection, ByRef PropertiesObj As DorteRio, ByVal szID As String)
        Dim objRN As JournalRelationalNameValue
        m_objConn = Conn
        m_objProperties = PropertiesObj
        m_szItemID = szID
        Call FillLists()
        Dim rs As New Recordset
        With rs
            ' Doubling single quotes keeps the ID a single SQL string literal.
            .Open("SELECT * FROM SlDept WHERE DeptID = '" & Replace(m_szItemID, "'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If .EOF = False Then
                tbDept.Text = .Fields("Dept").Value
                tbDesc.Text = .Fields("Desc").Value
                cbDivision.Text = .Fields("Division").Value
                ' The stored flag is inverted. A true Inactive value clears chkActive.
                chkActive.Checked = IIf(.Fields("Inactive").Value, False, True)
                If m_objProperties.Value(DorteRioBase.eProperties.propDefNormalDept) = .Fields("Dept").Value Then chkDefault.Checked = True

                'Income Account
                objRN = New JournalRelationalNameValue
                objRN.SetConnection(m_objConn, "Department")
                ' The row stores the account itself, while cbCredit holds its ID. cmdSave converts
                ' it back with AccountFromID.
                cbCredit.Value = objRN.IDFromAccount(.Fields("Credit").Value)
                objRN.Dispose()
            Else
                ShowMessageBox("Could not find '" & m_szItemID & "'", MsgBoxStyle.Critical, "Error")
            End If

            .Close()
        End With
        ' Dept is locked when modifying, so a save keeps the department text that was loaded.
        tbDept.ReadOnly = True
    End Sub

    Private Sub FillLists()
        Dim objPackage As Object
        'Income
        With cbCredit
            .SetConnection(m_objConn)
            .FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, "", "", False)
        End With
        'Divisions
        objPackage = m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt)
        ' The division label and combo are shown only for this package value. Otherwise cbDivision
        ' is neither filled nor shown.
        If objPackage = 6 Then
            lbDivision.visible = true
            cbDivision.visible = True
            With cbDivision
                .SetConnection(m_objConn)
                .FillNameValue(ctlADOFillCombo.FillTypeEnum.Division, "", "", False)
            End With
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Sales Departments")
    End Sub

    Private Sub tbDesc_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles tbDesc.KeyPress
        Properstring((eventSender), eventArgs, False)
    End Sub

    Private Sub cbDivision_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbDivision.KeyPress
        Properstring((eventSender), eventArgs, False)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim rs As New Recordset
        Dim szAcct As String
        Dim objRN As JournalRelationalNameValue

        ' Val reads the leading number, so empty, non-numeric or "0" text is rejected. For example
        ' "12A" gives 12 and passes.
        If Val(tbDept.Text) = 0 Then
            ShowMessageBox("You must specify a department.", MsgBoxStyle.Exclamation, "OK")
            Exit Sub
        End If
        ' False converts to 0 here, so this fires only when the description is empty.
        If tbDesc.TextLength = False Then
            ShowMessageBox("You must specify a description.", MsgBoxStyle.Exclamation, "OK")
            Exit Sub
        End If

        'validate credit
        If cbCredit.Value.Length = 0 Then
            ShowMessageBox("You must specify an income account.", MsgBoxStyle.Exclamation, "OK")
            Exit Sub
        End If

        'validate Dept does not already exist
        With rs
            ' The row being edited is excluded by its DeptID, so re-saving a department does not
            ' report itself as a duplicate.
            .Open("SELECT Dept FROM SlDept WHERE Dept = '" & Replace(tbDept.Text, "'", "''") & "' and DeptID <> '" & Replace(m_szItemID, "'", "''") & "'", m_objConn)
            If .EOF <> True Then
                ShowMessageBox("The department you specified already exists.", MsgBoxStyle.Exclamation, "OK")
                .Close()
                Exit Sub
            Else
                .Close()
                objRN = New JournalRelationalNameValue
                objRN.SetConnection(m_objConn, "Department")
                szAcct = objRN.AccountFromID(cbCredit.Value)
                objRN.Dispose()

                ' An existing row is edited in place. For a new GUID no row is found, so a row is
                ' added.
                .Open("SELECT * FROM SlDept WHERE DeptID = '" & Replace(m_szItemID, "'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If .EOF <> True Then
                    .Edit()
                Else
                    .AddNew()
                End If
                .Fields("Dept").Value = tbDept.Text
                .Fields("Desc").Value = tbDesc.Text
                .Fields("Credit").Value = szAcct
                .Fields("DeptID").Value = m_szItemID
                ' The division text is written even when the combo is hidden.
                .Fields("Division").Value = cbDivision.Text
                If chkActive.Checked = True Then
                    .Fields("Inactive").Value = 0
                Else
                    ' -1 is stored for inactive, and the load in Modify reads any true value as
                    ' inactive.
                    .Fields("Inactive").Value = -1
                End If
                .Update()
                .Close()
                ' The default is only ever set here. Unticking chkDefault does not clear an
                ' existing default.
                If chkDefault.Checked = True Then m_objProperties.ValueStr(DorteRioBase.eProperties.propDefNormalDept) = tbDept.Text
                ' SelectedDepartment is set only on this path, alongside an OK DialogResult.
                m_SelDept = tbDept.Text
                Me.DialogResult = DialogResult.OK
                Call Me.Close()
            End If
        End With
    End Sub

End Class
