''' <summary>
''' Dialog that adds or edits one row of the PriceBk table. Callers first call AddNew or Modify,
''' which bind the connection and set the mode, and then show the form. btnOK writes Bk and BkDesc,
''' and the form closes with OK.
''' </summary>
Friend Class frmPriceBook
	Inherits System.Windows.Forms.Form
	
	Private m_objConn As SolveTia.DatabaseConnection
	Private m_bAddMode As Boolean = False
	
	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp("Enter Salesman Price Books")
	End Sub
	
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim rs As New SolveTia.Recordset
		With rs
			If txtPriceBook.TextLength = 0 Then
				ShowMessageBox("You must provide a name for the Price Book.", MsgBoxStyle.Critical, "Error")
				txtPriceBook.Focus()
				Exit Sub
			End If
			If .State <> 0 Then .Close()
			.Open("SELECT * FROM PriceBk WHERE Bk = '" & SQLStr(txtPriceBook.Text) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
			' When no row has this name, a new one is inserted. When a row exists, Add mode
			' rejects it as a duplicate, and Modify mode edits that row instead.
			If .EOF Then
				.AddNew()
			Else
				If m_bAddMode Then
					ShowMessageBox("There is already a price book with that name", MsgBoxStyle.Exclamation, "Error")
					.Close()
					Exit Sub
				Else
					.Edit()
				End If
			End If
			.Fields("Bk").Value = txtPriceBook.Text.Trim
			.Fields("BkDesc").Value = txtDescription.Text.Trim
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
	
	Public Sub AddNew(ByRef Conn As SolveTia.DatabaseConnection)
		Me.Text = "Add New Price Book"
		m_objConn = Conn
		m_bAddMode = True
		txtDescription.Text = ""
		txtPriceBook.Text = ""
		txtPriceBook.ReadOnly = False
		txtPriceBook.TabStop = True
	End Sub
	
	Public Sub Modify(ByRef Conn As SolveTia.DatabaseConnection, ByVal Code As String)
		Dim rs As New SolveTia.Recordset
		Me.Text = "Edit " & Code
		m_objConn = Conn
		m_bAddMode = False
		' Bk is the lookup key, so it is locked while editing. That way btnOK finds and updates
		' the same row that was loaded here.
		txtPriceBook.ReadOnly = True
		txtPriceBook.TabStop = False
		With rs
			' A read-only, forward-only cursor is enough here because this only loads the current
			' values into the text boxes.
			.Open("SELECT * FROM PriceBk WHERE Bk = '" & SQLStr(Code) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
			txtDescription.Text = .Fields("BkDesc").Value.ToString.Trim
			txtPriceBook.Text = .Fields("Bk").Value.ToString.Trim
		End With
		rs.Close()
	End Sub
End Class
