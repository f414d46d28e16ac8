''' <summary>
''' A system setup dialog that gathers many settings controls on tabs and drives them from one
''' shared properties object. Callers must supply the license, logon name and any QuickBooks or
''' Peachtree objects before calling SetProperties, because that method reads them at once and hands
''' them to child controls. SetProperties loads the properties, removes tabs by privilege, license
''' feature and accounting package value, then passes the same properties object to every control.
''' cmdSave saves the 1099 view model first, then each control, validates, and only then persists
''' local and shared properties, sets integration update flags and closes with OK.
''' </summary>
Public Class frmSetupESC

    Private m_Prop As ESCProperties
    Private m_LogonName As String = ""
    Private m_License As LansaZo
    Private m_PT As PeachtreeInt = Nothing
    Private m_QB As QBInterface = Nothing
    Private m_1099ViewModel As SolveTia.ViewModels.Vendor1099CategoryViewModel

    ''' <summary>
    ''' Stored only to be handed to ctlAccounting inside SetProperties, so it must be set before
    ''' that call.
    ''' </summary>
    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QB = QBObject
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PT = PTObject
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("System Setup")
    End Sub

    ''' <summary>
    ''' Reloads the shared properties before anything reads them.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)

        m_Prop = Prop
        m_Prop.Load()

        ' One privilege result both hides the admin tabs below and becomes each control's
        ' UpdateSystemProperties value.
        Dim bIsAdmin As Boolean = CheckPrivilege(m_Prop.ConnectionObject, m_LogonName, "System Setup", True)

        If (bIsAdmin = False) Then
            tc.TabPages.RemoveByKey("tabCompanyInfo")
            tc.TabPages.RemoveByKey("tabSystemAccounts")
            tc.TabPages.RemoveByKey("tabCustomerDefaults")
            tc.TabPages.RemoveByKey("tabServiceAgreements")
            tc.TabPages.RemoveByKey("tabAccountsReceivable")
            tc.TabPages.RemoveByKey("tabInventory")
            tc.TabPages.RemoveByKey("tabFileMaintenance")
            tc.TabPages.RemoveByKey("tabSetupEmailForms")
            tc.TabPages.RemoveByKey("tabIntegrations")
            tc.TabPages.RemoveByKey("tabDirectDeposit")
            tc.TabPages.RemoveByKey("tabProgressiveBilling")
            tc.TabPages.RemoveByKey("tabMobile")
            tc.TabPages.RemoveByKey("tab1099")
        End If
        ' Local properties are loaded into a shared static from a file keyed by company name;
        ' cmdSave writes them back to the same file name.
        SolveTia.ESCBase.ESCBase.LocalProperties = SolveTia.Controllers.PropertiesLocalController.Load(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.ESCBase.ESCBase.Properties.CompanyName))

        If (m_License.FeatureDeluxe = False) Then
            tc.TabPages.Remove(tabSetupTechEmails)
        End If

        If (m_License.FeatureCallerID = False) Then
            tc.TabPages.Remove(tabCallerID)
        End If

        ' The direct deposit tab survives only when payroll is licensed and the accounting package
        ' value is exactly 6; with package 2 it is removed even when payroll is licensed.
        If (m_License.FeaturePayroll = False) Or (m_Prop.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6) Then
            tc.TabPages.Remove(tabDirectDeposit)
        End If

        ' Every control is configured even when its tab was removed, so cmdSave can call Save on
        ' all of them uniformly.
        ctlCompany.UpdateSystemProperties = bIsAdmin
        ctlCompany.LogonName = m_LogonName
        ctlCompany.SetProperties(m_Prop)

        ctlSystemAccounts.UpdateSystemProperties = bIsAdmin
        ctlSystemAccounts.SetProperties(m_Prop)

        ctlCustomer.UpdateSystemProperties = bIsAdmin
        ctlCustomer.LogonName = m_LogonName
        ctlCustomer.SetProperties(m_Prop)

        ctlDispatch.UpdateSystemProperties = bIsAdmin
        ctlDispatch.SetProperties(m_Prop)

        ctlAgreements.UpdateSystemProperties = bIsAdmin
        ctlAgreements.LogonName = m_LogonName
        ctlAgreements.SetProperties(m_Prop)

        ctlIntegrations.UpdateSystemProperties = bIsAdmin
        ctlIntegrations.SetProperties(m_Prop)

        ctlDirectDeposit.UpdateSystemProperties = bIsAdmin
        ctlDirectDeposit.SetProperties(m_Prop)

        ctlProgressiveBilling.UpdateSystemProperties = bIsAdmin
        ctlProgressiveBilling.SetProperties(m_Prop)

        ' The accounting control gets the license, logon name and integration objects before its
        ' SetProperties call, unlike the others.
        ctlAccounting.UpdateSystemProperties = bIsAdmin
        ctlAccounting.SetLicence(m_License)
        ctlAccounting.LogonName = m_LogonName
        ctlAccounting.SetQuickbooksObject(m_QB)
        ctlAccounting.SetPeachtreeObject(m_PT)
        ctlAccounting.SetProperties(m_Prop)

        ctlReceivables.UpdateSystemProperties = bIsAdmin
        ctlReceivables.SetProperties(m_Prop)

        ctlInventory.UpdateSystemProperties = bIsAdmin
        ctlInventory.SetProperties(m_Prop)

        ctlFileMaintenance.UpdateSystemProperties = bIsAdmin
        ctlFileMaintenance.SetProperties(m_Prop)

        ctlPaging.UpdateSystemProperties = bIsAdmin
        ctlPaging.SetProperties(m_Prop)

        ctlEmail.UpdateSystemProperties = bIsAdmin
        ctlEmail.SetProperties(m_Prop)

        ctlCallerID.UpdateSystemProperties = bIsAdmin
        ctlCallerID.SetProperties(m_Prop)

        ctlMobile.UpdateSystemProperties = bIsAdmin
        ctlMobile.SetProperties(m_Prop)

        ' The 1099 tab needs both package value 6 and admin rights; otherwise m_1099ViewModel
        ' stays Nothing, which cmdSave checks before saving it.
        If (m_Prop.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6) Or Not bIsAdmin Then
            tc.TabPages.Remove(tab1099)
        Else
            'set up the binding on the wpf control
            Me.m_1099ViewModel = New SolveTia.ViewModels.Vendor1099CategoryViewModel()

            ' DirectCast throws if the hosted WPF child is not a ctlSetup1099.
            Dim setupControl As ValvaRio.ctlSetup1099 = DirectCast(ctl1099Host.Child, ValvaRio.ctlSetup1099)
            setupControl.DataContext = Me.m_1099ViewModel

        End If

    End Sub

    Public Sub SetLicense(ByRef objLic As LansaZo)
        m_License = objLic
    End Sub

    ''' <summary>
    ''' Used by the privilege check and passed to several controls in SetProperties, so it must be
    ''' set before that call.
    ''' </summary>
    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal strToSet As String)
            m_LogonName = strToSet
        End Set
    End Property

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' The 1099 save runs first; if it throws, the message is shown and Exit Sub leaves every
        ' other control unsaved and the dialog open.
        If m_Prop.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6 Then
            Try
                If Me.m_1099ViewModel IsNot Nothing Then

                    Me.m_1099ViewModel.Save()

                End If

            Catch ex As Exception

                ShowMessageBox(ex.Message, MsgBoxStyle.Exclamation, "OK")

                Exit Sub

            End Try
        End If

        ' Each control's Save runs in this fixed order before m_Prop is validated.
        ctlCompany.Save()
        ctlSystemAccounts.Save()
        ctlCustomer.Save()
        ctlDispatch.Save()
        ctlAgreements.Save()
        ctlIntegrations.Save()
        ctlDirectDeposit.Save()
        ctlProgressiveBilling.Save()
        ctlAccounting.Save()
        ctlReceivables.Save()
        ctlInventory.Save()
        ctlFileMaintenance.Save()
        ctlPaging.Save()
        ctlEmail.Save()
        ctlCallerID.Save()
        ctlMobile.Save()

        ' On validation failure nothing below is persisted and the dialog stays open, though a
        ' 1099 save above has already run.
        If (m_Prop.Validate = False) Then
            ShowMessageBox(m_Prop.ErrorDescription, MsgBoxStyle.Exclamation, "Error")
        Else
            ' The local file is written before the shared properties, and the Setup and Company
            ' update flags are set only after both saves.
            SolveTia.Controllers.PropertiesLocalController.Save(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.ESCBase.ESCBase.Properties.CompanyName), SolveTia.ESCBase.ESCBase.LocalProperties)
            m_Prop.Save()
            SetUpdateFlag(m_Prop.ConnectionObject, IntegrationUpdateFlags.eTables.Setup)
            SetUpdateFlag(m_Prop.ConnectionObject, IntegrationUpdateFlags.eTables.Company)
            ' Setting DialogResult to OK lets the caller tell a completed save from a cancel.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
End Class
