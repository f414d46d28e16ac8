' Adds or edits an Employee row that serves as a non-tech dispatch column. The caller chooses the
' mode by calling AddNew, which clears the fields and sets the adding flag, or Modify, which loads
' an existing row and locks its id; both also store the connection. On OK the entries are checked,
' and the row is looked up by id and either appended or edited, with the adding flag used to
' reject an id that already exists. Save failures are reported and leave the form open.
Imports SolveTia

Friend Class frmNonTechDispatchColumn

    Private m_objConn As DatabaseConnection = Nothing
    Private m_objProperties As RENBEDORProperties = Nothing
    Private m_szID As String = ""
    ''' <summary>
    ''' True only after AddNew; in that mode a found id is a duplicate rather than a row to edit.
    ''' </summary>
    Private m_bAdding As Boolean = False
    Public Sub SetConnection(ByRef obj As DatabaseConnection)
        m_objConn = obj
    End Sub
    Public Sub SetProperties(ByRef obj As RENBEDORProperties)
        m_objProperties = obj
    End Sub
    Private Sub frmNonTechDispatchColomn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Public Sub AddNew(ByRef Conn As DatabaseConnection, ByRef PropertiesObj As RENBEDORProperties)
        m_objConn = Conn
        m_objProperties = PropertiesObj
        txtId.Text = ""
        txtName.Text = ""
        chkActive.Checked = True
        m_bAdding = True
    End Sub
    Public Sub Modify(ByRef Conn As DatabaseConnection, ByRef PropertiesObj As RENBEDORProperties, ByVal szID As String)
        Dim objRs As Recordset

        m_objConn = Conn
        m_objProperties = PropertiesObj
        m_szID = szID
        Me.Text = "Edit Non-Tech Dispatch Column"
        objRs = New Recordset

        With objRs
            'get the rec
            .Open("SELECT * FROM [Employee] WHERE [EmpNo] = '" & m_szID.Trim.Replace("'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            txtId.Text = .Fields("EmpNo").Value
            ' The id box is disabled so the key of the row being edited cannot change before
            ' saving.
            txtId.Enabled = False
            txtName.Text = .Fields("EmpName").Value
            ' An Inactive value of 0 means active; any other value clears the check box.
            If .Fields("Inactive").Value = 0 Then
                chkActive.Checked = True
            Else
                chkActive.Checked = False
            End If
            .Close()
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim objRs As Recordset

        'Make sure the user has entered a code
        If txtId.Text.Trim.Length = 0 Then
            ShowMessageBox("You must enter an id", MsgBoxStyle.Exclamation, "Entry Error")
            txtId.Focus()
            Exit Sub
        End If

        If txtName.Text.Trim.Length = 0 Then
            ShowMessageBox("You must enter a name", MsgBoxStyle.Exclamation, "Entry Error")
            txtName.Focus()
            Exit Sub
        End If

        'Save the entry to the database
        Try
            objRs = New Recordset

            With objRs

                'Get the recordset - if adding a record see if the record already exists
                .Open("SELECT * FROM [Employee] WHERE [EmpNo] = '" & txtId.Text.Replace("'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)

                'If the recordset is empty then add a new record
                If .EOF Then
                    .AddNew()

                    '...otherwise an existing record is being modified
                Else
                    ' A match while adding means the id is taken; the recordset is closed and the
                    ' form stays open so another id can be entered.
                    If m_bAdding Then
                        ShowMessageBox("This id is already exists", MsgBoxStyle.Exclamation, "Id error")
                        txtId.Focus()
                        .Close()
                        Exit Sub
                    Else
                        .Edit()
                    End If
                End If

                'Update the recordset
                .Fields("EmpNo").Value = txtId.Text
                .Fields("EmpName").Value = txtName.Text
                ' Active saves 0 and inactive saves -1, matching how Modify reads the flag;
                ' Unassign is set to Y on every save.
                If chkActive.Checked = True Then
                    .Fields("Inactive").Value = 0
                Else
                    .Fields("Inactive").Value = -1
                End If
                .Fields("Unassign").Value = "Y"
                .Update()
                .Close()

            End With
        Catch Excep As Exception
            ShowMessageBox("Error saving Non-Tech Dispatch Column.  Error:" & Excep.Message, MsgBoxStyle.Critical, "Non-Tech Dispatch Column Save Error")
            Exit Sub
        End Try
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtId_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtId.Validating
        ' Turns the entry into a number of at least four digits: 12 becomes 0012, 12345 stays
        ' 12345, and text with no leading digits becomes 0000.
        txtId.Text = Format(Val(txtId.Text), "0000")
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Non-Tech Dispatch Columns")
    End Sub
End Class
