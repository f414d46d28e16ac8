' Lets a user resolve a caller-ID phone number that matched no customer, either by asking the
' caller to add a new customer or by linking the number to an existing customer/location. Init
' must run before the form loads, because Load reads the stored name and phone and SelectRecords
' uses the stored connection. Load builds a browse grid over a forward-only customer/location
' query, and typing in the search box re-filters that same recordset. Choosing a row and a phone
' slot, then pressing Match, writes the number to the database and records the chosen keys. The
' caller reads ResultCode, CustNo and LocNo after the form closes.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Friend Class frmCallerIDNotFound
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set on the first Activated event so that the search box takes focus only once, not each time
    ''' the form is reactivated.
    ''' </summary>
    Private m_bActivated As Boolean = False

    Private m_objConn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Draws the customer/location grid onto pnlBrowse. It reads the CustNo and LocNo of the
    ''' current row through ColByName.
    ''' </summary>
    Private m_objBrowse As New clsBrowseList
    ''' <summary>
    ''' Shared by SelectRecords, the grid and btnMatch. It is opened once and then only re-filtered,
    ''' and it is closed either by Match or when the form closes.
    ''' </summary>
    Private m_dsBrowse As New SolveTia.Recordset

    Private m_objImages As New clsImages

    Private m_szName As String
    Private m_szPhone As String
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""

    ''' <summary>
    ''' Starts as eCancel, so closing the form any way other than Add or Match reports a cancel to
    ''' the caller.
    ''' </summary>
    Private m_eResult As ICallerIDNotFound.ResultCode = ICallerIDNotFound.ResultCode.eCancel

	Public ReadOnly Property ResultCode() As ICallerIDNotFound.ResultCode
		Get
            ResultCode = m_eResult
		End Get
	End Property

	Public ReadOnly Property CustNo() As String
		Get
            CustNo = m_szCustNo
		End Get
	End Property

	Public ReadOnly Property LocNo() As String
		Get
            LocNo = m_szLocNo
		End Get
	End Property

	''' <summary>
	''' Stores the open connection and the unmatched caller's name and phone. The form keeps the
	''' connection but never closes it.
	''' </summary>
	Public Sub Init(ByRef Conn As SolveTia.DatabaseConnection, ByVal Name As String, ByVal Phone As String)
		m_objConn = Conn
		m_szName = Name
		m_szPhone = Phone
	End Sub

	''' <summary>
	''' Moves the focus-catcher textbox off the visible area. It still takes keystrokes for the
	''' grid, because clicking the panel focuses it and its KeyDown is forwarded to the browse list.
	''' </summary>
	Private Sub frmCallerIDNotFound_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		txtFocus.Top = -100

        txtName.Text = m_szName
        txtPhone.Text = m_szPhone

        ' Seeds the search with the caller's name, so the grid starts positioned near likely
        ' matches. TextChanged does not requery here, because txtSearch is not yet the active
        ' control.
        txtSearch.Text = m_szName

		cboLabel.Text = "Alternate Phone Number"
		txtLabel.Text = ""

		With m_objBrowse
            .ImageResourceObj = m_objImages
            ' CustNo and LocNo get zero width, so they take no visible space but still hold the
            ' keys that Match and the phone tab read back.
            .AddColumn("CustNo", "CustNo", 0, "")
            .AddColumn("LocNo", "LocNo", 0, "")
            .AddColumn("LastName", "Last Name", 110, "")
            .AddColumn("FirstName", "First Name", 100, "")
            .AddColumn("LocName", "Location", 100, "")
            .AddColumn("Add1", "Address", 100, "")

            .ExtendRightColumn()

            ' The recordset must be opened before it is bound as DataSource and before
            ' FormatBrowse lays out the grid.
            Call SelectRecords()

            .SetScroll(vsBrowse)
            .SetControl(pnlBrowse)

            .DataSource = m_dsBrowse

            .UseGridlines = True
            .FormatBrowse()
            .ExtendRightColumn()
        End With

	End Sub

	''' <summary>
	''' Opens the joined query only while the recordset is closed (ADO State 0). After that it
	''' narrows the rows by changing Filter, without requerying.
	''' </summary>
	Private Sub SelectRecords()
		Dim szWhere As String

        szWhere = ""
		If (txtSearch.TextLength > 0) Then
            ' With rows sorted by LastName, a search of "Sm" keeps "Smith" and every later name
            ' but drops "Adams". An empty search leaves szWhere empty, so no condition is applied.
            szWhere = "LastName >= '" & modADOLib.SQLStr(txtSearch.Text) & "'"
		End If

        'Rebuild the recordset
        If (m_dsBrowse.State = 0) Then
            m_dsBrowse.Open("SELECT Customer.CustNo, LocNo, LastName, FirstName, LocName, Location.Add1 FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo ORDER BY LastName, LocName", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        End If
        m_dsBrowse.Filter = szWhere

	End Sub

    ''' <summary>
    ''' The grid is painted by hand, so scrolling and panel repaints both have to call Draw.
    ''' </summary>
    Private Sub vsBrowse_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles vsBrowse.ValueChanged
        m_objBrowse.Draw()
    End Sub

	Private Sub pnlBrowse_Paint(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles pnlBrowse.Paint
		m_objBrowse.Draw()
	End Sub

	Private Sub pnlBrowse_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles pnlBrowse.MouseDown
		With eventArgs
            ' Forwards the click position to the browse list, which uses it to change the current
            ' row.
            m_objBrowse.MouseDown(.Button, 0, .X, .Y)
		End With
	End Sub


	Private Sub pnlBrowse_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles pnlBrowse.Click
		txtFocus.Focus()
	End Sub

	Private Sub txtFocus_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFocus.TextChanged

	End Sub

	''' <summary>
	''' Re-filters only when the user is typing in the box. Changes made in code, such as the seed
	''' value set in Load, are ignored. The DataSource is re-assigned so the grid picks up the new
	''' filter before it redraws.
	''' </summary>
	Private Sub txtSearch_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.TextChanged
		With m_dsBrowse
			If (System.Object.ReferenceEquals(Me.ActiveControl, txtSearch)) Then
				Call SelectRecords()
                m_objBrowse.DataSource = m_dsBrowse
                m_objBrowse.Draw()
			End If
		End With
	End Sub

	Private Sub txtFocus_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtFocus.KeyDown
		With eventArgs
            ' Lets arrow and paging keys move through the grid while the hidden textbox holds
            ' focus.
            m_objBrowse.KeyDown(.KeyCode, CInt(.Shift))
		End With
	End Sub

	''' <summary>
	''' When the match tab is shown, fills in the four customer phone/label pairs and the six
	''' location phone/contact pairs for the selected row. If no row is selected, it blanks them.
	''' These boxes are also the source that cboLabel and Match compare against, so they hold data
	''' only after this tab has been visited.
	''' </summary>
	Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
		Dim szCustNo As String
		Dim szLocNo As String
        Dim rs As SolveTia.Recordset

		If sender.SelectedTab Is tabMatch Then
            If (m_objBrowse.ColByName("CustNo").Length > 0) Then
                ' An empty CustNo from the grid means no row is current.
                GroupBox1.Text = m_objBrowse.ColByName("LocName")

                szCustNo = m_objBrowse.ColByName("CustNo")
                szLocNo = m_objBrowse.ColByName("LocNo")

                rs = New SolveTia.Recordset
                rs.Open("SELECT Customer.Phone1, Customer.Phone2, Customer.Phone3, Customer.Phone4, Customer.lblPhone1, Customer.lblPhone2, Customer.lblPhone3, Customer.lblPhone4, Location.Phone1 as LocPhone1, Location.Phone2 as LocPhone2, Location.Phone3 as LocPhone3, Location.Phone4 as LocPhone4, Location.Phone5 as LocPhone5, Location.Phone6 as LocPhone6, Location.Contact, Location.Contact2, Location.Contact3, Location.Contact4, Location.Contact5, Location.Contact6 FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo WHERE Customer.CustNo = '" & modADOLib.SQLStr(szCustNo) & "' and LocNo = '" & modADOLib.SQLStr(szLocNo) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If (rs.EOF = False) Then
                    txtCustPhoneLabel1.Text = CStr(rs.Fields("lblPhone1").Value)
                    txtCustPhoneLabel2.Text = CStr(rs.Fields("lblPhone2").Value)
                    txtCustPhoneLabel3.Text = CStr(rs.Fields("lblPhone3").Value)
                    txtCustPhoneLabel4.Text = CStr(rs.Fields("lblPhone4").Value)

                    txtCustPhone1.Text = CStr(rs.Fields("Phone1").Value)
                    txtCustPhone2.Text = CStr(rs.Fields("Phone2").Value)
                    txtCustPhone3.Text = CStr(rs.Fields("Phone3").Value)
                    txtCustPhone4.Text = CStr(rs.Fields("Phone4").Value)

                    txtLocPhoneLabel1.Text = CStr(rs.Fields("Contact").Value)
                    txtLocPhoneLabel2.Text = CStr(rs.Fields("Contact2").Value)
                    txtLocPhoneLabel3.Text = CStr(rs.Fields("Contact3").Value)
                    txtLocPhoneLabel4.Text = CStr(rs.Fields("Contact4").Value)
                    txtLocPhoneLabel5.Text = CStr(rs.Fields("Contact5").Value)
                    txtLocPhoneLabel6.Text = CStr(rs.Fields("Contact6").Value)


                    txtLocPhone1.Text = CStr(rs.Fields("LocPhone1").Value)
                    txtLocPhone2.Text = CStr(rs.Fields("LocPhone2").Value)
                    txtLocPhone3.Text = CStr(rs.Fields("LocPhone3").Value)
                    txtLocPhone4.Text = CStr(rs.Fields("LocPhone4").Value)
                    txtLocPhone5.Text = CStr(rs.Fields("LocPhone5").Value)
                    txtLocPhone6.Text = CStr(rs.Fields("LocPhone6").Value)
                End If
                rs.Close()
                rs = Nothing
            Else
                GroupBox1.Text = "Phone numbers for selected customer/location"

                txtCustPhoneLabel1.Text = ""
                txtCustPhoneLabel2.Text = ""
                txtCustPhoneLabel3.Text = ""
                txtCustPhoneLabel4.Text = ""

                txtCustPhone1.Text = ""
                txtCustPhone2.Text = ""
                txtCustPhone3.Text = ""
                txtCustPhone4.Text = ""

                txtLocPhoneLabel1.Text = ""
                txtLocPhoneLabel2.Text = ""
                txtLocPhoneLabel3.Text = ""
                txtLocPhoneLabel4.Text = ""
                txtLocPhoneLabel5.Text = ""
                txtLocPhoneLabel6.Text = ""

                txtLocPhone1.Text = ""
                txtLocPhone2.Text = ""
                txtLocPhone3.Text = ""
                txtLocPhone4.Text = ""
                txtLocPhone5.Text = ""
                txtLocPhone6.Text = ""
            End If
		End If
	End Sub

    ''' <summary>
    ''' Leaves the keys empty and only reports eAdd. Creating the new customer is left to the
    ''' caller.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdd.Click
        m_eResult = ICallerIDNotFound.ResultCode.eAdd
        Me.Close()
    End Sub

	''' <summary>
	''' Requires a selected row. It closes the browse recordset first, then writes the caller's
	''' phone into the slot chosen in cboLabel and closes the form with eMatch and the chosen keys.
	''' </summary>
	Private Sub btnMatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMatch.Click
        Dim rs As SolveTia.Recordset
        Dim szLbl As String

        If (m_objBrowse.ColByName("CustNo").Length > 0) Then

            If (m_dsBrowse.State <> 0) Then
                m_dsBrowse.Close()
            End If

            rs = New SolveTia.Recordset

            m_eResult = ICallerIDNotFound.ResultCode.eMatch

            m_szCustNo = m_objBrowse.ColByName("CustNo")
            m_szLocNo = m_objBrowse.ColByName("LocNo")

            Select Case cboLabel.Text
                Case "Alternate Phone Number"
                    With rs
                        ' Adds a CallerIDAlt row only when the phone is not already there. An
                        ' existing row keeps its current customer/location link.
                        .Open("SELECT * FROM CallerIDAlt WHERE Phone = '" & modADOLib.SQLStr(m_szPhone) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                        If (.EOF = True) Then
                            .AddNew()
                            .Fields("CustNo").Value = m_szCustNo
                            .Fields("LocNo").Value = m_szLocNo
                            .Fields("Phone").Value = m_szPhone
                            .Update()
                        End If
                        .Close()
                    End With
                Case "Customer Phone 1", "Customer Phone 2", "Customer Phone 3", "Customer Phone 4"
                    ' Takes the last character of the choice as the slot number. For example,
                    ' "Customer Phone 3" has length 16, and Mid from position 16 gives "3", which
                    ' builds column names lblPhone3 and Phone3.
                    szLbl = Mid(cboLabel.Text, cboLabel.Text.Length)
                    ' The location row is updated as well only when its first four labels and
                    ' phones shown on the tab equal the customer's four. This keeps a location
                    ' that mirrors its customer in step, while a location with its own numbers is
                    ' left alone.
                    If (Me.txtCustPhoneLabel1.Text = Me.txtLocPhoneLabel1.Text And Me.txtCustPhoneLabel2.Text = Me.txtLocPhoneLabel2.Text And Me.txtCustPhoneLabel3.Text = Me.txtLocPhoneLabel3.Text And Me.txtCustPhoneLabel4.Text = Me.txtLocPhoneLabel4.Text And Me.txtCustPhone1.Text = Me.txtLocPhone1.Text And Me.txtCustPhone2.Text = Me.txtLocPhone2.Text And Me.txtCustPhone3.Text = Me.txtLocPhone3.Text And Me.txtCustPhone4.Text = Me.txtLocPhone4.Text) Then
                        m_objConn.Execute("UPDATE Location SET lblPhone" & szLbl & " = '" & modADOLib.SQLStr(txtLabel.Text) & "' WHERE CustNo = '" & modADOLib.SQLStr(m_szCustNo) & "' and LocNo = '" & modADOLib.SQLStr(m_szLocNo) & "'")
                        m_objConn.Execute("UPDATE Location SET Phone" & szLbl & " = '" & modADOLib.SQLStr(m_szPhone) & "' WHERE CustNo = '" & modADOLib.SQLStr(m_szCustNo) & "' and LocNo = '" & modADOLib.SQLStr(m_szLocNo) & "'")
                    End If
                    m_objConn.Execute("UPDATE Customer SET lblPhone" & szLbl & " = '" & modADOLib.SQLStr(txtLabel.Text) & "' WHERE CustNo = '" & modADOLib.SQLStr(m_szCustNo) & "'")
                    m_objConn.Execute("UPDATE Customer SET Phone" & szLbl & " = '" & modADOLib.SQLStr(m_szPhone) & "' WHERE CustNo = '" & modADOLib.SQLStr(m_szCustNo) & "'")
                Case "Location Phone 1", "Location Phone 2", "Location Phone 3", "Location Phone 4", "Location Phone 5", "Location Phone 6"
                    With rs
                        ' Edits the one location row for the selected keys. If that row no longer
                        ' exists, nothing is written, but the result is still eMatch.
                        .Open("SELECT * FROM Location WHERE CustNo = '" & modADOLib.SQLStr(m_szCustNo) & "' and LocNo = '" & modADOLib.SQLStr(m_szLocNo) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                        If (.EOF = False) Then
                            .Edit()
                            Select Case cboLabel.Text
                                Case "Location Phone 1"
                                    .Fields("Contact").Value = txtLabel.Text
                                    .Fields("Phone1").Value = m_szPhone
                                Case "Location Phone 2"
                                    .Fields("Contact2").Value = txtLabel.Text
                                    .Fields("Phone2").Value = m_szPhone
                                Case "Location Phone 3"
                                    .Fields("Contact3").Value = txtLabel.Text
                                    .Fields("Phone3").Value = m_szPhone
                                Case "Location Phone 4"
                                    .Fields("Contact4").Value = txtLabel.Text
                                    .Fields("Phone4").Value = m_szPhone
                                Case "Location Phone 5"
                                    .Fields("Contact5").Value = txtLabel.Text
                                    .Fields("Phone5").Value = m_szPhone
                                Case "Location Phone 6"
                                    .Fields("Contact6").Value = txtLabel.Text
                                    .Fields("Phone6").Value = m_szPhone
                            End Select
                            .Update()
                        End If
                        .Close()
                    End With
            End Select

            Me.Close()
        Else
            ' Shown when Match is pressed with no row selected. The form stays open, and the
            ' result stays unchanged.
            Call modUtilsBase.ShowMessageBox("You must select a customer before you can use this option.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "OK")
        End If
	End Sub

	''' <summary>
	''' Pre-fills the label box with the label currently stored for the chosen slot, so matching
	''' keeps it unless the user edits it. For an alternate number the box is cleared and disabled,
	''' because the CallerIDAlt insert stores no label.
	''' </summary>
	Private Sub cboLabel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboLabel.SelectedIndexChanged
		Select Case cboLabel.Text
			Case "Alternate Phone Number"
				txtLabel.Text = ""
				txtLabel.Enabled = False

			Case "Customer Phone 1"
				txtLabel.Text = Me.txtCustPhoneLabel1.Text
				txtLabel.Enabled = True

			Case "Customer Phone 2"
				txtLabel.Text = Me.txtCustPhoneLabel2.Text
				txtLabel.Enabled = True

			Case "Customer Phone 3"
				txtLabel.Text = Me.txtCustPhoneLabel3.Text
				txtLabel.Enabled = True

			Case "Customer Phone 4"
				txtLabel.Text = Me.txtCustPhoneLabel4.Text
				txtLabel.Enabled = True

			Case "Location Phone 1"
				txtLabel.Text = Me.txtLocPhoneLabel1.Text
				txtLabel.Enabled = True

			Case "Location Phone 2"
				txtLabel.Text = Me.txtLocPhoneLabel2.Text
				txtLabel.Enabled = True

			Case "Location Phone 3"
				txtLabel.Text = Me.txtLocPhoneLabel3.Text
				txtLabel.Enabled = True

			Case "Location Phone 4"
				txtLabel.Text = Me.txtLocPhoneLabel4.Text
				txtLabel.Enabled = True

			Case "Location Phone 5"
				txtLabel.Text = Me.txtLocPhoneLabel5.Text
				txtLabel.Enabled = True

			Case "Location Phone 6"
				txtLabel.Text = Me.txtLocPhoneLabel6.Text
				txtLabel.Enabled = True
		End Select

	End Sub

	''' <summary>
	''' Selects the whole search text on entry, so typing replaces the seeded name instead of
	''' appending to it.
	''' </summary>
	Private Sub txtSearch_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Enter
		With txtSearch
            .SelectionStart = 0
            .SelectionLength = .TextLength
		End With
	End Sub

	''' <summary>
	''' Any exception raised while setting focus is caught and ignored, so activation continues.
	''' </summary>
	Private Sub frmCallerIDNotFound_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Try
			If m_bActivated = False Then
				m_bActivated = True

	            txtSearch.Focus()
			End If
		Catch ex As Exception
		End Try
	End Sub

    ''' <summary>
    ''' Match may already have closed the recordset, so the state is checked before closing it a
    ''' second time.
    ''' </summary>
    Private Sub frmCallerIDNotFound_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If (m_dsBrowse.State <> 0) Then
            m_dsBrowse.Close()
        End If
    End Sub
End Class
