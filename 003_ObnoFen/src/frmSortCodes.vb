' Adds or edits one SortMast row, which holds a code and a description. Callers choose the mode by
' calling AddNew or Modify before showing the form, and both store the connection that OK uses
' later. OK looks up the code, inserts it when absent, refuses a duplicate in add mode and
' otherwise edits the existing row, then closes with DialogResult OK.
Imports VB = Microsoft.VisualBasic
Imports SolveTia

Friend Class frmSortCodes
    Inherits System.Windows.Forms.Form

    Dim m_objConn As DatabaseConnection
    ''' <summary>
    ''' True makes OK refuse a code that already exists, while false lets OK update the row it
    ''' finds.
    ''' </summary>
    Dim m_bAddMode As Boolean = False


    Private Sub frmSortCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp("Enter Sort Codes")
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim objRs As New Recordset

        If txtSortCode.TextLength = 0 Then
            ShowMessageBox("You must provide a name for the sort code.", MsgBoxStyle.Critical, "Error")
            txtSortCode.Focus()
            ' Returns without closing, so the user can enter a code.
            Return
        End If

        With objRs
            If .State Then .Close()
            ' A static cursor with optimistic locking lets the same recordset either add the row
            ' or edit it.
            .Open(String.Concat("SELECT * FROM SortMast WHERE Code = '", SQLStr(txtSortCode.Text), "'"), m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            ' No matching row means the code is new, so a row is added in either mode.
            If .EOF Then
                .AddNew()
            Else
                If m_bAddMode Then
                    ShowMessageBox("There is already a code with that name", MsgBoxStyle.Exclamation, "Error")
                    .Close()
                    Return
                Else
                    .Edit()
                End If
            End If
            .Fields("Code").Value = txtSortCode.Text.Trim
            .Fields("Desc").Value = txtDescription.Text.Trim
            .Update()
            .Close()
        End With

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Public Sub AddNew(ByRef Conn As DatabaseConnection)

        Me.Text = "Add New Sort Code"
        m_objConn = Conn
        m_bAddMode = True
        txtDescription.Text = ""
        txtSortCode.Text = ""
        txtSortCode.ReadOnly = False
        txtSortCode.TabStop = True

    End Sub


    Public Sub Modify(ByRef Conn As DatabaseConnection, ByVal Code As String)

        Dim objRs As New Recordset

        Me.Text = "Edit " & Code
        m_objConn = Conn
        m_bAddMode = False
        ' In edit mode the code cannot be changed, so OK finds the same row that was loaded here.
        txtSortCode.ReadOnly = True
        txtSortCode.TabStop = False
        With objRs
            .Open(String.Concat("SELECT * FROM SortMast WHERE Code = '", SQLStr(Code), "'"), m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            txtDescription.Text = .Fields("Desc").Value.ToString.Trim
            txtSortCode.Text = .Fields("Code").Value.ToString.Trim
        End With
        objRs.Close()

    End Sub

End Class
