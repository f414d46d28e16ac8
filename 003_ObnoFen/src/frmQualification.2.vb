' Lets the qualification form act on a report-view message by loading a customer and location,
' exposes its logon details, current selection and closed state, and saves or restores its docking
' layout. On load the form calls Initialize. On closing it saves the dispatch list, invoice column
' widths, docking layout and equipment grid, and only then marks itself closed. A layout is read
' from a chosen file or a default file in the application data folder. When that file is absent,
' an embedded layout is picked by screen width instead, and the balances panel is then docked if
' the layout lacks it.
Imports SolveTia.Models

Partial Public Class frmQualification
    Inherits clsFormBase

    '###########################################################################################################################################################################################################################
    Public Sub HandleMessage(e As ReportViewActivityModel)

        ' Only the ExtCheckCallResults activity is acted on; any other ActivityID falls through
        ' the Select and the message is ignored.
        Select Case e.ActivityID
            Case ReportViewActivityModel.ActivityIDEnum.ExtCheckCallResults
                ' Customer and location numbers are read from the message's parameter values and
                ' passed together to ExtLoad.
                Dim szCustNo As String = e.Value(ReportViewActivityFieldModel.ParamEnum.CustNo)
                Dim szLocNo As String = e.Value(ReportViewActivityFieldModel.ParamEnum.LocNo)
                ExtLoad(szCustNo, szLocNo)

        End Select

    End Sub

    '###########################################################################################################################################################################################################################
    Public Property LogonDate() As Date
        Get
            Return m_dtLogon
        End Get
        Set(ByVal vNewValue As Date)

            m_dtLogon = vNewValue

        End Set
    End Property

    '###########################################################################################################################################################################################################################
    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal vNewValue As String)

            m_szLogonName = vNewValue

        End Set
    End Property

    '###########################################################################################################################################################################################################################
    Public ReadOnly Property IsClosed() As Boolean
        Get
            ' Becomes True at the end of FormClosing, after every state save has run.
            Return m_bClosed
        End Get
    End Property

    '###########################################################################################################################################################################################################################
    Public ReadOnly Property CustNo() As String
        Get

            ' Read live from the customer control, so it reflects whatever is entered at the
            ' moment of the call.
            Return txtCustomer.Value

        End Get
    End Property

    '###########################################################################################################################################################################################################################
    Public ReadOnly Property LocNo() As String
        Get

            ' Read live from the location combo's current value rather than from a stored field.
            Return cbLocation.Value

        End Get
    End Property

    '###########################################################################################################################################################################################################################
    Public ReadOnly Property EquipmentID() As String
        Get
            Return m_szEquipID
        End Get
    End Property

    '###########################################################################################################################################################################################################################
    Private Sub frmQualification_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Each part saves its own state in turn; m_bClosed is set only after all of them have run.
        SaveDispatchListState()
        SaveInvoiceColumnWidths()

        ' Called with no file name, so the layout goes to the default file, and the user may be
        ' asked whether to keep changes.
        SaveCurrentDockingState()

        ctlEquipmentGrid.SaveState()

        m_bClosed = True

    End Sub

    '###########################################################################################################################################################################################################################
    Private Sub SaveDispatchListState()
        ctlDispatchList.SaveState()
    End Sub

    '###########################################################################################################################################################################################################################
    Private Sub frmQualification_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    '###########################################################################################################################################################################################################################
    Public Sub SaveDockingStateAs()

        ' The dialog filter limits the choice to .cfg layout files, the same format
        ' LoadDockingStateAs reads.
        Dim fd As FileDialogShowSave = New FileDialogShowSave
        With fd
            .Filter = "Layout Files (*.cfg)|*.cfg"
            .Filename = ""
            .DialogTitle = "Select file"
            If .ShowSave() Then
                ' Clearing the change flag before saving makes SaveCurrentDockingState skip its
                ' "save changes?" prompt, because the user has already chosen to save.
                m_DockingChanges = False
                SaveCurrentDockingState(.Filename)
            End If
        End With

    End Sub

    '###########################################################################################################################################################################################################################
    Public Sub LoadDockingStateAs()

        Dim fd As FileDialogShowOpen = New FileDialogShowOpen
        With fd
            .Filter = "Layout Files (*.cfg)|*.cfg"
            .Filename = ""
            .DialogTitle = "Select file"
            ' If the dialog is cancelled, nothing is loaded and the current layout stays.
            If .ShowOpen() Then
                LoadDockingState(.Filename)
            End If
        End With

    End Sub

    '###########################################################################################################################################################################################################################
    Private Sub SaveCurrentDockingState(Optional szFilename As String = "")
        Try

            ' The prompt appears only when m_DockingChanges is set; answering No leaves any
            ' existing layout file untouched.
            If m_DockingChanges Then
                If ShowMessageBox("Do you wish to save the changes to your Qualification layout?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                                  "Save changes?") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' An empty name means the default per-user layout file, the same path LoadDockingState
            ' falls back to.
            If szFilename.Length = 0 Then
                szFilename = ApplicationDataPath() & "\QualificationDockingSetup.cfg"
            End If

            ' The old file is removed first so the XML is written fresh; a failed delete is
            ' swallowed and the save is still attempted.
            If IO.File.Exists(szFilename) Then
                Try
                    IO.File.Delete(szFilename)
                Catch ex As Exception
                    ' Just Resave even if we can't delete the file
                End Try
            End If

            udm.SaveAsXML(szFilename)
        Catch e As Exception
            ' Any failure in prompting, deleting or writing is reported to the user rather than
            ' thrown, so closing the form goes on.
            ShowMessageBox(e.Message, MsgBoxStyle.Critical, "Error saving current docking state")
        End Try
    End Sub

    '###########################################################################################################################################################################################################################
    Public Sub LoadDockingState(Optional ByVal szFilename As String = "")
        ' IsNullOrEmpty covers both Nothing and an empty string, so either selects the default
        ' file.
        If String.IsNullOrEmpty(szFilename) Then
            szFilename = ApplicationDataPath() & "\QualificationDockingSetup.cfg"
        End If

        Try

            If IO.File.Exists(szFilename) Then
                udm.LoadFromXML(szFilename)
            Else
                ' Embedded fallback by primary screen width: 1280 gives layout 1, 1024 gives
                ' layout 3, and 800 gives layout 5; layouts 2 and 4 are never picked here.
                If Screen.PrimaryScreen.Bounds.Width >= 1200 Then
                    LoadEmbeddedDockingSetup(1)
                ElseIf Screen.PrimaryScreen.Bounds.Width >= 1020 Then
                    LoadEmbeddedDockingSetup(3)
                Else
                    LoadEmbeddedDockingSetup(5)
                End If
            End If

            ' Run after any layout load, so the balances panel is docked on the right even when
            ' the loaded layout has no pane for it.
            CreateDockPanel(pnlBalances, "Aging Balances")
            udm.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2008

        Catch ex As Exception
            ' Errors whose message mentions CreateDockArea are silently ignored; all other load
            ' errors are shown to the user.
            If Not ex.Message.Contains("CreateDockArea") Then
                ShowMessageBox(ex.Message(), MsgBoxStyle.Critical, "Error loading current docking state")
            End If

        End Try

    End Sub

    '###########################################################################################################################################################################################################################
    Public Sub LoadEmbeddedDockingSetup(Index As Integer)
        Dim szFileName As String = ""

        ' Index selects an embedded resource by name; an index outside 1 to 5 leaves the name
        ' empty.
        Select Case Index
            Case 1
                szFileName = "qualLayout Tabbed Windowed Hybrid (1280 x 1024).cfg"
            Case 2
                szFileName = "qualLayout Windowed (1280 x 1024).cfg"
            Case 3
                szFileName = "qualLayout Tabbed Windowed Hybrid (1024 x 768).cfg"
            Case 4
                szFileName = "qualLayout Tabbed (1024x768).cfg"
            Case 5
                szFileName = "qualLayout Tabbed (800x600).cfg"
        End Select

        Dim m_xmlStream As IO.Stream = GetEmbeddedFileStream(szFileName)
        udm.LoadFromXML(m_xmlStream)
        ' The resource stream is closed once the dock manager has read the XML from it.
        m_xmlStream.Close()

    End Sub

    '###########################################################################################################################################################################################################################
    Private Sub CreateDockPanel(ByRef ctlToDock As System.Windows.Forms.Control, ByVal caption As String)
        ' Panes are looked up by the control's Name, so a pane restored from a saved layout is
        ' found and reused.
        Dim dwp As Infragistics.Win.UltraWinDock.DockableControlPane = ReturnControlPane(ctlToDock.Name)
        ' Docking happens only when no pane exists yet, so repeated loads never dock the same
        ' control twice.
        If dwp Is Nothing Then
            udm.DockControls(New System.Windows.Forms.Control() {ctlToDock}, Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit)
            dwp = ReturnControlPane(ctlToDock.Name)
            ' The caption is set only on a newly created pane; a pane restored from a layout keeps
            ' the text it had.
            dwp.Text = caption
        End If
    End Sub

End Class
