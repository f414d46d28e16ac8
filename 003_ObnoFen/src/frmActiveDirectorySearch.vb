' Shows a modal list of user accounts and returns the chosen account name. On load it reads the
' current user domain and machine name, then Fill lists accounts from a directory search and
' switches to a WMI query of Win32_UserAccount if anything in that search throws. Each list row is
' a clsADObject wrapping either a SearchResult or a ManagementObject; the wrapper filters out
' computers and system accounts and supplies the row text through ToString. OK copies the selected
' wrapper's UserName into m_szUserName, which callers read through UserName after an OK result.
' The m_bInDomain flag, set by Fill, picks the labels.
Imports ObnoFen.modUtils
Imports System.Management
Imports System.DirectoryServices


Friend Class frmActiveDirectorySearch

    ''' <summary>
    ''' Each property checks the SearchResult first and the ManagementObject second, so if both were
    ''' set the directory data would win.
    ''' </summary>
    Private Class clsADObject

        Private m_objAd As SearchResult = Nothing
        Private m_objManagement As ManagementObject = Nothing

        Public Property SearchResultObj() As SearchResult
            Get
                Return m_objAd
            End Get
            Set(ByVal value As SearchResult)
                m_objAd = value
            End Set
        End Property

        Public Property ManagementObj() As ManagementObject
            Get
                Return m_objManagement
            End Get
            Set(ByVal value As ManagementObject)
                m_objManagement = value
            End Set
        End Property
        ''' <summary>
        ''' Returns False only when some ObjectClass value is "computer", ignoring case and spaces.
        ''' Unreadable values are skipped, and a wrapper with no SearchResult counts as a user.
        ''' </summary>
        Public ReadOnly Property IsUser() As Boolean
            Get
                If m_objAd IsNot Nothing Then
                    Dim i As Integer
                    For i = 0 To m_objAd.Properties("ObjectClass").Count - 1
                        Try
                            Dim szClass As String
                            szClass = CType(m_objAd.Properties("ObjectClass")(i), String)
                            If szClass.Trim.ToLower = "computer" Then
                                Return False
                            End If
                        Catch ex As Exception

                        End Try
                    Next

                End If
                Return True
            End Get

        End Property
        ''' <summary>
        ''' Compares the WMI Domain value with szDomain, ignoring case and surrounding spaces. A
        ''' wrapper without a ManagementObject always passes.
        ''' </summary>
        Public ReadOnly Property IsInDomain(ByVal szDomain As String) As Boolean
            Get
                If m_objManagement IsNot Nothing Then
                    Dim szUserDomain As String = ""
                    szUserDomain = CType(m_objManagement("Domain"), String).Trim.ToLower
                    If szUserDomain.Trim.ToLower <> szDomain.Trim.ToLower Then
                        Return False
                    End If
                End If
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The name comes from samaccountname for directory rows and from Name for WMI rows; if
        ''' reading fails, the name stays empty and matches none of the checks below. For WMI rows,
        ''' any Status other than "OK" marks the account as system so that it is hidden.
        ''' </summary>
        Public ReadOnly Property IsSystemAccount() As Boolean
            Get
                Dim szName As String = ""
                'Get user name
                If m_objAd IsNot Nothing Then
                    Try
                        szName = CType(m_objAd.Properties("samaccountname")(0), String)
                        szName = szName.Trim.ToLower
                    Catch ex As Exception

                    End Try
                ElseIf m_objManagement IsNot Nothing Then
                    Try
                        szName = CType(m_objManagement("Name"), String).Trim
                        szName = szName.Trim.ToLower
                    Catch ex As Exception

                    End Try
                    'check disabled accounts
                    Try
                        If CType(m_objManagement("Status"), String).Trim.ToUpper <> "OK" Then Return True
                    Catch ex As Exception

                    End Try

                End If
                If szName = "sql" Or szName = "sqldebugger" Then
                    Return True
                ElseIf szName = "krbtgt" Then
                    Return True
                Else
                    ' The length test keeps Substring(0, 5) in range. For example, "iusr_web"
                    ' yields "iusr_" and returns True, while "iusr" (length 4) skips the prefix
                    ' checks and returns False.
                    If szName.Length > 4 Then
                        If szName.Substring(0, 5) = "iusr_" Then Return True
                        If szName.Substring(0, 5) = "iwam_" Then Return True
                        If szName.Substring(0, 5) = "vusr_" Then Return True

                    End If
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Directory rows give the logon name (samaccountname), while WMI rows give FullName. A
        ''' missing value on either path returns an empty string.
        ''' </summary>
        Public ReadOnly Property UserName() As String
            Get
                If m_objAd IsNot Nothing Then
                    Try
                        Return CType(m_objAd.Properties("samaccountname")(0), String)
                    Catch ex As Exception
                    End Try
                ElseIf m_objManagement IsNot Nothing Then
                    Try
                        Return CType(m_objManagement("FullName"), String)
                    Catch ex As Exception

                    End Try
                End If
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' The ListBox shows this text. For example, display name "Sales Desk" with logon "sales1"
        ''' gives "Sales Desk (sales1)". A logon alone gives "sales1", a display name alone is shown
        ''' as is, and neither gives "".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim szFriendlyName As String = ""
            Dim szUserName As String = ""

            If m_objAd IsNot Nothing Then
                Try
                    szFriendlyName = CType(m_objAd.Properties("displayname")(0), String)
                Catch ex As Exception

                End Try
                Try
                    szUserName = CType(m_objAd.Properties("samaccountname")(0), String)
                Catch ex As Exception

                End Try

            ElseIf m_objManagement IsNot Nothing Then
                Try
                    szFriendlyName = CType(m_objManagement("FullName"), String).Trim
                Catch ex As Exception

                End Try
                Try
                    szUserName = CType(m_objManagement("Name"), String).Trim
                Catch ex As Exception

                End Try
            End If

            Dim szOut As String
            szOut = szFriendlyName
            If szOut = "" And szUserName <> "" Then
                szOut = szUserName
            ElseIf szOut <> "" And szUserName <> "" Then
                szOut = szOut & " (" & szUserName & ")"
            End If
            Return szOut
        End Function
    End Class

    ''' <summary>
    ''' Filled by GetLocalComputerInfo and used to build both the LDAP and WinNT paths and the WMI
    ''' domain filter.
    ''' </summary>
    Private m_szDomainName As String = ""
    Private m_szComputerName As String = ""
    ''' <summary>
    ''' Stays empty unless OK is clicked with a row selected.
    ''' </summary>
    Private m_szUserName As String = ""
    ''' <summary>
    ''' True only when the directory search ran to the end without an exception.
    ''' </summary>
    Private m_bInDomain As Boolean = False
    ''' <summary>
    ''' The order matters here: names must be read before Fill builds its search paths, and Fill
    ''' must set m_bInDomain before the caption and label are chosen.
    ''' </summary>
    Private Sub frmActiveDirectory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BeginWaitCursor()
        GetLocalComputerInfo()
        Fill()
        If m_bInDomain Then
            lblDomain.Text = "Domain: " & m_szDomainName
            Me.Text = "Domain User Account List"
        Else
            lblDomain.Text = "Workgroup: " & m_szDomainName
            Me.Text = "Workgroup User Account List"
        End If
        EndWaitCursor()
    End Sub

    Public ReadOnly Property DomainName() As String
        Get
            Return m_szDomainName
        End Get
    End Property
    Public ReadOnly Property ComputerName() As String
        Get
            Return m_szComputerName
        End Get
    End Property
    Public ReadOnly Property UserName() As String
        Get
            Return m_szUserName
        End Get
    End Property
    Public Function GetLocalComputerInfo() As Boolean

        m_szDomainName = System.Environment.UserDomainName
        m_szComputerName = System.Environment.MachineName

        Return True

    End Function
    ''' <summary>
    ''' Queries the local root\cimv2 namespace for every user account. Exceptions are not caught
    ''' here; Fill's fallback handler absorbs them.
    ''' </summary>
    Public Function GetUsersInfoCollection() As System.Management.ManagementObjectCollection
        Dim objSearcher As ManagementObjectSearcher
        Dim objCollection As ManagementObjectCollection

        Dim mgmtScope As ManagementScope
        mgmtScope = New ManagementScope("root\cimv2")
        Dim szQueryString As String = "SELECT * FROM Win32_UserAccount"

        Dim query As ObjectQuery = New SelectQuery(szQueryString)
        objSearcher = New ManagementObjectSearcher(mgmtScope, query)
        objCollection = objSearcher.Get
        Return objCollection
    End Function

    ''' <summary>
    ''' Returns False only when both the directory path and the WMI path fail. The list is cleared
    ''' once at the start, so rows added by the directory loop before an exception stay when the WMI
    ''' rows are appended.
    ''' </summary>
    Private Function Fill() As Boolean
        Try
            lbUsers.Items.Clear()
            'try a domain bind first
            Dim objDirEntry As DirectoryEntry = New DirectoryEntry

            Try
                ' An LDAP bind to the domain is tried first; the WinNT path to the local machine
                ' is used only if constructing the LDAP entry throws.
                objDirEntry = New DirectoryEntry("LDAP://" & m_szDomainName)
            Catch ex As Exception
                objDirEntry = New DirectoryEntry("WinNT://" & m_szDomainName & "/" & m_szComputerName)
            End Try
            Dim dirSearcher As New DirectorySearcher(objDirEntry)
            dirSearcher.SearchScope = SearchScope.Subtree 'make sure that we search recursively
            ' The user filter can also match computer objects, which is why IsUser is checked
            ' below.
            dirSearcher.Filter = "(ObjectClass=user)"
            For Each result As SearchResult In dirSearcher.FindAll()
                Dim objAD As clsADObject = New clsADObject
                objAD.SearchResultObj = result
                ' Keeps rows that are neither computers nor system accounts. Note that the
                ' directory path applies no domain check.
                If objAD.IsUser = True And objAD.IsSystemAccount = False Then
                    lbUsers.Items.Add(objAD)
                End If

            Next
            m_bInDomain = True
        Catch ex As Exception
            m_bInDomain = False
            Try
                Dim objCol As ManagementObjectCollection
                objCol = GetUsersInfoCollection()
                For Each objInfo As ManagementObject In objCol
                    Dim objAD As clsADObject = New clsADObject
                    objAD.ManagementObj = objInfo
                    ' On the WMI path, disabled and system accounts are dropped, along with any
                    ' account whose Domain differs from the current user domain.
                    If objAD.IsSystemAccount = False And objAD.IsInDomain(m_szDomainName) Then
                        lbUsers.Items.Add(objAD)

                    End If

                Next
            Catch ex2 As Exception
                ' On a double failure the list may be empty or partly filled, and m_bInDomain
                ' stays False, so the workgroup labels are shown.
                Return False

            End Try

        End Try

        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Without a selection the dialog stays open and no result is set.
        If lbUsers.SelectedItem Is Nothing Then
            ShowMessageBox("You must select a user to proceed", MsgBoxStyle.Critical, "Selection Error")
        Else

            ' The cast is valid because Fill only ever adds clsADObject instances to lbUsers.
            Dim objAD As clsADObject = CType(lbUsers.SelectedItem, clsADObject)
            m_szUserName = objAD.UserName
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel leaves m_szUserName unchanged, so callers should check DialogResult before
        ' reading UserName.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
