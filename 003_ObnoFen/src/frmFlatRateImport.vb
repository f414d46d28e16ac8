' Runs a step-by-step wizard for importing flat rate pricing files: the user picks an import type,
' a folder holding that type's files, optional column labels, whether to import sub-items and, for
' some types, cost debit and credit accounts, then reviews a summary and starts the import. Each
' type is an FRPTypes entry, and its flags decide which tab cmdNext_Click and cmdPrev_Click move
' to, so tabs a type does not need are skipped. StartImporting builds the matching
' clsFlatRateImportBase subclass, copies the wizard's values into it and calls Start. The
' importer's events are relayed through BeginInvoke to the status label, progress bar and results
' list.
Imports SolveTia.ESCBase.ESCBase
Imports SolveTia.Controllers

Public Class frmFlatRateImport
    ''' <summary>
    ''' Must be set before the form loads, because the Load handler reads ConnectionObject from it;
    ''' if it is Nothing the resulting exception is caught there and shown as a load error.
    ''' </summary>
    Private m_objProperties As ESCProperties = Nothing
    ''' <summary>
    ''' Passed unchanged to the importer's LogonName in StartImporting.
    ''' </summary>
    Private m_szLogonName As String = ""

    ''' <summary>
    ''' Filled in the Load handler in the same order as the entries added to lstImportType.
    ''' </summary>
    Private m_lstTypes As New List(Of FRPTypes)
    ''' <summary>
    ''' Declared WithEvents, so each importer assigned in StartImporting is wired to the
    ''' m_objImport_* handlers below without explicit AddHandler calls.
    ''' </summary>
    Private WithEvents m_objImport As clsFlatRateImportBase = Nothing

    ''' <summary>
    ''' True once the label boxes hold defaults for the current m_FRPType. It is reset only when a
    ''' different type is chosen, so user edits survive moving back to the Type tab and forward
    ''' again with the same type.
    ''' </summary>
    Private m_bDefaultLabelsLoaded As Boolean = False

    ''' <summary>
    ''' The values equal the tab indexes of UltraTabControl1. The literal Tabs(n) indexes used
    ''' throughout the form depend on this numbering.
    ''' </summary>
    Private Enum eTabPages
        Type = 0
        Directory = 1
        ColumnLabels = 2
        SubParts = 3
        Accounts = 4
        Summary = 5
        Processing = 6
        Results = 7
    End Enum

    ''' <summary>
    ''' Describes one import type. NumColumnLabels sets how many label boxes are shown, ShowAccounts
    ''' adds the Accounts tab, UserDefinableLabels adds the ColumnLabels tab and saves the labels,
    ''' and ShowSubpartChoice adds the SubParts tab.
    ''' </summary>
    Private Class FRPTypes
        Public Name As String = ""
        Public FileName1 As String = ""
        Public FileName2 As String = ""
        Public NumColumnLabels As Integer = 6
        Public ShowAccounts As Boolean = False
        Public UserDefinableLabels As Boolean = True
        Public ShowSubpartChoice As Boolean = True

        Public Sub New(szName As String, szFile1 As String, szFile2 As String, iNumColLabels As Integer, bShowAccounts As Boolean, bUserDefinableLabels As Boolean, bShowSubpartChoice As Boolean)
            Name = szName
            FileName1 = szFile1
            FileName2 = szFile2
            NumColumnLabels = iNumColLabels
            ShowAccounts = bShowAccounts
            UserDefinableLabels = bUserDefinableLabels
            ShowSubpartChoice = bShowSubpartChoice
        End Sub

        ''' <summary>
        ''' The list box displays items through ToString, so each entry appears under its Name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' The type chosen on the Type tab; it stays Nothing until the first Next from that tab.
    ''' </summary>
    Private m_FRPType As FRPTypes = Nothing

    Public Property PropertiesObject() As ESCProperties
        Get
            Return m_objProperties
        End Get
        Set(ByVal objProperties As ESCProperties)
            m_objProperties = objProperties
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal szLogon As String)
            m_szLogonName = szLogon
        End Set
    End Property

    Private Sub frmFlatRateImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The folder box starts at the application data path until the user browses or types
            ' another folder.
            txtDirectory.Text = ApplicationDataPath()

            ' Arguments are name, first file, second file (empty for none), number of label boxes,
            ' show accounts, user-definable labels, show sub-part choice. For example, the fourth
            ' entry has 3 labels, shows the Accounts tab and uses fixed labels.
            m_lstTypes.Add(New FRPTypes("Callahan & Roach", "Kimmons1.dat", "Kimmons2.dat", 6, False, True, True))
            m_lstTypes.Add(New FRPTypes("Collier", "CFRCSTL1.CSV", "CFRCSTL2.CSV", 6, False, False, True))
            m_lstTypes.Add(New FRPTypes("Flat Rate Plus", "FRPUNVA1.TXT", "FRPUNVA2.TXT", 6, False, True, True))
            m_lstTypes.Add(New FRPTypes("Maio", "EXP_INFO.TXT", "EXP_TASK.TXT", 3, True, False, True))
            m_lstTypes.Add(New FRPTypes("Profit Strategies", "REPAIRS.TXT", "PARTS.TXT", 3, False, False, True))
            m_lstTypes.Add(New FRPTypes("National Standard Pricing Guide", "FRPUNVA1.TXT", "FRPUNVA2.TXT", 3, False, True, True))
            m_lstTypes.Add(New FRPTypes("UpFront Pricing", "UpFront Pricing.txt", "", 7, False, True, True))

            lstImportType.Items.Clear()
            For Each frpType As FRPTypes In m_lstTypes
                lstImportType.Items.Add(frpType)
            Next

            ' Used only to convert the stored account names into combo IDs; it is closed and
            ' disposed once both combos are set.
            Dim objJRNV = New JournalRelationalNameValue()
            objJRNV.SetConnection(m_objProperties.ConnectionObject, "FRP Import")

            cbCostDebit.SetConnection(m_objProperties.ConnectionObject)
            cbCostDebit.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, "", "", False)
            ' Preselects the debit combo with the ID of the account held in the inventory cost
            ' debit property. The credit combo below is set the same way from the credit property.
            cbCostDebit.Value = objJRNV.IDFromAccount(CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostDB)))
            cbCostCredit.SetConnection(m_objProperties.ConnectionObject)
            cbCostCredit.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, "", "", False)
            cbCostCredit.Value = objJRNV.IDFromAccount(CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostCR)))

            objJRNV.Close()
            objJRNV.Dispose()
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.OkOnly, "Error loading Flat Rate Import Screen")
        End Try
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(Me.Text)
    End Sub

    Private Sub cmdPrev_Click(sender As Object, e As EventArgs) Handles cmdPrev.Click
        ' Back navigation mirrors the forward routing in cmdNext_Click. Processing and Results
        ' have no back step, and their buttons are disabled in
        ' UltraTabControl1_SelectedTabChanged.
        Select Case CType(UltraTabControl1.SelectedTab.Index, eTabPages)
            Case eTabPages.Type


            Case eTabPages.Directory
                UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(0)
            Case eTabPages.ColumnLabels
                UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(1)
            Case eTabPages.SubParts
                ' When the type has no column labels, going back from SubParts returns straight to
                ' Directory.
                If m_FRPType.NumColumnLabels > 0 Then
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(2)
                Else
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(1)
                End If
            Case eTabPages.Accounts
                ' From Accounts, the tab before it is SubParts when that choice is shown,
                ' otherwise ColumnLabels when labels exist, otherwise Directory.
                If m_FRPType.ShowSubpartChoice Then
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(3)
                ElseIf m_FRPType.NumColumnLabels > 0 Then
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(2)
                Else
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(1)
                End If
                
            Case eTabPages.Summary
                ' The Summary tab's predecessor is Accounts only for types that show accounts;
                ' otherwise it is SubParts.
                If m_FRPType.ShowAccounts Then
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(4)
                Else
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(3)
                End If
            Case eTabPages.Processing


            Case eTabPages.Results


        End Select
    End Sub

    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        Try
            Select Case CType(UltraTabControl1.SelectedTab.Index, eTabPages)
                Case eTabPages.Type
                    ' Nothing can happen past this tab until a type is selected.
                    If lstImportType.SelectedIndex < 0 Then
                        ShowMessageBox("You must select an Flat Rate Import Type", MsgBoxStyle.OkOnly, "Selection Error")
                        Exit Sub
                    End If
                    ' Reference comparison: choosing the same list item again keeps m_FRPType and
                    ' its loaded labels, while a different item forces the defaults to be reloaded
                    ' on the next Directory step.
                    If lstImportType.SelectedItem IsNot m_FRPType Then
                        m_bDefaultLabelsLoaded = False
                        m_FRPType = CType(lstImportType.SelectedItem, FRPTypes)
                    End If

                    ' The prompt names both required files; a type with no second file, such as
                    ' the last entry, names only the first.
                    lblDirPrompt.Text = "Select location of " + m_FRPType.FileName1
                    If Not String.IsNullOrEmpty(m_FRPType.FileName2) Then
                        lblDirPrompt.Text += " and " + m_FRPType.FileName2
                    End If
                    
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(1)
                Case eTabPages.Directory
                    ' Trims the folder and removes one trailing backslash so a file name can be
                    ' joined with a single separator; for example "C:\Data\" becomes "C:\Data" and
                    ' the check looks for "C:\Data\" plus FileName1.
                    txtDirectory.Text = txtDirectory.Text.Trim()
                    If Strings.Right(txtDirectory.Text, 1) = "\" Then txtDirectory.Text = txtDirectory.Text.Substring(0, txtDirectory.Text.Length - 1)
                    If String.IsNullOrEmpty(txtDirectory.Text) Then
                        ShowMessageBox("You must select a directory", MsgBoxStyle.OkOnly, "Directory Error")
                        Exit Sub
                    ElseIf Not String.IsNullOrEmpty(m_FRPType.FileName1) AndAlso Not System.IO.File.Exists(txtDirectory.Text + "\" + m_FRPType.FileName1) Then
                        ShowMessageBox("Directory does not contain the required file " + m_FRPType.FileName1, MsgBoxStyle.OkOnly, "Directory Error")
                        Exit Sub
                    ElseIf Not String.IsNullOrEmpty(m_FRPType.FileName2) AndAlso Not System.IO.File.Exists(txtDirectory.Text + "\" + m_FRPType.FileName2) Then
                        ShowMessageBox("Directory does not contain the required file " + m_FRPType.FileName2, MsgBoxStyle.OkOnly, "Directory Error")
                        Exit Sub
                    End If

                    ' Only user-definable types visit ColumnLabels; others skip to the first of
                    ' SubParts, Accounts or Summary that the type needs.
                    If m_FRPType.UserDefinableLabels Then
                        If Not m_bDefaultLabelsLoaded Then
                            ' All eight boxes are first filled with the importer's defaults, then
                            ' up to six saved labels override them.
                            LoadDefaultLabels()
                            With m_objProperties
                                ' A saved label replaces the default only when it is not empty and
                                ' not the placeholder "Price n". Only as many of the six saved
                                ' labels as the type's NumColumnLabels are applied.
                                If m_FRPType.NumColumnLabels > 0 Then If Not String.IsNullOrEmpty(LocalProperties.FRPDesc1) And Not LocalProperties.FRPDesc1 = "Price 1" Then tbColLabel1.Text = LocalProperties.FRPDesc1
                                If m_FRPType.NumColumnLabels > 1 Then If Not String.IsNullOrEmpty(LocalProperties.FRPDesc2) And Not LocalProperties.FRPDesc2 = "Price 2" Then tbColLabel2.Text = LocalProperties.FRPDesc2
                                If m_FRPType.NumColumnLabels > 2 Then If Not String.IsNullOrEmpty(LocalProperties.FRPDesc3) And Not LocalProperties.FRPDesc3 = "Price 3" Then tbColLabel3.Text = LocalProperties.FRPDesc3
                                If m_FRPType.NumColumnLabels > 3 Then If Not String.IsNullOrEmpty(LocalProperties.FRPDesc4) And Not LocalProperties.FRPDesc4 = "Price 4" Then tbColLabel4.Text = LocalProperties.FRPDesc4
                                If m_FRPType.NumColumnLabels > 4 Then If Not String.IsNullOrEmpty(LocalProperties.FRPDesc5) And Not LocalProperties.FRPDesc5 = "Price 5" Then tbColLabel5.Text = LocalProperties.FRPDesc5
                                If m_FRPType.NumColumnLabels > 5 Then If Not String.IsNullOrEmpty(LocalProperties.FRPDesc6) And Not LocalProperties.FRPDesc6 = "Price 6" Then tbColLabel6.Text = LocalProperties.FRPDesc6
                            End With
                            m_bDefaultLabelsLoaded = True
                        End If

                        UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(2)
                    Else
                        If m_FRPType.ShowSubpartChoice Then
                            UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(3)
                        ElseIf m_FRPType.ShowAccounts Then
                            UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(4)
                        Else
                            ' LoadSummary must run before the Summary tab is shown so its text
                            ' reflects the current choices; every path to tab 5 calls it first.
                            LoadSummary()
                            UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(5)
                        End If
                    End If
                ' From ColumnLabels the next tab is the first that the type needs among SubParts,
                ' Accounts and Summary.
                Case eTabPages.ColumnLabels
                    If m_FRPType.ShowSubpartChoice Then
                        UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(3)
                    ElseIf m_FRPType.ShowAccounts Then
                        UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(4)
                    Else
                        LoadSummary()
                        UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(5)
                    End If
                Case eTabPages.SubParts
                    If m_FRPType.ShowAccounts Then
                        UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(4)
                    Else
                        LoadSummary()
                        UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(5)
                    End If
                Case eTabPages.Accounts
                    LoadSummary()
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(5)
                Case eTabPages.Summary
                    ' The tab switches to Processing before the import starts, which disables Next
                    ' and Previous so the wizard cannot be moved while importing.
                    UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(6)
                    StartImporting()
                Case eTabPages.Processing


                Case eTabPages.Results


            End Select
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error in Next")
        End Try
    End Sub

    ''' <summary>
    ''' Creates a throwaway importer of the selected type only to read its eight default column
    ''' headers. The Select matches m_FRPType.Name exactly, so a type name with no matching Case
    ''' leaves the boxes unchanged.
    ''' </summary>
    Private Sub LoadDefaultLabels()
        Dim objFlatRate As clsFlatRateImportBase = Nothing
        Select Case m_FRPType.Name
            Case "Callahan & Roach"
                objFlatRate = New clsFlatRateImportCallahanRoach()
            Case "Collier"
                objFlatRate = New clsFlatRateImportCollier()
            Case "Flat Rate Plus"
                objFlatRate = New clsFlatRateImportFlatRatePlus()
            Case "Maio"
                objFlatRate = New clsFlatRateImportMaio()
            Case "Profit Strategies"
                objFlatRate = New clsFlatRateImportProfitStratagies()
            Case "Excellence Alliance"
                objFlatRate = New clsFlatRateImportExcellenceAlliance()
            Case "National Standard Pricing Guide"
                objFlatRate = New clsFlatRateImportNationalStandardPricingGuide()
            Case "UpFront Pricing"
                objFlatRate = New clsFlatRateImportUpFrontPricing()
        End Select

        If objFlatRate IsNot Nothing Then
            ' All eight boxes are filled even when the type shows fewer; the extra boxes stay
            ' hidden on the ColumnLabels tab.
            tbColLabel1.Text = objFlatRate.ColHeader1Default
            tbColLabel2.Text = objFlatRate.ColHeader2Default
            tbColLabel3.Text = objFlatRate.ColHeader3Default
            tbColLabel4.Text = objFlatRate.ColHeader4Default
            tbColLabel5.Text = objFlatRate.ColHeader5Default
            tbColLabel6.Text = objFlatRate.ColHeader6Default
            tbColLabel7.Text = objFlatRate.ColHeader7Default
            tbColLabel8.Text = objFlatRate.ColHeader8Default
        End If
    End Sub

    ''' <summary>
    ''' Builds and configures the importer for the selected type, saves the user's labels and calls
    ''' Start. Progress and completion then arrive through the importer's events.
    ''' </summary>
    Private Sub StartImporting()
        lblStatus.Text = "Initializing..."

        ' Send mobile txt message
        Try
            Dim szMobileMsgStart As String = "ESC"
            Dim szMobileMsgVersion As String = System.Windows.Forms.Application.ProductVersion
            ' The version sent is made of the first, second and fourth dot-separated parts of the
            ' product version, each formatted without leading zeros.
            Dim v = szMobileMsgVersion.Split("."c)
            Dim Major As String = v(0)
            Dim Minor As String = v(1)
            Dim Build As String = v(3)
            szMobileMsgVersion = Format$(Int32.Parse(Major), "###0") & "." & _
                                                        Format$(Int32.Parse(Minor), "###0") & "." & _
                                                        Format$(Int32.Parse(Build), "###0")
            Dim szMobileMsgRolodex As String = lstImportType.SelectedItem.ToString()
            ' The usage notice is best effort: any failure here, including a version with fewer
            ' than four parts, is swallowed so the import still runs.
            MobileMessage.SendMobileMsg(m_objProperties.ConnectionObject, _
                                        "", _
                                        MobileMessage.eMsgType.eMsgTypeUsageNotify, _
                                        szMobileMsgStart + vbTab + szMobileMsgVersion + vbTab + szMobileMsgRolodex, _
                                        #12:00:00 AM# _
                                        )
        Catch ex As Exception
        End Try

        ' Selects the importer class by the type's Name, matching the same strings as
        ' LoadDefaultLabels.
        Select Case m_FRPType.Name
            Case "Callahan & Roach"
                m_objImport = New clsFlatRateImportCallahanRoach()
            Case "Collier"
                m_objImport = New clsFlatRateImportCollier()
            Case "Flat Rate Plus"
                m_objImport = New clsFlatRateImportFlatRatePlus()
            Case "Maio"

                ' The account combos hold IDs, so they are converted back to account names before
                ' being given to this importer as its cost debit and credit accounts.
                Dim objJRNV As New JournalRelationalNameValue()
                objJRNV.SetConnection(m_objProperties.ConnectionObject, "MAIO FRP Import")
                Dim objFRImportMaio As clsFlatRateImportMaio = New clsFlatRateImportMaio()
                With objFRImportMaio
                    .CostCreditAccount = objJRNV.AccountFromID(cbCostCredit.Value)
                    .CostDebitAccount = objJRNV.AccountFromID(cbCostDebit.Value)
                End With
                m_objImport = objFRImportMaio
                objJRNV.Close()
                objJRNV.Dispose()
            Case "Profit Strategies"
                m_objImport = New clsFlatRateImportProfitStratagies()
            Case "Excellence Alliance"
                m_objImport = New clsFlatRateImportExcellenceAlliance()
            Case "National Standard Pricing Guide"
                m_objImport = New clsFlatRateImportNationalStandardPricingGuide()
            Case "UpFront Pricing"
                m_objImport = New clsFlatRateImportUpFrontPricing()
        End Select


        ' Labels 1 to 6 are written to the local properties file named for the company, so the
        ' next Directory step can offer them again. Labels 7 and 8 are passed to the importer but
        ' not saved.
        If m_FRPType.UserDefinableLabels Then
            LocalProperties = PropertiesLocalController.Load(PropertiesLocalController.Filename(SolveTia.ESCBase.ESCBase.Properties.CompanyName))
            LocalProperties.FRPDesc1 = tbColLabel1.Text.Trim()
            LocalProperties.FRPDesc2 = tbColLabel2.Text.Trim()
            LocalProperties.FRPDesc3 = tbColLabel3.Text.Trim()
            LocalProperties.FRPDesc4 = tbColLabel4.Text.Trim()
            LocalProperties.FRPDesc5 = tbColLabel5.Text.Trim()
            LocalProperties.FRPDesc6 = tbColLabel6.Text.Trim()
            PropertiesLocalController.Save(PropertiesLocalController.Filename(SolveTia.ESCBase.ESCBase.Properties.CompanyName), LocalProperties)
        End If

        With m_objImport
            .PropertiesObject = m_objProperties
            .LogonName = m_szLogonName
            ' User-definable types take the trimmed box text; other types always use the
            ' importer's own defaults, whatever the boxes hold.
            If m_FRPType.UserDefinableLabels Then
                .ColHeader1 = tbColLabel1.Text.Trim()
                .ColHeader2 = tbColLabel2.Text.Trim()
                .ColHeader3 = tbColLabel3.Text.Trim()
                .ColHeader4 = tbColLabel4.Text.Trim()
                .ColHeader5 = tbColLabel5.Text.Trim()
                .ColHeader6 = tbColLabel6.Text.Trim()
                .ColHeader7 = tbColLabel7.Text.Trim()
                .ColHeader8 = tbColLabel8.Text.Trim()
            Else
                .ColHeader1 = .ColHeader1Default
                .ColHeader2 = .ColHeader2Default
                .ColHeader3 = .ColHeader3Default
                .ColHeader4 = .ColHeader4Default
                .ColHeader5 = .ColHeader5Default
                .ColHeader6 = .ColHeader6Default
                .ColHeader7 = .ColHeader7Default
                .ColHeader8 = .ColHeader8Default
            End If
            ' The sub-item choice and the folder are set for every type, even when the SubParts
            ' tab was skipped and the checkbox kept its current state.
            .ImportSubparts = chkImportParts.Checked
            .Directory = txtDirectory.Text.Trim()
            .Start()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the summary text from scratch each time. Column lines appear only for non-empty
    ''' boxes and only when the type has labels, and the account lines only for types that show
    ''' accounts.
    ''' </summary>
    Private Sub LoadSummary()
        txtSummary.Text = ""
        txtSummary.Text += "Import type: " + m_FRPType.Name + vbCrLf
        txtSummary.Text += "Directory: " + txtDirectory.Text + vbCrLf
        If m_FRPType.NumColumnLabels > 0 Then
            If Not String.IsNullOrEmpty(tbColLabel1.Text) Then txtSummary.Text += "Column 1: " + tbColLabel1.Text + vbCrLf
            If Not String.IsNullOrEmpty(tbColLabel2.Text) Then txtSummary.Text += "Column 2: " + tbColLabel2.Text + vbCrLf
            If Not String.IsNullOrEmpty(tbColLabel3.Text) Then txtSummary.Text += "Column 3: " + tbColLabel3.Text + vbCrLf
            If Not String.IsNullOrEmpty(tbColLabel4.Text) Then txtSummary.Text += "Column 4: " + tbColLabel4.Text + vbCrLf
            If Not String.IsNullOrEmpty(tbColLabel5.Text) Then txtSummary.Text += "Column 5: " + tbColLabel5.Text + vbCrLf
            If Not String.IsNullOrEmpty(tbColLabel6.Text) Then txtSummary.Text += "Column 6: " + tbColLabel6.Text + vbCrLf
            If Not String.IsNullOrEmpty(tbColLabel7.Text) Then txtSummary.Text += "Column 7: " + tbColLabel7.Text + vbCrLf
            If Not String.IsNullOrEmpty(tbColLabel8.Text) Then txtSummary.Text += "Column 8: " + tbColLabel8.Text + vbCrLf
        End If
        If chkImportParts.Checked Then
            txtSummary.Text += "Import inventory items as assembly sub-items" + vbCrLf
        Else
            txtSummary.Text += "Do not import inventory items as assembly sub-items" + vbCrLf
        End If
        If m_FRPType.ShowAccounts Then
            txtSummary.Text += "Debit account " + CStr(cbCostDebit.Text) + vbCrLf
            txtSummary.Text += "Credit account " + CStr(cbCostCredit.Text) + vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' During an import this button only sets the importer's Cancelled flag after confirmation and
    ''' keeps the form open. Otherwise it closes the form with DialogResult.OK, both before an
    ''' import and after it when it reads Finish.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            If m_objImport IsNot Nothing Then
                If m_objImport.Running Then
                    If ShowMessageBox("Are you sure you wish to abort import?", MsgBoxStyle.YesNo, "Confirm cancel") = MsgBoxResult.Yes Then
                        m_objImport.Cancelled = True
                    End If
                    Exit Sub
                End If
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error in Cancel")
        End Try
    End Sub

    Private Sub cmdDirBrowse_Click(sender As Object, e As EventArgs) Handles cmdDirBrowse.Click
        ' The current drive and directory are captured before the dialog and restored afterwards,
        ' so the process working directory is the same as before browsing.
        Dim szCurDrive As String = Mid$(CurDir(), 1, 1)
        Dim szCurDir As String = CurDir()
        Try
            dlgFolderBrowser.SelectedPath = txtDirectory.Text.Trim()

            ' The dialog starts from the folder in the text box; the typed path changes only when
            ' the user confirms with OK.
            dlgFolderBrowser.Description = "Select folder with " + m_FRPType.FileName1

            If dlgFolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtDirectory.Text = dlgFolderBrowser.SelectedPath
            End If
            ChDrive(szCurDrive)
            ChDir(szCurDir)
        Catch ex As System.Exception
        End Try
    End Sub

    '-- Imporing screen update
    Private Delegate Sub StatusUpdateUIHandler(s As String)
    ''' <summary>
    ''' BeginInvoke queues the update onto the form's thread and returns without waiting, so the
    ''' importer's event handlers never touch controls directly.
    ''' </summary>
    Private Sub StatusUpdate(s As String)
        Dim SUUI As New StatusUpdateUIHandler(AddressOf StatusUpdateInvoked)
        Dim Args(0) As Object
        Args(0) = s
        BeginInvoke(SUUI, Args)
    End Sub

    Private Sub StatusUpdateInvoked(s As String)
        lblStatus.Text = s
    End Sub

    Private Delegate Sub ProgressUpdateUIHandler(iCurrent As Integer, iTotal As Integer)
    Private Sub ProgressUpdate(iCurrent As Integer, iTotal As Integer)
        Dim SUUI As New ProgressUpdateUIHandler(AddressOf ProgressUpdateInvoked)
        Dim Args(1) As Object
        Args(0) = iCurrent
        Args(1) = iTotal
        BeginInvoke(SUUI, Args)
    End Sub

    ''' <summary>
    ''' The maximum is raised to match when the position passes the total, so setting Value cannot
    ''' fall outside the bar's range; for example 120 of 100 gives Maximum 120 and Value 120.
    ''' </summary>
    Private Sub ProgressUpdateInvoked(iCurrent As Integer, iTotal As Integer)
        If iCurrent > iTotal Then iTotal = iCurrent
        ProgressBar1.Maximum = iTotal
        ProgressBar1.Value = iCurrent
    End Sub

    Private Delegate Sub ProgressCompleteUIHandler()
    ''' <summary>
    ''' Passes no arguments, since ProgressCompleteInvoked takes none.
    ''' </summary>
    Private Sub ProgressComplete()
        Dim SUUI As New ProgressCompleteUIHandler(AddressOf ProgressCompleteInvoked)
        BeginInvoke(SUUI, CType(Nothing, Object()))
    End Sub

    ''' <summary>
    ''' Fills the results from the importer's final state, then moves to the Results tab.
    ''' Cancellation and any processing error come first, followed by the two counts and every
    ''' warning.
    ''' </summary>
    Private Sub ProgressCompleteInvoked()
        lbResults.Items.Clear()
        If m_objImport.Cancelled Then lbResults.Items.Add("Import Cancelled")
        If Not String.IsNullOrEmpty(m_objImport.ProcessingErrorDescription) Then lbResults.Items.Add("Error during processing:" + m_objImport.ProcessingErrorDescription)
        lbResults.Items.Add("Parts added: " + m_objImport.ImportedPartsCount.ToString())
        lbResults.Items.Add("Sub Parts added: " + m_objImport.ImportedSubPartsCount.ToString())
        For Each szWarning As String In m_objImport.WarningsList
            lbResults.Items.Add(szWarning)
        Next
        ' The list always holds at least the two count lines, so index 0 exists.
        lbResults.SelectedIndex = 0
        UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(7)
    End Sub

    ''' <summary>
    ''' Completion sets the status text and then queues the results display; both run on the form's
    ''' thread in that order.
    ''' </summary>
    Private Sub m_objImport_Complete() Handles m_objImport.Complete
        StatusUpdate("Complete")
        ProgressComplete()
    End Sub

    Private Sub m_objImport_Deinitializing() Handles m_objImport.Deinitializing
        StatusUpdate("Deinitializing")
    End Sub

    ''' <summary>
    ''' Errors reported during the import only change the status line; the full description is shown
    ''' later on the Results tab when the importer records it.
    ''' </summary>
    Private Sub m_objImport_ErrorOccured(szMessage As String) Handles m_objImport.ErrorOccured
        StatusUpdate("Error: " + szMessage)
    End Sub

    Private Sub m_objImport_Initializing() Handles m_objImport.Initializing
        StatusUpdate("Initializing")
    End Sub

    Private Sub m_objImport_Processing() Handles m_objImport.Processing
        StatusUpdate("Processing")
    End Sub

    Private Sub m_objImport_Progress(szMessage As String, iProgressPosition As Long, iProgressTotal As Long) Handles m_objImport.Progress
        StatusUpdate(szMessage)
        ' CInt throws an OverflowException when either Long value falls outside the Integer range.
        ProgressUpdate(CInt(iProgressPosition), CInt(iProgressTotal))
    End Sub

    Private Sub m_objImport_WarningOccurred(szMessage As String) Handles m_objImport.WarningOccurred
        StatusUpdate("Warning: " + szMessage)
    End Sub

    ''' <summary>
    ''' Enables the buttons for the tab just shown and, on ColumnLabels, shows only as many label
    ''' boxes as the type uses.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(sender As Object, e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        Select Case CType(UltraTabControl1.SelectedTab.Index, eTabPages)
            Case eTabPages.Type
                cmdPrev.Enabled = False
                cmdNext.Enabled = True
            Case eTabPages.Directory
                cmdNext.Enabled = True
                cmdPrev.Enabled = True
            Case eTabPages.ColumnLabels
                cmdPrev.Enabled = True
                cmdNext.Enabled = True

                ' Boxes 4 to 8 are hidden first and then shown by count, while boxes 1 to 3 are
                ' always visible; for example a count of 6 shows boxes 4 to 6 and keeps 7 and 8
                ' hidden.
                lblColLabel4.Visible = False
                tbColLabel4.Visible = False
                lblColLabel5.Visible = False
                tbColLabel5.Visible = False
                lblColLabel6.Visible = False
                tbColLabel6.Visible = False

                lblColLabel7.Visible = False
                tbColLabel7.Visible = False
                lblColLabel8.Visible = False
                tbColLabel8.Visible = False

                If m_FRPType.NumColumnLabels > 3 Then
                    lblColLabel4.Visible = True
                    tbColLabel4.Visible = True
                End If
                If m_FRPType.NumColumnLabels > 4 Then
                    lblColLabel5.Visible = True
                    tbColLabel5.Visible = True
                End If
                If m_FRPType.NumColumnLabels > 5 Then
                    lblColLabel6.Visible = True
                    tbColLabel6.Visible = True
                End If
                If m_FRPType.NumColumnLabels > 6 Then
                    lblColLabel7.Visible = True
                    tbColLabel7.Visible = True
                End If
                If m_FRPType.NumColumnLabels > 7 Then
                    lblColLabel8.Visible = True
                    tbColLabel8.Visible = True
                End If
            Case eTabPages.SubParts
                cmdPrev.Enabled = True
                cmdNext.Enabled = True
            Case eTabPages.Accounts
                cmdPrev.Enabled = True
                cmdNext.Enabled = True
            Case eTabPages.Summary
                cmdPrev.Enabled = True
                cmdNext.Enabled = True
            Case eTabPages.Processing
                ' Both navigation buttons stay disabled while importing; only Cancel remains
                ' available, which then asks whether to abort.
                cmdPrev.Enabled = False
                cmdNext.Enabled = False
            Case eTabPages.Results
                cmdPrev.Enabled = False
                cmdNext.Enabled = False
                ' Renaming Cancel to Finish does not change its handler, which closes the form
                ' once the import is no longer running.
                cmdCancel.Text = "Finish"
        End Select
    End Sub
End Class
