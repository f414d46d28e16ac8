' Lets a user pick a customer, list that customer's receivable checks and credits from the RecLed
' ledger, and cancel one selected entry through a Receivables object. The caller must call
' SetConnection, SetProperties, SetLogonName and SetLogonDate before showing the form, because
' Load reads the properties' connection and the logon name, and each cancel converts the stored
' logon date with CDate. The Load and Activated handlers share _hasPrivilege to refuse the form to
' users without the cancel privilege. After every cancel attempt that reaches the grid selection,
' both grids are re-queried, so they always mirror the ledger.
Option Strict Off
Option Explicit On

Imports ADODB

Friend Class frmReceivableCancel
	Inherits System.Windows.Forms.Form

	Private m_objConn As SolveTia.DatabaseConnection = Nothing
	Private m_objProperties As DorteRio = Nothing
	Private m_szLogonName As String = ""
	Private m_szLogonDate As String = ""
	''' <summary>
	''' Set to True only after the privilege check in Load passes; when the check fails Load exits
	''' early, so the Activated handler sees False and closes the form.
	''' </summary>
	Private _hasPrivilege As Boolean = False

	Public Sub SetConnection(ByRef objConn As SolveTia.DatabaseConnection)
		m_objConn = objConn
	End Sub

	''' <summary>
	''' Hands the properties to the customer box and limits its autofill search to customers only.
	''' </summary>
	Public Sub SetProperties(ByRef objProp As DorteRio)
		m_objProperties = objProp
		txtCustNo.SetProperties(objProp)
		txtCustNo.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerOnly
	End Sub

	Public Sub SetLogonName(ByVal szName As String)
		m_szLogonName = szName
	End Sub

	Public Sub SetLogonDate(ByVal szDate As String)
		m_szLogonDate = szDate
	End Sub

	''' <summary>
	''' Setting this before the form is shown makes Load fill the address and grids for that
	''' customer.
	''' </summary>
	Public Property CustNo() As String
		Get
			Return txtCustNo.Value
		End Get
		Set(ByVal value As String)
			txtCustNo.Value = value
		End Set
	End Property

	Private Sub frmReceivableCancel_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		If _hasPrivilege = False Then
			Me.Close()
		End If
	End Sub

	''' <summary>
	''' The privilege check runs before any grid setup, so a refused user never triggers a query; 21
	''' is the default row height for both grids.
	''' </summary>
	Private Sub frmReceivableCancel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If CheckPrivilege(m_objProperties.ConnectionObject, m_szLogonName, "Cancel Payments/Credits", False) = False Then
			Exit Sub
		End If

		_hasPrivilege = True

		gridCheck.Rows.DefaultSize = 21
		gridCredit.Rows.DefaultSize = 21

		LoadScreen()
	End Sub

	''' <summary>
	''' With an empty customer number the address frame and grids are left as they are.
	''' </summary>
	Private Sub LoadScreen()
		If Not String.IsNullOrEmpty(txtCustNo.Value) Then
			FillShippingAddress()
			RefreshGrids()
		End If
	End Sub

	Private Sub FillShippingAddress()
		objAddressFrame.SetConnection(m_objConn)
		objAddressFrame.Fill(txtCustNo.Value, False)
	End Sub

	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		ShowHelp("Cancel Payments Credits")
	End Sub

	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		' initialize the form
		objAddressFrame.Clear()

		' make sure the grids are empty.
		gridCheck.Rows.Count = 1
		' A row count of 1 keeps only row 0, which the cancel routines skip by requiring Row > 0.
		gridCredit.Rows.Count = 1

		txtCustNo.Text = ""
		txtCustNo.Focus()
	End Sub

	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		'  Close the current form.
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

		' Message 256 is the Windows key-down message, and 27 is the Escape key code. The F1
		' branch shows help and then reaches Return False, so the key is not marked as handled.
		If m.Msg = 256 And m.WParam.ToInt32 = 27 Then
			'if escape is pressed
			Me.DialogResult = Windows.Forms.DialogResult.Cancel
			Me.Close()
			Return True
		ElseIf m.Msg = 256 And m.WParam.ToInt32 = Keys.F1 Then
			ShowHelp("Cancel Payments Credits")
		Else
			Return Me.ProcessKeyEventArgs(m)
		End If

		Return False

	End Function

	''' <summary>
	''' Checks are Source 'R' rows of Type X, R or A, summed per check number and date. Credits are
	''' Types C or T, summed per invoice and date. Both lists are sorted newest first. Single quotes
	''' in the customer number are doubled, so AB'1 becomes AB''1 inside the literal. Columns are
	''' number, short date, and amount in N2 format.
	''' </summary>
	Private Sub RefreshGrids()
		' Fill the check and credit grids.
		Dim rsCheck As New SolveTia.Recordset
		Dim rsCredit As New SolveTia.Recordset

		' Make sure the grids are empty
		gridCheck.Rows.Count = 1
		gridCredit.Rows.Count = 1

		If Len(txtCustNo.Value) > 0 Then
			With rsCheck
				.Open("SELECT CkNo, CkDate, SUM(Amount) AS Amount " & _
					  "FROM RecLed " & _
					  "WHERE CustNo = '" & Replace(txtCustNo.Value, "'", "''") & "' and Source = 'R' and ([Type] = 'X' or [Type] = 'R' or [Type] = 'A') " & _
					  "GROUP BY CkDate, CkNo " & _
					  "ORDER BY CkDate DESC, CkNo", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Do While Not .EOF
					gridCheck.AddItem(.Fields("ckno").Value & vbTab & _
									  Format(.Fields("ckdate").Value, "short date") & vbTab & _
									  Format(.Fields("amount").Value, "N2"))
					.MoveNext()
				Loop
				.Close()
			End With

			With rsCredit
				.Open("SELECT Invoice, CkDate, SUM(Amount) AS Amount " & _
					  "FROM RecLed " & _
					  "WHERE CustNo = '" & Replace(txtCustNo.Value, "'", "''") & "' and Source = 'R' and ([Type] = 'C' or [Type] = 'T') " & _
					  "GROUP BY CkDate, Invoice " & _
					  "ORDER BY CkDate DESC, Invoice", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				Do While Not .EOF
					gridCredit.AddItem(.Fields("Invoice").Value & vbTab & _
									   Format(.Fields("ckdate").Value, "short date") & vbTab & _
									   Format(.Fields("amount").Value, "N2"))
					.MoveNext()
				Loop
				.Close()
			End With
		End If
	End Sub

	Private Sub cmdCancelCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelCheck.Click
		CancelCheck()
	End Sub

	Private Sub cmdCancelCredit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelCredit.Click
		CancelCredit()
	End Sub

	''' <summary>
	''' Column 0 holds the check number and column 1 the formatted date. Under Option Strict Off
	''' that date is converted back to a Date, and the check number and date are passed on to
	''' identify the check to cancel. Answering No exits before Receivables is given any connection.
	''' </summary>
	Private Sub CancelCheck()
		Dim objReceivable As Receivables

		objReceivable = New Receivables
		If gridCheck.Row > 0 Then
			Dim ckno As String = gridCheck.Item(gridCheck.Row, 0)
			If Trim(ckno) = "" Then
				Exit Sub
			End If

			Dim ckdate As Date = gridCheck.Item(gridCheck.Row, 1)

			If ShowMessageBox("Cancel Check " & RTrim(ckno) & " on " & Format(ckdate, "short date") & vbCrLf & "Are you Sure?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.No Then
				Exit Sub
			End If
			With objReceivable
				.SetConnection(m_objConn)
				.SetProperties(m_objProperties)
				' CDate raises an exception if the string passed to SetLogonDate is not a
				' recognizable date.
				.LogonDate = CDate(m_szLogonDate)
				.CurrentUser = m_szLogonName
				' On failure, the Receivables object's ErrorDescription is shown, and the grids
				' are refreshed anyway.
				If .CancelCheck(txtCustNo.Value, ckno, ckdate) = False Then
					ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error cancelling check")
				End If
			End With
		End If
		objReceivable.Dispose()
		objReceivable = Nothing
		txtCustNo.Focus()
		RefreshGrids()
	End Sub

	''' <summary>
	''' Same flow as CancelCheck but on the credit grid, identifying the entry by invoice and date
	''' and calling CancelCredit.
	''' </summary>
	Private Sub CancelCredit()
		Dim objReceivable As Receivables

		objReceivable = New Receivables
		If gridCredit.Row > 0 Then
			Dim invoice As String = gridCredit.Item(gridCredit.Row, 0)
			If Trim(invoice) = "" Then
				Exit Sub
			End If

			Dim ckdate As Date = gridCredit.Item(gridCredit.Row, 1)

			If ShowMessageBox("Cancel credit for invoice " & RTrim(invoice) & " on " & Format(ckdate, "short date") & vbCrLf & "Are you Sure?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.No Then
				Exit Sub
			End If
			With objReceivable
				.SetConnection(m_objConn)
				.SetProperties(m_objProperties)
				.LogonDate = CDate(m_szLogonDate)
				.CurrentUser = m_szLogonName
				If .CancelCredit(txtCustNo.Value, invoice, ckdate) = False Then
					ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error cancelling check")
				End If
			End With
		End If
		objReceivable.Dispose()
		objReceivable = Nothing
		txtCustNo.Focus()
		RefreshGrids()
	End Sub

	''' <summary>
	''' Double-clicking a row behaves exactly like the cancel button for that grid.
	''' </summary>
	Private Sub gridCheck_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCheck.DoubleClick
		CancelCheck()
	End Sub

	Private Sub gridCredit_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCredit.DoubleClick
		CancelCredit()
	End Sub

	''' <summary>
	''' Raised when the customer box resolves a customer; the value is stored before LoadScreen so
	''' that its non-empty test passes.
	''' </summary>
	Private Sub txtCustNo_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles txtCustNo.LoadCustomer
		gridCheck.Focus()
		txtCustNo.Value = szCustomer
		LoadScreen()
	End Sub
End Class
