' Dialog for entering a new chart-of-accounts entry. SetProperties keeps the properties object,
' fills the category combo from AcctCat and the existing-accounts list from COA, and clears the
' account box. Add requires a non-blank account number and a category, and rejects a number that
' already has a COA row. Only after those checks does it clear the cancelled flag and close with
' OK. Cancel closes with Cancel and leaves the flag True.
Option Strict Off
Option Explicit On
Imports SolveTia
Partial Friend Class frmQBWizAddQBAcct
	Inherits System.Windows.Forms.Form
	'local variable(s) to hold property value(s)
	Private m_bCancelled As Boolean = True
	Private m_objProperties As ESCProperties = Nothing
	Public Sub SetProperties(ByRef obj As ESCProperties)
		Dim r As Recordset
		Dim rExisting As Recordset
		m_objProperties = obj
		r = New Recordset
		rExisting = New Recordset
        ' Resetting here means a reused form reports cancelled unless Add succeeds again.
        m_bCancelled = True
        With r
            .Open("SELECT [ID], [Desc] FROM AcctCat ORDER BY [ID]", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                ' Each item is the ID, a space, then the description, which Category reads back by
                ' its first two characters.
                cboCat.Items.Add(.Fields("ID").Value & " " & .Fields("Desc").Value)
                .MoveNext()
            Loop
            .Close()
        End With
        With rExisting
            .Open("SELECT Account, [Desc] FROM COA ORDER BY Account", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                lstExisting.Items.Add(.Fields("Account").Value & " " & .Fields("Desc").Value)
                .MoveNext()
            Loop
            .Close()
        End With
        txtAccount.Text = ""
    End Sub
    Public ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = m_bCancelled
        End Get
    End Property
    Public Property Account() As String
        Get
            Account = txtAccount.Text
        End Get
        Set(ByVal Value As String)
            txtAccount.Text = Value
        End Set
    End Property
	Public Sub SetDesc(ByVal Desc As String)
		txtDesc.Text = Desc
	End Sub
	Public Property Category() As String
		Get
			' For an item "10 Assets" this gives "10". A one-character ID such as "5 Cash" gives
			' "5 " with the trailing space.
			Category = Mid(cboCat.Text, 1, 2)
		End Get
		Set(ByVal Value As String)
			Dim s As String
			' Every item is checked, so the last one whose first two characters match wins. If
			' none match, the combo text is left unchanged.
			For	Each s In cboCat.Items
				If Mid(s, 1, 2) = Value Then
					cboCat.Text = s
				End If
			Next s
		End Set
	End Property
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	Handles cmdHelp.Click
		' The form's caption is what is passed to ShowHelp.
		ShowHelp(Text)
	End Sub
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	Handles cmdAdd.Click
		
		Dim r As Recordset
		r = New Recordset
		
		' RTrim makes an entry of only spaces count as blank.
		If Len(RTrim(txtAccount.Text)) = 0 Then
            ShowMessageBox("You must provide an account number.", MsgBoxStyle.Critical, "Error")
            txtAccount.Focus()
            Exit Sub
        End If
        
        ' Any text in the combo passes, including typed text that matches no item.
        If Len(cboCat.Text) = 0 Then
            ShowMessageBox("You must select a category.", MsgBoxStyle.Critical, "Error")
            cboCat.Focus()
            Exit Sub
        End If
        
        With r
            ' Check if the account exists already.
            .Open("SELECT [Account] FROM [COA] WHERE [Account] = '" & SQLStr(txtAccount.Text) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            ' Any matching row means a duplicate; the dialog stays open so the number can be
            ' changed.
            If Not .EOF Then
                ShowMessageBox("The account you specified already exists.", MsgBoxStyle.Critical, "Error")
                .Close()
                Exit Sub
            End If
            .Close()
        End With
        
        ' This is the only place the cancelled flag is cleared.
        m_bCancelled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	Handles cmdCancel.Click
        ' The cancelled flag keeps its True value, so callers see a cancel through either
        ' Cancelled or the dialog result.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
	End Sub
End Class
