' Adds or edits one row of the Warehous table, keyed by its WH column, in a modal form. AddNew
' clears the boxes and sets adding mode, while Modify loads an existing row and locks the key box.
' The OK handler checks that mode against whether the row exists before it inserts or updates. The
' key box accepts digits only and is padded to four places when it loses focus, and Inactive is
' stored as the inverse of the Active checkbox.
Imports SolveTia
Imports ADODB

''' -----------------------------------------------------------------------------
''' <summary>
'''     Warehouse Setup Dialog
''' </summary>
''' -----------------------------------------------------------------------------
Friend Class frmWarehouseSetup
    Inherits System.Windows.Forms.Form

    'database connection to use in routines
    Private m_objConn As DatabaseConnection = Nothing
    ''' <summary>
    ''' AddNew and Modify set this flag. It starts False, so if neither is called, OK treats the
    ''' entry as an edit and requires the row to exist.
    ''' </summary>
    Private m_bAdding As New Boolean
    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_objConn = Conn
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Form initialization
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub frmWarehouseSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

   
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Adding a warehouse
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub AddNew()
        m_bAdding = True
        txtWarehouse.Text = ""
        txtDescription.Text = ""
        ' A new warehouse defaults to active, which is saved as Inactive = False.
        chkActive.Checked = True
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Edit a warehouse
    ''' </summary>
    ''' <param name="szWarehouse">Warehouse to edit</param>
    ''' -----------------------------------------------------------------------------
    Public Sub Modify(ByVal szWarehouse As String)
        m_bAdding = False
        With New SolveTia.Recordset
            ' Single quotes are doubled so the value stays inside the SQL literal; for example,
            ' A'B is sent as 'A''B'. A forward-only, read-only cursor is enough because the row is
            ' only read here.
            .Open("SELECT * FROM [Warehous] WHERE [WH] = '" & Replace(szWarehouse, "'", "''") & "'", m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            ' If no row matches, the boxes keep their earlier contents and the key stays editable.
            ' A later OK then reports that the warehouse does not exist.
            If Not .EOF Then
                txtWarehouse.Text = .Fields("WH").Value
                txtDescription.Text = .Fields("Desc").Value
                chkActive.Checked = Not .Fields("Inactive").Value
                txtWarehouse.ReadOnly = True
            End If
            .Close()
        End With

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim rsWarehouse As New SolveTia.Recordset
        With rsWarehouse
            ' The key is trimmed and quoted as in Modify. A static cursor with optimistic locking
            ' lets the same recordset both test for the row and then add or change it.
            .Open("SELECT * FROM [Warehous] WHERE [WH] = '" & Replace(txtWarehouse.Text.Trim(), "'", "''") + "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)

            If m_bAdding Then
                If Not .EOF Then
                    ' Leaving without setting DialogResult keeps the dialog open so the user can
                    ' correct the number.
                    ShowMessageBox("There is already a warehouse with that number", MsgBoxStyle.Critical, "Entry Error")
                    .Close()
                    Exit Sub
                End If
                .AddNew()
            Else
                If .EOF Then
                    ShowMessageBox("There isn't a warehouse with that number", MsgBoxStyle.Critical, "Entry Error")
                    .Close()
                    Exit Sub
                End If
                .Edit()
            End If
            ' In edit mode the row was found with this same trimmed key, so the value written back
            ' does not change it.
            .Fields("WH").Value = txtWarehouse.Text.Trim()
            .Fields("Desc").Value = txtDescription.Text.Trim()
            .Fields("Inactive").Value = Not chkActive.Checked
            .Update()
            .Close()
        End With
        ' Setting OK here is what makes the wrapper's ShowForm return True.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Show HELP for this screen
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Warehouse Setup")
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Proper string check first character uppercase, rest lower case
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub txtDescription_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescription.KeyPress
        Properstring(sender, e, False)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Only allow 0 to 9 characters
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub txtWarehouse_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWarehouse.KeyPress
        ' Character 8 is backspace and is let through. Any other key outside '0' to '9' is
        ' discarded by marking it handled.
        If AscW(e.KeyChar) <> 8 Then
            If e.KeyChar < Chr(48) Or e.KeyChar > Chr(57) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Format number 0000
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub txtWarehouse_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarehouse.Leave
        ' Val reads the leading number and Format pads it to at least four digits: empty gives
        ' 0000, 7 gives 0007, and 12345 stays 12345.
        txtWarehouse.Text = Format(Val(txtWarehouse.Text), "0000")
    End Sub
End Class
