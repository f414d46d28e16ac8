' Edits one user account together with that user's security rights. The setup calls pass the
' connection on to the technician combo and the properties on to m_Security. AddNew or Modify then
' fill the fields and call LoadSecurity, which builds a group, category and item tree from
' m_Security and ties each item node to its UserSecurity.Item. Checking a parent node cascades
' down to its children. OK validates the fields and saves the UserInfo. It then writes each item
' node's check back into its Item through ReadChecks and saves m_Security under the saved user
' name.
Imports SolveTia

''' <summary>
''' Adds or edits one user: name, password, the technician the user logs on as, and the security
''' rights (the groups, categories and items of UserSecurity, checked when granted). Call
''' SetConnection, SetProperties and SetCompany, then AddNew or Modify, before showing it; OK saves
''' the user (UserInfo) and the rights (UserSecurity) and closes with DialogResult.OK.
''' </summary>
Friend Class frmUserInformation
    Inherits System.Windows.Forms.Form

    Private m_objConn As DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_objCompany As WelnoRix = Nothing
    ''' <summary>
    ''' One UserSecurity serves the whole dialog: LoadSecurity reloads it and btnOK saves it. Rights
    ''' copied from another user are therefore saved under this user.
    ''' </summary>
    Private m_Security As New UserSecurity
    ' The user being edited; empty for a new one.
    Private m_szUser As String = ""

    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_objConn = Conn
        ' The combo needs the connection before FillTechs runs its query.
        cbTech.SetConnection(Conn)
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProperties = Prop
        m_Security.SetProperties(Prop)
    End Sub

    Public Sub SetCompany(ByRef Company As WelnoRix)
        m_objCompany = Company
    End Sub

    Public Sub AddNew()
        Me.Text = "Add New User"
        m_szUser = ""
        txtUser.ReadOnly = False
        FillTechs()
        ' Rights for an empty user name form the starting tree for a new user.
        LoadSecurity("")
    End Sub

    Public Sub Modify(ByVal User As String)
        Me.Text = "Edit " & User
        m_szUser = User
        Dim objUser As New UserInfo
        objUser.SetProperties(m_objProperties)
        FillTechs()
        ' If the load fails, no message is shown and the fields keep what they held, but m_szUser
        ' is still set to User.
        If objUser.Load(User) Then
            txtUser.Text = objUser.User
            txtPassword.Text = objUser.Password
            txtConfirm.Text = objUser.Password
            cbTech.Value = objUser.TechNo
        End If
        ' UserInfo refuses a change of name, so the name is fixed while editing.
        txtUser.ReadOnly = True
        txtUser.TabStop = False
        LoadSecurity(User)
    End Sub

    Private Sub FillTechs()
        cbTech.FillNameValue("SELECT [EmpName] as [Name], [EmpNo] as [Value], Inactive FROM Employee ORDER BY EmpName", True, False)
    End Sub

    ''' <summary>Reads the user's rights and shows them as a tree of check boxes.</summary>
    Private Sub LoadSecurity(ByVal User As String)
        ' On failure the tree keeps its previous nodes and checks.
        If Not m_Security.Load(User) Then
            ShowMessageBox(m_Security.ErrorMessage, MsgBoxStyle.Critical, "Error")
            Return
        End If
        tvSecurity.BeginUpdate()
        tvSecurity.Nodes.Clear()
        For Each oGroup As UserSecurity.Group In m_Security.Groups
            ' Hidden groups and categories get no nodes, so ReadChecks never touches their items
            ' and they are saved as Load left them.
            If Not oGroup.Visible Then Continue For
            Dim nGroup As System.Windows.Forms.TreeNode = tvSecurity.Nodes.Add(oGroup.Name)
            For Each oCategory As UserSecurity.Category In oGroup.Categories
                If Not oCategory.Visible Then Continue For
                Dim nCategory As System.Windows.Forms.TreeNode = nGroup.Nodes.Add(oCategory.Name)
                For Each oItem As UserSecurity.Item In oCategory.Items
                    Dim nItem As System.Windows.Forms.TreeNode = nCategory.Nodes.Add(oItem.Name)
                    ' The Tag is how ReadChecks finds the Item again; group and category nodes
                    ' have no Tag.
                    nItem.Tag = oItem
                    nItem.Checked = oItem.IsEnabled
                Next
                ' A parent shows as checked only when every child is checked. This assignment
                ' raises AfterCheck with action Unknown, which is ignored, so the items under it
                ' are not overwritten.
                nCategory.Checked = AllChecked(nCategory)
            Next
            nGroup.Checked = AllChecked(nGroup)
        Next
        tvSecurity.EndUpdate()
    End Sub

    Private Function AllChecked(ByVal Node As System.Windows.Forms.TreeNode) As Boolean
        ' A node with no children counts as unchecked, so an empty category shows clear.
        If Node.Nodes.Count = 0 Then Return False
        For Each n As System.Windows.Forms.TreeNode In Node.Nodes
            If Not n.Checked Then Return False
        Next
        Return True
    End Function

    ''' <summary>Checking a group or category checks (or clears) everything under it.</summary>
    Private Sub tvSecurity_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSecurity.AfterCheck
        ' Changes made in code, here and in SetChildren, arrive with action Unknown. Returning
        ' stops the cascade from rerunning for each child. Clearing one item does not update its
        ' parents, but only item checks are saved.
        If e.Action = System.Windows.Forms.TreeViewAction.Unknown Then Return
        SetChildren(e.Node, e.Node.Checked)
    End Sub

    Private Sub SetChildren(ByVal Node As System.Windows.Forms.TreeNode, ByVal Checked As Boolean)
        For Each n As System.Windows.Forms.TreeNode In Node.Nodes
            n.Checked = Checked
            ' The recursion reaches the items when a whole group is checked.
            SetChildren(n, Checked)
        Next
    End Sub

    ''' <summary>Takes the rights of another user as the starting point.</summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim frm As New frmUserInformationUserSelect
        frm.User = txtUser.Text.Trim
        frm.SetConnection(m_objConn)
        ' Cancel leaves the tree untouched. Copied rights are written only when OK succeeds.
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then LoadSecurity(frm.SelectedUser)
        frm.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtUser.Text.Trim.Length = 0 Then
            ShowMessageBox("You must enter a user name.", MsgBoxStyle.Critical, "Error")
            txtUser.Focus()
            Return
        End If
        ' The texts are compared exactly, without trimming, so a trailing space counts as a
        ' mismatch.
        If txtPassword.Text <> txtConfirm.Text Then
            ShowMessageBox("The password and its confirmation don't match.", MsgBoxStyle.Critical, "Error")
            txtConfirm.Focus()
            Return
        End If

        Dim objUser As New UserInfo
        objUser.SetProperties(m_objProperties)
        objUser.User = txtUser.Text.Trim
        objUser.Password = txtPassword.Text
        ' A combo with no technician chosen is saved as "".
        objUser.TechNo = If(cbTech.Value, "")
        ' The old name is passed, "" when adding, so SaveSafe can tell an insert from an update.
        If Not objUser.SaveSafe(m_szUser) Then
            ShowMessageBox(objUser.ErrorMessage, MsgBoxStyle.Exclamation, "Error")
            Return
        End If
        ' If the rights save below fails and OK is pressed again, SaveSafe then gets the saved
        ' name instead of "".
        m_szUser = objUser.User

        ' The checks must be copied into the Items before Save, or the old rights would be written
        ' back.
        ReadChecks(tvSecurity.Nodes)
        If Not m_Security.Save(objUser.User) Then
            ShowMessageBox(m_Security.ErrorMessage, MsgBoxStyle.Exclamation, "Error")
            Return
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ReadChecks(ByVal Nodes As System.Windows.Forms.TreeNodeCollection)
        For Each n As System.Windows.Forms.TreeNode In Nodes
            If TypeOf n.Tag Is UserSecurity.Item Then CType(n.Tag, UserSecurity.Item).IsEnabled = n.Checked
            ReadChecks(n.Nodes)
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Setup Users")
    End Sub

End Class
