''' <summary>
''' Shows a list of payroll time entries one at a time in the embedded pteEntry editor and checks
''' the whole list when the user saves. Before the form loads, callers must set the properties,
''' payroll items, accounting objects, user and entry list, because Load uses them to set up the
''' editor. Each navigation or save first writes the editor's contents back into the current entry,
''' then moves on. Toolbar clicks are routed by tool key. The Previous and Next buttons are enabled
''' according to the current index.
''' </summary>
Friend Class frmPayrollTimeEntryFlowEdit
    Inherits System.Windows.Forms.Form
    Private m_arrayTimeEntry As ArrayList
    Private m_objCurrentTimeEntry As PayrollTimeEntry = Nothing
    ''' <summary>
    ''' Position in m_arrayTimeEntry of the entry in the editor. It starts at 0, so Load shows the
    ''' first entry, and the list must hold at least one entry.
    ''' </summary>
    Private m_iCurrentIndex As Integer = 0
    Private m_objPT As PeachtreeInt = Nothing
    Private m_objQB As QBInterface = Nothing
    Private m_szUser As String = ""
    Private m_AcctPayItems As AccountingIntPayrollItems = Nothing
    Private m_Prop As RENBEDORProperties

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
    End Sub
    Public Sub SetAcctPayItems(ByRef obj As AccountingIntPayrollItems)
        m_AcctPayItems = obj
    End Sub
    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Private Sub DisableOverride()
        ' The Override Rate tool is hidden when the user lacks the privilege or the package
        ' property is not 6. VB's Or evaluates both tests, so the privilege check runs even when
        ' the property alone would hide the tool.
        If m_arrayTimeEntry.Count > 0 Then
            If Not CheckPrivilege(m_Prop.ConnectionObject, m_szUser, "Override Pay Rate", True) Or _
             m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAcctPackageInt) <> 6 Then
                Dim tool As Infragistics.Win.UltraWinToolbars.ButtonTool
                tool = tb.Tools.Item("Override Rate")
                tool.SharedProps.Visible = False
            End If
        End If
    End Sub
    Public Property TimeEntryArray() As ArrayList
        Get
            Return m_arrayTimeEntry
        End Get
        Set(ByVal Value As ArrayList)
            m_arrayTimeEntry = Value
        End Set
    End Property

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_objPT = PTObject
    End Sub
    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_objQB = QBObject
    End Sub


    Private Sub frmPayrollTimeEntryFlowEdit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        DisableOverride()
        pteEntry.SetPeachtreeObject(m_objPT)
        pteEntry.SetQuickbooksObject(m_objQB)
        pteEntry.SetAcctPayItems(m_AcctPayItems)
        ' Item(0) on an empty ArrayList throws, so this needs a non-empty list.
        m_objCurrentTimeEntry = m_arrayTimeEntry.Item(m_iCurrentIndex)
        pteEntry.InitializeControl(m_Prop.ConnectionObject, m_objCurrentTimeEntry)
        SetToolbar()

    End Sub

    Private Sub tb_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Select Case e.Tool.Key
            Case "Help"
                ShowHelp("")
            Case "Save"
                Save()
            Case "Previous"
                PreviousEntry()
            Case "Next"
                NextEntry()
            Case "Override Rate"
                pteEntry.OverrideRate()
        End Select

    End Sub

    Private Sub Save()
        ' Writes back the entry on screen first, so unsaved edits to it are included in the checks
        ' below.
        pteEntry.UpdatePayEntry()
        For Each pt As PayrollTimeEntry In m_arrayTimeEntry
            ' The first entry with no pay item ends the save with the form still open. No
            ' DialogResult is set.
            If pt.PayItemID.Length = 0 Then
                ShowMessageBox("You must specify a wage item for each item.", vbCritical, "Error")
                Exit Sub
            End If
        Next pt
        ' The activity item is required only when a Peachtree object was supplied.
        If Not m_objPT Is Nothing Then

            For Each pt As PayrollTimeEntry In m_arrayTimeEntry
                If pt.ItemID.Length = 0 Then
                    ShowMessageBox("All entries must contain an activity item.", vbCritical, "Error")
                    Exit Sub
                End If
            Next pt
        End If
        ' Reached only after every check passes, so the caller can take OK to mean the list is
        ' valid.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub PreviousEntry()
        ' Writes back even at index 0, where the index itself stays unchanged.
        pteEntry.UpdatePayEntry()
        If m_iCurrentIndex > 0 Then
            m_iCurrentIndex -= 1
            m_objCurrentTimeEntry = m_arrayTimeEntry.Item(m_iCurrentIndex)
            pteEntry.SetPayEntryObject(m_objCurrentTimeEntry)
            pteEntry.FillPayEntry()
            SetToolbar()
        End If
    End Sub

    Private Sub NextEntry()
        pteEntry.UpdatePayEntry()
        ' With 3 entries, index 2 is the last one, so Next then only writes back.
        If m_iCurrentIndex < m_arrayTimeEntry.Count - 1 Then
            m_iCurrentIndex += 1
            m_objCurrentTimeEntry = m_arrayTimeEntry.Item(m_iCurrentIndex)
            pteEntry.SetPayEntryObject(m_objCurrentTimeEntry)
            pteEntry.FillPayEntry()
            SetToolbar()
        End If
    End Sub
    Private Sub SetToolbar()
        ' With 3 entries at index 1, both buttons are enabled. With a single entry, both are
        ' disabled.
        If m_iCurrentIndex = 0 Then
            tb.Tools.Item("Previous").SharedProps.Enabled = False
        Else
            tb.Tools.Item("Previous").SharedProps.Enabled = True
        End If

        If m_iCurrentIndex < m_arrayTimeEntry.Count - 1 Then
            tb.Tools.Item("Next").SharedProps.Enabled = True
        Else
            tb.Tools.Item("Next").SharedProps.Enabled = False
        End If
    End Sub
End Class
