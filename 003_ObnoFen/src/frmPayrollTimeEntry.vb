''' <summary>
''' A Windows form for adding, finding, saving and deleting one payroll time entry. Callers set
''' CurrentUser and then call AddNew or Modify before the form loads, because the Load handler reads
''' both the user and m_Prop. AddNew and Modify bind the shared m_PayEntry object to the pteEntry
''' control. The toolbar handler then moves data between the control and that object and hands it to
''' PayrollTimeEntryController. Find loads a chosen record into the same object.
''' </summary>
Friend Class frmPayrollTimeEntry

    Private m_PayEntry As New PayrollTimeEntry
    Private m_bAddMode As Boolean = False
    Private m_szUser As String = ""
    Private m_Prop As ESCProperties

#Region "Public Interface"


    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(value As String)
            m_szUser = value
        End Set
    End Property


#End Region

#Region "Private Processing"

    Private Sub DisableOverride()

        Dim fPrivOK As Boolean

        fPrivOK = CheckPrivilege(m_Prop.ConnectionObject, m_szUser, "Override Pay Rate", True)

        ' The tool is hidden if either test fails. For example, a user with the privilege is still
        ' denied when the package setting is 5.
        If Not fPrivOK Or m_Prop.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6 Then
            'does not have privilege for override rate
            Dim toolRate As Infragistics.Win.UltraWinToolbars.ButtonTool
            toolRate = tb.Tools("Override Rate")
            toolRate.SharedProps.Visible = False
        End If

    End Sub

    Public Sub AddNew(ByRef Prop As ESCProperties)

        m_Prop = Prop
        'init to a blank entry
        pteEntry.InitializeControl(m_Prop.ConnectionObject, m_PayEntry)
        m_bAddMode = True

    End Sub

    Public Sub Modify(ByRef Prop As ESCProperties, ByVal ID As String)

        m_Prop = Prop
        ' If loading fails, the control is never initialized and only the error is shown.
        If (PayrollTimeEntryController.Load(m_Prop.ConnectionObject, m_PayEntry, ID)) Then
            pteEntry.InitializeControl(m_Prop.ConnectionObject, m_PayEntry)
            m_bAddMode = False
        Else
            ShowMessageBox(m_PayEntry.ErrorDescription, MsgBoxStyle.Critical, "Error")
        End If

    End Sub

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick

        Select Case e.Tool.Key
            Case "Save"
                ' This runs before Save so that the control's current values reach m_PayEntry
                ' before it is written.
                pteEntry.UpdatePayEntry()
                If (Not PayrollTimeEntryController.Save(m_Prop.ConnectionObject, m_PayEntry)) Then
                    ShowMessageBox(m_PayEntry.ErrorDescription, MsgBoxStyle.Critical, "Error")
                Else
                    ' After a successful save, the entry is blanked and the control refreshed,
                    ' leaving the form ready for the next entry.
                    m_PayEntry.Clear()
                    pteEntry.FillPayEntry()
                End If
            Case "Clear"
                ClearFields()
            Case "Find"
                Find()
            Case "Delete"
                ' DefaultButton2 makes Cancel the default button, so pressing Enter does not
                ' delete.
                If (ShowMessageBox("Delete- are you sure?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Delete?") = MsgBoxResult.Ok) Then
                    If (Not PayrollTimeEntryController.Delete(m_Prop.ConnectionObject, m_PayEntry, False)) Then
                        ShowMessageBox(m_PayEntry.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    Else
                        ClearFields()
                    End If
                End If

            Case "Help"
                ShowHelp("Time Entry")
            Case "Override Rate"
                pteEntry.OverrideRate()
        End Select


    End Sub

    Private Sub ClearFields()
        m_PayEntry.Clear()
        pteEntry.FillPayEntry()
        ' Save is re-enabled here because Find may have disabled it for a processed record.
        tb.Tools("Save").SharedProps.Enabled = True
    End Sub
    Private Sub Find()
        Dim Finder As New frmADOSearch
        Dim szID As String = ""

        With Finder
            .Connection = m_Prop.ConnectionObject
            'call setsql before setcaption
            .SetSQL("SELECT [ID], [Date], (EmpName + ' ' + PRTimeEntry.EmpNo) AS EmpNameAndNo, [Hours] FROM PRTimeEntry LEFT JOIN Employee ON PRTimeEntry.EmpNo = Employee.EmpNo", "[Date] DESC, [EmpName]", "[TimesheetID] = ''", "")
            ' The four captions follow the four selected columns in order. ID gets width 0 but is
            ' still read back through GetField.
            .SetCaption("ID", 0)
            .SetCaption("Date", 100)
            .SetCaption("Name", 200)
            .SetCaption("Hours", 40)

            .SetSearch("")
            .Format()

            .ShowDialog()

            'Don't need form to get field value. instead return it from here
            If (Not .Cancelled) Then
                szID = .GetField("ID")
            End If
        End With

        ' The finder is disposed only after GetField, since the ID is read from the open form.
        Finder.Dispose()

        ' An empty ID means the search was cancelled or nothing was chosen, so the current entry
        ' is left as it is.
        If (szID.Length > 0) Then
            'Load entry
            PayrollTimeEntryController.Load(m_Prop.ConnectionObject, m_PayEntry, szID)
            pteEntry.FillPayEntry()
            'if the record has been processed then disable the save button
            If (m_PayEntry.Processed = True) Then
                tb.Tools("Save").SharedProps.Enabled = False
            Else
                tb.Tools("Save").SharedProps.Enabled = True
            End If
        End If
    End Sub

    Private Sub frmPayrollTimeEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DisableOverride()
    End Sub
#End Region

End Class
