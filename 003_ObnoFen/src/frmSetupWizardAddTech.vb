' Dialog that collects a tech number and first and last name for the setup wizard, which callers
' read and write through the properties. OK succeeds only when all three fields are filled and, if
' ParentListBox was set beforehand, no item in that list already has the number.
Imports VB = Microsoft.VisualBasic

Friend Class frmSetupWizardAddTech

	''' <summary>
	''' Left Nothing, the duplicate-number check in cmdOK_Click is skipped.
	''' </summary>
	Private m_objListBox As ListBox = Nothing

#Region " Properties "
	Public Property TechNumber() As String
		Get
			Return txtTechNumber.Text
		End Get
		Set(value As String)
			txtTechNumber.Text = value
		End Set
	End Property

	Public Property FirstName() As String
		Get
			Return txtFirst.Text
		End Get
		Set(value As String)
			txtFirst.Text = value
		End Set
	End Property

	Public Property LastName() As String
		Get
			Return txtLast.Text
		End Get
		Set(value As String)
			txtLast.Text = value
		End Set
	End Property

	Public Property ParentListBox() As ListBox
		Get
			Return m_objListBox
		End Get
		Set(value As ListBox)
			m_objListBox = value
		End Set
	End Property
#End Region

	Private Sub frmSetupWizardAddTech_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

	End Sub

	Private Sub cmdOK_Click(sender As Object, e As System.EventArgs) Handles cmdOK.Click
		' Because of Trim, a field holding only spaces counts as missing.
		If txtTechNumber.Text.Trim = "" Or txtFirst.Text.Trim = "" Or txtLast.Text.Trim = "" Then
			ShowMessageBox("Missing information - can't add tech.", MsgBoxStyle.Information, "Tech Information Error")
			txtTechNumber.Focus()
		Else
			' check to see if the tech number is in use if the list box was passed in
			If m_objListBox IsNot Nothing Then
				' Every item in the list must be a clsSetupWizardEmployee, or the loop's cast
				' fails.
				For Each objTech As ctlWizardTechs.clsSetupWizardEmployee In m_objListBox.Items
					If objTech.Tech = txtTechNumber.Text.Trim Then
						ShowMessageBox("You already have a tech using this tech number.  Please choose another.", MsgBoxStyle.Exclamation, "Tech Number Error")
						txtTechNumber.Focus()
						Exit Sub
					End If
				Next
			End If
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Me.Close()
		End If
	End Sub

	Private Sub txtFirst_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFirst.KeyPress
		Properstring(sender, e, False)
	End Sub

	Private Sub txtLast_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtLast.KeyPress
		Properstring(sender, e, False)
	End Sub

	Private Sub txtTechNumber_LostFocus(sender As Object, e As System.EventArgs) Handles txtTechNumber.LostFocus
		If txtTechNumber.Text.Trim <> "" Then
			' Val reads leading digits and pads them to four, so "12" and "12ab" both become
			' "0012", while "abc" gives "0000" and focus returns here.
			txtTechNumber.Text = Format(Val(txtTechNumber.Text), "0000")
			If txtTechNumber.Text = "0000" Then txtTechNumber.Focus()
		End If
	End Sub
End Class
