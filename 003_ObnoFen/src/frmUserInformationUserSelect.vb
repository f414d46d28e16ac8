' Dialog for choosing another user whose security settings serve as a basis. The caller sets User
' and calls SetConnection before the form loads, since Load builds the combo's query from User;
' after an OK result the choice is read from SelectedUser.
Imports SolveTia

Friend Class frmUserInformationUserSelect

    Private m_szUser As String = ""

    Public Property User() As String
        Get
            Return m_szUser
        End Get
        Set(value As String)
            m_szUser = value
        End Set
    End Property

    Public Property SelectedUser() As String
        Get
            Return cbUser.Value
        End Get
        Set(value As String)
            cbUser.Value = value
        End Set
    End Property

    Public Sub SetConnection(ByVal objConn As DatabaseConnection)
        cbUser.SetConnection(objConn)
    End Sub

    Private Sub frmUserInformationUserSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list leaves out the current user and ADMIN. Quotes are doubled so a name such as
        ' O'Neil becomes O''Neil and stays inside the SQL literal.
        cbUser.FillNameValue("SELECT [User] as [Name], [User] AS [Value], 0 AS Inactive FROM [Users] WHERE [User] <> '" & Replace(m_szUser, "'", "''") & "' and [User] <> 'ADMIN' ORDER BY [User]", True, False)
    End Sub

    Private Sub cmcOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmcOK.Click
        ' With nothing selected, the dialog stays open and focus returns to the list.
        If cbUser.Value Is Nothing Then
            ShowMessageBox("You must select a user to base the sercurity settings on.", MsgBoxStyle.Exclamation, "Selection Error")
            cbUser.Focus()
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub


    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Setup Users")
    End Sub
End Class
