''' <summary>
''' A dialog that edits the options of one dispatch screen, stored as a row in the DispScrn table
''' keyed by Screen, plus two per-user settings kept in the local properties file. The caller must
''' call SetConnection and SetProperties and fill the public properties before showing it, because
''' the Load handler uses both objects and copies the properties into the controls. Choosing a board
''' reloads the controls from that board's row. Save writes the controls back to the row named in
''' lblSelectedBoard, copies them into the property fields so the caller can read them, saves the
''' local settings and closes with DialogResult OK.
''' </summary>
Friend Class frmEDBOptions
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Used for every DispScrn query and for the type combo, so it must be set before the form
    ''' loads.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' Only its ConnectionObject is used, for the priority combo; if this is still Nothing when the
    ''' form loads, the Load handler throws.
    ''' </summary>
    Private m_objProperties As ESCProperties = Nothing
	
	Private m_szSelectedScreen As String = ""
	''' <summary>
	''' Save writes the same priority to the begin and end fields, so after a save they are always
	''' equal.
	''' </summary>
	Private m_szPriorityBegin As String = ""
	Private m_szPriorityEnd As String = ""
	Private m_szZoneBegin As String = ""
	Private m_szZoneEnd As String = ""
	''' <summary>
	''' Holds an index into cbDisplayMode and is assigned straight to SelectedIndex on load, so a
	''' value outside the list's range throws there.
	''' </summary>
	Private m_iDispDisplay As Integer = 0
	Private m_iDateMode As Integer = 0
	Private m_szDispTerms As String = ""
	
	Private m_szLogonName As String = ""
	
	Public Sub SetConnection(ByVal objConn As SolveTia.DatabaseConnection)
		m_objConn = objConn
	End Sub

    Public Sub SetProperties(ByVal objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub

	Public Property SelectedScreen() As String
		Get
			SelectedScreen = m_szSelectedScreen
		End Get
		Set(ByVal Value As String)
			m_szSelectedScreen = Value
		End Set
	End Property
	
	Public Property PriorityBegin() As String
		Get
			PriorityBegin = m_szPriorityBegin
		End Get
		Set(ByVal Value As String)
			m_szPriorityBegin = Value
		End Set
	End Property
	
	Public Property PriorityEnd() As String
		Get
			PriorityEnd = m_szPriorityEnd
		End Get
		Set(ByVal Value As String)
			m_szPriorityEnd = Value
		End Set
	End Property
	
	Public Property ZoneBegin() As String
		Get
			ZoneBegin = m_szZoneBegin
		End Get
		Set(ByVal Value As String)
			m_szZoneBegin = Value
		End Set
	End Property
	
	Public Property ZoneEnd() As String
		Get
			ZoneEnd = m_szZoneEnd
		End Get
		Set(ByVal Value As String)
			m_szZoneEnd = Value
		End Set
	End Property
	
	Public Property DispTerms() As String
		Get
			DispTerms = m_szDispTerms
		End Get
		Set(ByVal Value As String)
			m_szDispTerms = Value
		End Set
	End Property
	
	Public Property DispDisplay() As Integer
		Get
			DispDisplay = m_iDispDisplay
		End Get
		Set(ByVal Value As Integer)
			m_iDispDisplay = Value
		End Set
	End Property
	
	Public Property DateMode() As Integer
		Get
			DateMode = m_iDateMode
		End Get
		Set(ByVal Value As Integer)
			m_iDateMode = Value
		End Set
	End Property
	
	Public Property LogonName() As String
		Get
			LogonName = m_szLogonName
		End Get
		Set(ByVal Value As String)
			m_szLogonName = Value
		End Set
	End Property
	
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim ADO As New SolveTia.Recordset
        With ADO
            ' Opens an updatable static cursor on the row of the board shown in the label, not
            ' necessarily the one in cbBoardList. The name passes through modADOLib.SQLStr before
            ' it goes into the quoted literal.
            .Open("SELECT * FROM DispScrn WHERE Screen = '" & modADOLib.SQLStr(lblSelectedBoard.Text) & "';", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If Not .EOF Then
                .Edit()
                .Fields.Item("ZoneBegin").Value = tbBeginZone.Text
                .Fields.Item("ZoneEnd").Value = tbEndZone.Text
                ' One combo supplies both ends of the priority range, so a range saved here always
                ' covers a single priority.
                .Fields.Item("PriorBegin").Value = cbPriority.Value
                .Fields.Item("PriorEnd").Value = cbPriority.Value
                .Fields.Item("Display").Value = cbDisplayMode.SelectedIndex
                .Fields.Item("DateMode").Value = cbDateSort.SelectedIndex
                .Fields.Item("Terms").Value = cbType.Value
                .Update()
            Else
                ' With no matching row nothing is written, the property fields keep their old
                ' values and the form stays open without a DialogResult.
                modUtilsBase.ShowMessageBox("Could not Save Dispatch Options.", MsgBoxStyle.Critical, "Error")
                tbBeginZone.Focus()
                .Close()
                ADO = Nothing
                Exit Sub
            End If
            .Close()
        End With
        ADO = Nothing
		
		' The fields are copied only after the row update succeeds, so what the caller reads
		' matches the database.
		m_szPriorityBegin = cbPriority.Value
		m_szPriorityEnd = cbPriority.Value
		m_szZoneBegin = tbBeginZone.Text
		m_szZoneEnd = tbEndZone.Text
		m_iDispDisplay = cbDisplayMode.SelectedIndex
		m_iDateMode = cbDateSort.SelectedIndex
		m_szDispTerms = cbType.Value
		m_szSelectedScreen = lblSelectedBoard.Text

        'save whether or not to auto load dispatches when selected
        SolveTia.ESCBase.ESCBase.LocalProperties = SolveTia.Controllers.PropertiesLocalController.Load(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.ESCBase.ESCBase.Properties.CompanyName))
        SolveTia.ESCBase.ESCBase.LocalProperties.DispAutoLoadSelected = (chkAutoLoad.Checked)

        ' An unchecked box means Overview and a checked box means Detailed, the reverse of the
        ' mapping in the Load handler.
        If chkDispDisplayMode.Checked = False Then
            SolveTia.ESCBase.ESCBase.LocalProperties.DispDisplayMode = SolveTia.Models.PropertiesLocalUserModel.DispDisplayModeEnum.Overview
        Else
            SolveTia.ESCBase.ESCBase.LocalProperties.DispDisplayMode = SolveTia.Models.PropertiesLocalUserModel.DispDisplayModeEnum.Detailed
        End If

        SolveTia.Controllers.PropertiesLocalController.Save(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.ESCBase.ESCBase.Properties.CompanyName), SolveTia.ESCBase.ESCBase.LocalProperties)

        'make sure you reload the dispatch grid to show the new display mode
        Me.DialogResult = Windows.Forms.DialogResult.OK

        ' DialogResult is set to OK before closing so the caller knows to reload the dispatch
        ' grid. Closing any other way leaves it unset.
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        modShowHelp.ShowHelp("Electronic Dispatch Options")
    End Sub

    Private Sub cbBoardList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbBoardList.SelectedIndexChanged
        ' The label records which board Save will write to.
        lblSelectedBoard.Text = CStr(cbBoardList.SelectedItem)
        Dim ADO As New SolveTia.Recordset
        With ADO
            .Open("SELECT * FROM DispScrn WHERE Screen = '" & modADOLib.SQLStr(lblSelectedBoard.Text) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            ' If the board has no row, the controls keep whatever values they already held.
            If Not .EOF Then
                tbBeginZone.Text = CStr(.Fields.Item("ZoneBegin").Value)
                tbEndZone.Text = CStr(.Fields.Item("ZoneEnd").Value)
                cbPriority.Value = CStr(.Fields.Item("PriorBegin").Value)
                cbType.Value = CStr(.Fields.Item("Terms").Value)
                ' Display and DateMode are stored as combo indexes, matching what Save writes.
                cbDisplayMode.SelectedIndex = CInt(.Fields.Item("Display").Value)
                cbDateSort.SelectedIndex = CInt(.Fields.Item("DateMode").Value)
            End If
            .Close()
        End With
        ADO = Nothing
    End Sub

    Private Sub LoadBoards()
        ' Clearing first keeps repeated calls from listing boards twice.
        cbBoardList.Items.Clear()
        Dim ADO As New SolveTia.Recordset
        With ADO
            ' Sorting by Screen gives the list in name order.
            .Open("SELECT * FROM DispScrn ORDER BY Screen", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                cbBoardList.Items.Add(.Fields.Item("Screen").Value)
                .MoveNext()
            Loop
            .Close()
        End With
    End Sub

    Private Sub frmEDBOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        With cbPriority
            ' The priority combo draws on the properties object's connection, while the type combo
            ' below uses m_objConn.
            .SetConnection(m_objProperties.ConnectionObject)
            .FillNameValue(ctlADOFillCombo.FillTypeEnum.Priorities, "", "", False)
        End With

        cbType.SetConnection(m_objConn)
        cbType.FillNameValue(ctlADOFillCombo.FillTypeEnum.DispatchType, "", "", False)

        ' Boards must be listed before cbBoardList.Text is set further down.
        LoadBoards()

        ' These values come from the caller's properties, not from the database.
        cbPriority.Value = m_szPriorityBegin
        tbBeginZone.Text = m_szZoneBegin
        tbEndZone.Text = m_szZoneEnd
        cbDisplayMode.SelectedIndex = m_iDispDisplay
        cbDateSort.SelectedIndex = m_iDateMode
        cbType.Value = m_szDispTerms
        lblSelectedBoard.Text = m_szSelectedScreen

        ' If this text matches a listed board, the combo may select it.
        ' cbBoardList_SelectedIndexChanged would then reload the controls from that board's row,
        ' overwriting the values set just above.
        cbBoardList.Text = m_szSelectedScreen

        'show whether or not to auto load dispatches when selected
        chkAutoLoad.Checked = SolveTia.ESCBase.ESCBase.LocalProperties.DispAutoLoadSelected

        'show whether or not to show the dispatch display for every day
        If SolveTia.ESCBase.ESCBase.LocalProperties.DispDisplayMode = SolveTia.Models.PropertiesLocalUserModel.DispDisplayModeEnum.Overview Then
            ' Overview shows as unchecked, mirroring the mapping in Save.
            chkDispDisplayMode.Checked = False
        Else
            chkDispDisplayMode.Checked = True
        End If
    End Sub

End Class
