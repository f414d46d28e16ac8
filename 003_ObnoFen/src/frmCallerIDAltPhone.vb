''' <summary>
''' Lets the user edit the list of alternate caller ID phone numbers stored for one customer and
''' location. SetParameters must run before the form is shown: it stores the keys, settings and
''' connection, sets up a FlexEditList with one Phone column over the grid, and loads the saved
''' numbers, followed by a final row marked '*'. Each edited cell is reformatted and cut to at most
''' 12 characters. Save replaces all stored numbers for that customer and location with the grid
''' rows between the header and the '*' row. Cancel closes without writing.
''' </summary>
Friend Class frmCallerIDAltPhone

	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Add any initialization after the InitializeComponent() call.
		
	End Sub
	
	Private m_objFG As FlexEditList = New FlexEditList
    Private m_objProperties As ESCProperties
    Private m_szCustNo As String
    Private m_szLocNo As String

    Private m_Conn As SolveTia.DatabaseConnection

    ''' <summary>
    ''' Doubles each single quote so a value fits inside the quoted SQL literals below. For example,
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function QuoteSql(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    Public Sub SetParameters(ByVal CustNo As String, ByVal LocNo As String, ByRef PropertiesObj As ESCProperties, ByRef Connection As SolveTia.DatabaseConnection)
        m_szCustNo = CustNo
        m_szLocNo = LocNo
        m_objProperties = PropertiesObj
        m_Conn = Connection

        ' The helper is attached to the grid first, then given its only field, Phone, before it
        ' formats the grid.
        m_objFG.Grid = fg
        m_objFG.AddField("Phone", "Phone Number", 144, FlexEditList.feFieldType.feFieldText, "")
        m_objFG.FormatGrid()

        fg.ExtendLastCol = True

        Dim rsData As SolveTia.Recordset = New SolveTia.Recordset
        rsData.Open("SELECT Phone FROM CallerIDAlt WHERE CustNo = '" & QuoteSql(m_szCustNo) & "' and LocNo = '" & QuoteSql(m_szLocNo) & "' ORDER BY Phone", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        While Not rsData.EOF
            ' Each number goes into column 1 and column 0 gets a single space, which matches the
            ' save loop reading column 1.
            fg.AddItem(" " & vbTab & rsData.Fields("Phone").Value)
            rsData.MoveNext()
        End While
        rsData.Close()
        ' The '*' row always comes after the loaded numbers, and Save stops one row before it.
        fg.AddItem("*")
    End Sub

	
	Private Sub fg_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg.AfterEdit
		Dim sPhone As String
		
		' The edited cell is formatted with the shared settings, cut to its first 12 characters,
		' and written back before the helper's own after-edit handling runs. For example, a
		' 14-character result keeps only its first 12 characters.
		sPhone = fg.Rows(fg.Row).Item(fg.Col)
		sPhone = StringFormatVB.FormatPhone(m_objProperties, sPhone, True)
		If sPhone.Length > 12 Then sPhone = sPhone.Substring(0, 12)
		fg.Rows(fg.Row).Item(fg.Col) = sPhone
		m_objFG.Event_AfterEdit(fg.Row, fg.Col)
	End Sub
	
	Private Sub fg_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles fg.KeyUp
		m_objFG.Event_KeyUp(eventArgs)
	End Sub
	
	Private Sub fg_OwnerDrawCell(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles fg.OwnerDrawCell
		m_objFG.Event_OwnerDrawCell(eventArgs)
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.Close()
    End Sub
	
	Private Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click
        ' Deleting first and then reinserting makes the stored set match the grid, including
        ' numbers the user removed.
        m_Conn.Execute("DELETE FROM CallerIDAlt WHERE CustNo = '" & QuoteSql(m_szCustNo) & "' and LocNo = '" & QuoteSql(m_szLocNo) & "'")
        Dim rsData As SolveTia.Recordset = New SolveTia.Recordset
        ' A static, optimistic cursor is opened so AddNew and Update can write rows. After the
        ' delete, it starts empty.
        rsData.Open("SELECT * FROM CallerIDAlt WHERE CustNo = '" & QuoteSql(m_szCustNo) & "' and LocNo = '" & QuoteSql(m_szLocNo) & "' ORDER BY Phone", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        Dim iRow As Integer
        ' The loop runs from 1 to Count - 2 to skip the header and the '*' row. With three numbers
        ' the grid has 5 rows, so iRow runs from 1 to 3.
        For iRow = 1 To fg.Rows.Count - 2
            Try
                rsData.AddNew()
                rsData.Fields("CustNo").Value = m_szCustNo
                rsData.Fields("LocNo").Value = m_szLocNo
                rsData.Fields("Phone").Value = fg.Rows(iRow).Item(1)
                Try
                    ' When a row's Update fails, that row is cancelled so the recordset can take
                    ' the next AddNew, and the loop goes on with the remaining rows.
                    rsData.Update()
                Catch exc As Exception
                    rsData.CancelUpdate()
                End Try
            Catch exc As Exception
            End Try
        Next iRow
        rsData.Close()
		Me.Close()
	End Sub
	
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		modShowHelp.ShowHelp("Manage Caller ID Alt Phone Numbers")
	End Sub
End Class
