' Modal grid editor for the custom field definitions of one table, stored in CustFlds with one
' record per field number from 1 to FieldCount. Each record holds a label plus up to twenty list
' values. On load, one query per field number fills a grid row. On save, each grid row is written
' back, updating the record or adding it, then the CustFlds update flag is set and the form closes
' with OK. While editing, text is trimmed to length limits, and the Delete and Insert keys shift
' list cells sideways within a row.
Option Strict Off
Option Explicit On
Imports SolveTia
Friend Class frmCustomDefine
	Inherits System.Windows.Forms.Form
	Private m_szTableName As String = ""
	Private m_iFieldCount As Integer = 0
	Private m_objConnection As DatabaseConnection = Nothing
	
	Public Property Connection() As DatabaseConnection
		Get
			Connection = m_objConnection
		End Get
		Set(ByVal Newval As DatabaseConnection)
			m_objConnection = Newval
		End Set
	End Property
	
	Public Property TableName() As String
		Get
			TableName = m_szTableName
		End Get
		Set(ByVal Newval As String)
			m_szTableName = Newval
		End Set
	End Property
	
	Public Property FieldCount() As Integer
		Get
			FieldCount = m_iFieldCount
		End Get
		Set(ByVal Newval As Integer)
			m_iFieldCount = Newval
		End Set
	End Property
	
	Public Property Warning() As String
		Get
			Warning = lblWarning.Text
		End Get
		Set(ByVal Newval As String)
			' Setting any warning also reveals the label, so the form shows it when it opens.
			lblWarning.Visible = True
			lblWarning.Text = Newval
		End Set
	End Property
	
	Private Sub frmCustomDefine_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Init()
	End Sub
	
	Private Sub Init()
		With fg
			' Row 0 is the header, so the grid keeps one row per field number; for example, a
			' FieldCount of 5 gives 6 rows, numbered 1 to 5.
			.Rows.Count = m_iFieldCount + 1
			Dim i As Integer
			Dim l_rsCustFlds As Recordset
			For i = 1 To m_iFieldCount
				' Column 0 holds the field number; column 1 holds the label; columns 2 to 21 hold
				' List1 to List20, so each grid column is the list index plus one.
				.Item(i, 0) = i
				l_rsCustFlds = New Recordset
				' The table name goes through SQLStr before it is placed inside quotes, and the
				' connection must already be set before the form loads.
				l_rsCustFlds.Open("SELECT * FROM CustFlds WHERE TblName = '" & SQLStr(m_szTableName) & "' and FldNum = " & CStr(i), m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
				' When no record exists for this field number, the grid row keeps only its number
				' in column 0.
				If Not l_rsCustFlds.EOF Then
					.Item(i, 1) = l_rsCustFlds.Fields("FldLabel").Value
					.Item(i, 2) = l_rsCustFlds.Fields("List1").Value
					.Item(i, 3) = l_rsCustFlds.Fields("List2").Value
					.Item(i, 4) = l_rsCustFlds.Fields("List3").Value
					.Item(i, 5) = l_rsCustFlds.Fields("List4").Value
					.Item(i, 6) = l_rsCustFlds.Fields("List5").Value
					.Item(i, 7) = l_rsCustFlds.Fields("List6").Value
					.Item(i, 8) = l_rsCustFlds.Fields("List7").Value
					.Item(i, 9) = l_rsCustFlds.Fields("List8").Value
					.Item(i, 10) = l_rsCustFlds.Fields("List9").Value
					.Item(i, 11) = l_rsCustFlds.Fields("List10").Value
					.Item(i, 12) = l_rsCustFlds.Fields("List11").Value
					.Item(i, 13) = l_rsCustFlds.Fields("List12").Value
					.Item(i, 14) = l_rsCustFlds.Fields("List13").Value
					.Item(i, 15) = l_rsCustFlds.Fields("List14").Value
					.Item(i, 16) = l_rsCustFlds.Fields("List15").Value
					.Item(i, 17) = l_rsCustFlds.Fields("List16").Value
					.Item(i, 18) = l_rsCustFlds.Fields("List17").Value
					.Item(i, 19) = l_rsCustFlds.Fields("List18").Value
					.Item(i, 20) = l_rsCustFlds.Fields("List19").Value
					.Item(i, 21) = l_rsCustFlds.Fields("List20").Value
				End If
				l_rsCustFlds.Close()
				l_rsCustFlds = Nothing
			Next i
		End With
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		ShowHelp((Me.Text))
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Dim l_rsCustFlds As Recordset
		l_rsCustFlds = New Recordset
		' Every field number up to FieldCount is written, so rows left blank in the grid still get
		' a record added.
		For l_iCount As Integer = 1 To m_iFieldCount
			l_rsCustFlds.Open("SELECT * FROM CustFlds WHERE TblName = '" & SQLStr(m_szTableName) & "' and FldNum = " & CStr(l_iCount), m_objConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
			If Not l_rsCustFlds.EOF Then
				l_rsCustFlds.Edit()
			Else
				l_rsCustFlds.AddNew()
			End If
			' Both key columns are set on both the edit and the add paths, so a new record is
			' keyed the same way that Init looks it up.
			l_rsCustFlds.Fields("TblName").Value = m_szTableName
			l_rsCustFlds.Fields("FldNum").Value = l_iCount
			l_rsCustFlds.Fields("FldLabel").Value = fg.Item(l_iCount, 1)
			l_rsCustFlds.Fields("List1").Value = fg.Item(l_iCount, 2)
			l_rsCustFlds.Fields("List2").Value = fg.Item(l_iCount, 3)
			l_rsCustFlds.Fields("List3").Value = fg.Item(l_iCount, 4)
			l_rsCustFlds.Fields("List4").Value = fg.Item(l_iCount, 5)
			l_rsCustFlds.Fields("List5").Value = fg.Item(l_iCount, 6)
			l_rsCustFlds.Fields("List6").Value = fg.Item(l_iCount, 7)
			l_rsCustFlds.Fields("List7").Value = fg.Item(l_iCount, 8)
			l_rsCustFlds.Fields("List8").Value = fg.Item(l_iCount, 9)
			l_rsCustFlds.Fields("List9").Value = fg.Item(l_iCount, 10)
			l_rsCustFlds.Fields("List10").Value = fg.Item(l_iCount, 11)
			l_rsCustFlds.Fields("List11").Value = fg.Item(l_iCount, 12)
			l_rsCustFlds.Fields("List12").Value = fg.Item(l_iCount, 13)
			l_rsCustFlds.Fields("List13").Value = fg.Item(l_iCount, 14)
			l_rsCustFlds.Fields("List14").Value = fg.Item(l_iCount, 15)
			l_rsCustFlds.Fields("List15").Value = fg.Item(l_iCount, 16)
			l_rsCustFlds.Fields("List16").Value = fg.Item(l_iCount, 17)
			l_rsCustFlds.Fields("List17").Value = fg.Item(l_iCount, 18)
			l_rsCustFlds.Fields("List18").Value = fg.Item(l_iCount, 19)
			l_rsCustFlds.Fields("List19").Value = fg.Item(l_iCount, 20)
			l_rsCustFlds.Fields("List20").Value = fg.Item(l_iCount, 21)
			l_rsCustFlds.Update()
			' The same Recordset object is reopened for the next field number, so it has to be
			' closed here first.
			l_rsCustFlds.Close()
		Next l_iCount
		l_rsCustFlds = Nothing
		' The flag is raised only after all rows have been written.
		SetUpdateFlag(m_objConnection, IntegrationUpdateFlags.eTables.CustFlds)
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub fg_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg.AfterEdit
		Dim szCol As String
		szCol = fg.Cols(eventArgs.Col).Name
		' Labels are capped at 20 characters and list values at 40; for example, a 45-character
		' entry in column 3 keeps its first 40. Column 0 is never trimmed.
		If eventArgs.Col = 1 Then
			If Len(fg.Item(eventArgs.Row, szCol)) > 20 Then fg.Item(eventArgs.Row, szCol) = Mid(fg.Item(eventArgs.Row, szCol), 1, 20)
		ElseIf eventArgs.Col > 1 Then 
			If Len(fg.Item(eventArgs.Row, szCol)) > 40 Then fg.Item(eventArgs.Row, szCol) = Mid(fg.Item(eventArgs.Row, szCol), 1, 40)
		End If
	End Sub
	
	Private Sub fg_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles fg.KeyDown
		If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
			' In the label column, Delete asks for confirmation and then blanks columns 1 to 21,
			' while the field number in column 0 stays.
			If fg.Col = 1 Then
				If ShowMessageBox("Are you sure you wish to delete this custom field?", MsgBoxStyle.YesNo, "Delete Field") = MsgBoxResult.Yes Then
					For i As Integer = 1 To 21
                        fg.Item(fg.Row, i) = ""
					Next i
				End If
			Else
                fg.Text = ""
				' In a list column, the cells to the right move left by one and column 21 is
				' blanked; for example, deleting at column 4 moves column 5 into 4 and so on, up
				' to column 21 into 20.
				If fg.Col > 1 Then
					For i As Integer = fg.Col + 1 To 21
                        fg.Item(fg.Row, i - 1) = fg.Item(fg.Row, i)
					Next i
                    fg.Item(fg.Row, 21) = ""
				End If
			End If
		ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.Insert Then 
			With fg
				' Insert works from column 20 down to the current column, moving each value one
				' place right and dropping the value in column 21; for example, at column 3,
				' column 20 moves to 21, and so on down to column 3 moving to 4, and then column 3
				' is blanked.
				For i As Integer = 20 To .Col Step -1
                    .Item(.Row, i + 1) = .Item(.Row, i)
				Next i
                .Text = ""
			End With
		End If
	End Sub
	
	Private Sub fg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fg.Click
	End Sub
	
	Private Sub fg_KeyPressEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles fg.KeyPressEdit
		ProperString(fg, eventArgs, True)
	End Sub
End Class
