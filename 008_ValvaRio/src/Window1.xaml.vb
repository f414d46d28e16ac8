' Shows a license account in a WPF window: the mobile app subscription figures and the list of
' licensed desktop features. Create builds the window and stores the connection, password and
' license object. It assigns m_lic before LicenseInfo, because the LicenseInfo setter runs
' FillFields, which reads m_lic right away. FillFields runs again after the change-users dialog
' and after license key entry, so the display always reflects both objects as they stand after
' those actions.
Imports SolveTia
Imports SolveTia.Interfaces
Imports ValvaRio.MainWebService

Partial Public Class frmAccountManage

#Region " Fields "
    Private m_LicenseInfo As LicenseInformation120059 = Nothing

    Private m_lic As ILansaZo
    Private m_Conn As DatabaseConnection
    Private m_Password As String
#End Region

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Use this instead of New alone; a window built without it has no m_lic, and assigning
    ''' LicenseInfo would then fail inside FillFields.
    ''' </summary>
    Public Shared Function Create(ByVal LicenseInfo As MainWebService.LicenseInformation120059, ByVal Conn As DatabaseConnection, _
                              ByVal Password As String, ByVal Lic As Interfaces.ILansaZo) As frmAccountManage
        Dim frm As New frmAccountManage
        frm.m_lic = Lic
        frm.LicenseInfo = LicenseInfo
        frm.m_Conn = Conn
        frm.m_Password = Password

        Return frm
    End Function

    Public Property LicenseInfo() As MainWebService.LicenseInformation120059
        Get
            Return m_LicenseInfo
        End Get
        Set(ByVal value As MainWebService.LicenseInformation120059)
            m_LicenseInfo = value

            FillFields()
        End Set
    End Property

    Private Sub FillFields()

        ' OrElse stops before .Value when ESC_SaInactive is Nothing. An expire date equal to today
        ' still counts as active; only earlier dates switch to the off panel.
        If m_LicenseInfo.ESC_SaInactive Is Nothing OrElse m_LicenseInfo.ESC_SaInactive.Value = True OrElse m_LicenseInfo.ESC_ExpireDate < Today.Date Then
            MobileAppLicensesOff.Visibility = Windows.Visibility.Visible
            MobileAppLicenses.Visibility = Windows.Visibility.Collapsed

            'Client was cancelled
        Else
            Users.Text = m_LicenseInfo.ESC_Quantity.ToString
            ' The format gives at least one integer digit and exactly two decimals; for example,
            ' quantity 5 at price 12.5 shows a rate of 12.50 and a total fee of 62.50.
            Rate.Text = Format(m_LicenseInfo.ESC_Price, "######0.00")
            TotalFee.Text = Format((m_LicenseInfo.ESC_Quantity * m_LicenseInfo.ESC_Price), "######0.00")
        End If


        Dim t As List(Of TextBlock) = New List(Of TextBlock)
        t.Add(Feature1)
        t.Add(Feature2)
        t.Add(Feature3)
        t.Add(Feature4)
        t.Add(Feature5)
        t.Add(Feature6)
        t.Add(Feature7)
        t.Add(Feature8)
        t.Add(Feature9)
        t.Add(Feature10)

        ' Clearing all ten blocks first removes features left over from an earlier fill that no
        ' longer apply.
        For Each block As TextBlock In t
            block.Text = ""
        Next
        
        ' The list holds at most nine entries (the user count plus eight optional features), so it
        ' always fits in the ten TextBlocks.
        Dim Features As List(Of String) = New List(Of String)
        Features.Add("Desktop Users: " & m_lic.Users.ToString)
        If m_lic.FeatureDeluxe Then Features.Add("Deluxe Features")
        If m_lic.FeaturePayroll Then Features.Add("Payroll")
        If m_lic.FeatureCallerID Then Features.Add("Caller ID")
        If m_lic.FeatureMapping Then Features.Add("Map Point Server")
        If m_lic.FeatureESCAccounting Then Features.Add("Accounting")
        If m_lic.FeaturePeachtree Then Features.Add("Peachtree")
        If m_lic.FeatureFrontOffice Then Features.Add("Web Front Office")
        If m_lic.FeatureSageQuest Then Features.Add("In Truck GPS")

        For i As Integer = 0 To Features.Count - 1
            t(i).Text = Features(i)
        Next

    End Sub

    Private Sub ChangeUsers_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles ChangeUsers.Click
        Dim frmAccountManageChangeUsersD As frmAccountManageChangeUsers = frmAccountManageChangeUsers.Create(m_LicenseInfo, m_Conn, m_Password)
        frmAccountManageChangeUsersD.ShowDialog()

        ' Rereads m_LicenseInfo once the modal dialog has closed.
        FillFields()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub EnterKey_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles EnterKey.Click
        ' Refills afterwards from m_lic, the same object passed to EnterLicense.
        RENBEDORStaticResources.MDIComm.EnterLicense(m_Conn, m_lic)
        FillFields()
    End Sub
End Class
