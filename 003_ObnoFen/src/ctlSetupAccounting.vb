''' <summary>
''' The accounting page of System Setup: the accounting package the program posts to (Peachtree
''' and ESC Accounting as the licence allows) and its settings.
''' </summary>
Public Class ctlSetupAccounting

    ''' <summary>
    ''' Company-wide settings store, read in SetProperties and written back in Save.
    ''' </summary>
    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Licence that decides which packages FillPackages offers. When it is Nothing, every package
    ''' is offered.
    ''' </summary>
    Private m_License As LansaZo
    Private m_QB As QBInterface = Nothing
    Private m_PT As PeachtreeInt = Nothing
    Public Property UpdateSystemProperties As Boolean = False
    Public Property LogonName As String = ""

    ''' <summary>
    ''' Call this before SetProperties, because SetProperties fills the package list and
    ''' FillPackages reads m_License at that moment. A licence set later has no effect until
    ''' SetProperties runs again.
    ''' </summary>
    Public Sub SetLicence(ByRef Lic As LansaZo)
        m_License = Lic
    End Sub

    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QB = QBObject
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PT = PTObject
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        ' Runs after m_Prop is assigned, because FillPackages reads the saved package from it.
        FillPackages()
        With m_Prop
            chkDontPostMemos.Checked = .ValueBool(ESCPropertiesBase.eProperties.propQBDontPostMemos)
            chkQuickBooksCanada.Checked = .ValueBool(ESCPropertiesBase.eProperties.propQuickBooksCanada)
            chkQuickBooksCanada2008.Checked = .ValueBool(ESCPropertiesBase.eProperties.propQuickBooksCanada2008)
            txtPayrollWeekStartsDay.Text = CStr(.ValueInt(ESCPropertiesBase.eProperties.propPayrollWeekStart))
        End With
        ' These two values come from the workstation's local properties, not the company store, so
        ' they are shown and saved whatever UpdateSystemProperties holds.
        txtQuickBooksCompanyFile.Text = SolveTia.ESCBase.ESCBase.LocalProperties.QuickBooksPath
        txtPeachtreeServer.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PeachtreeServer
    End Sub

    ''' <summary>The packages offered: none and QuickBooks, Peachtree and ESC Accounting by licence.</summary>
    Private Sub FillPackages()
        cbPackage.Items.Clear()
        ' Each item's Tag holds the enum value converted to text. That lets it be compared with
        ' the stored property text and parsed back to an integer in Save.
        cbPackage.Items.Add(New clsListItem("None", CStr(CInt(ESCProperties.eAcctPackage.None))))
        cbPackage.Items.Add(New clsListItem("QuickBooks", CStr(CInt(ESCProperties.eAcctPackage.QuickBooks))))
        If m_License Is Nothing OrElse m_License.FeaturePeachtree Then cbPackage.Items.Add(New clsListItem("Peachtree", CStr(CInt(ESCProperties.eAcctPackage.PeachTree))))
        If m_License Is Nothing OrElse m_License.FeatureESCAccounting Then cbPackage.Items.Add(New clsListItem("ESC Accounting", CStr(CInt(ESCProperties.eAcctPackage.ESCAccounting))))
        Dim szPackage As String = m_Prop.Value(ESCPropertiesBase.eProperties.propAcctPackageInt)
        ' Selects the item whose Tag equals the stored package. If the stored package is not
        ' offered because the licence lacks it, nothing matches and the next line falls back to
        ' the first item, None.
        For Each item As clsListItem In cbPackage.Items
            If item.Tag = szPackage Then cbPackage.SelectedItem = item
        Next
        If cbPackage.SelectedIndex < 0 Then cbPackage.SelectedIndex = 0
    End Sub

    ''' <summary>The company settings are written only when UpdateSystemProperties is set.</summary>
    Public Sub Save()
        If UpdateSystemProperties Then
            With m_Prop
                ' The Tag text is parsed back into the enum's integer. FillPackages leaves an item
                ' selected, so the cast has an item to read.
                .ValueInt(ESCPropertiesBase.eProperties.propAcctPackageInt) = CInt(CType(cbPackage.SelectedItem, clsListItem).Tag)
                .ValueBool(ESCPropertiesBase.eProperties.propQBDontPostMemos) = chkDontPostMemos.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propQuickBooksCanada) = chkQuickBooksCanada.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propQuickBooksCanada2008) = chkQuickBooksCanada2008.Checked
                ' Val reads leading digits: "3" and "3rd" both give 3, and a blank box stores 0.
                .ValueInt(ESCPropertiesBase.eProperties.propPayrollWeekStart) = CInt(Val(txtPayrollWeekStartsDay.Text))
            End With
        End If
        ' The local settings are trimmed and saved unconditionally, outside the
        ' UpdateSystemProperties check.
        SolveTia.ESCBase.ESCBase.LocalProperties.QuickBooksPath = txtQuickBooksCompanyFile.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PeachtreeServer = txtPeachtreeServer.Text.Trim
    End Sub

End Class
