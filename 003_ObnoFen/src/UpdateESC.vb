' Queries a web service for the latest versions and download locations of four related products
' and caches them in fields exposed through read-only properties. It also decides how an update
' should be launched. Initialize must run first: it fills the version and URL fields and chooses
' m_szUpdateESC, which is either a local updater executable beside EXEPath() or the main product's
' download URL. LaunchUpdater then acts on that choice, while IsNewerVersion compares two version
' strings without touching stored state. Failures return False and keep their message for
' ErrorDescription.
Imports System.IO.Path
Imports System.IO.File
Imports System.IO


<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class UpdateESC

    ''' <summary>
    ''' Holds either the full path of the local updater executable or the main product's download
    ''' URL, as set by Initialize; LaunchUpdater branches on which one it holds.
    ''' </summary>
    Private m_szUpdateESC As String = ""
    ''' <summary>
    ''' Holds the message of the last failure from Initialize or LaunchUpdater; it stays Nothing
    ''' until a failure occurs and is not cleared on success.
    ''' </summary>
    Private m_szErr As String
    Private m_szESCVersion As String = ""
    Private m_szESCUrl As String = ""
    Private m_szESCPatchUrl As String = ""
    Private m_szCSVersion As String = ""
    Private m_szCSUrl As String = ""
    Private m_szMPVersion As String = ""
    Private m_szMPUrl As String = ""
    Private m_szMSVersion As String = ""
    Private m_szMSUrl As String = ""
    ''' <summary>
    ''' Version and customer number passed to Initialize, kept so LaunchUpdater can forward them to
    ''' the local updater.
    ''' </summary>
    Private m_szVersion As String = ""
    Private m_szCustomerNumber As String = ""

    Public ReadOnly Property UpdateESCLink() As String
        Get
            Return m_szUpdateESC
        End Get
    End Property
    Public Function ErrorDescription() As String
        Return m_szErr
    End Function
    Public Function Initialize(ByVal CustNo As String, ByVal Version As String) As Boolean
        Dim oWS As MainWebService.WebProductVersionsList120051 = Nothing
        m_szVersion = Version
        m_szCustomerNumber = CustNo

        Try
            Dim MainWebSvc As New MainWebService.MainWebService120100()
            SolveTia.Services.ProxySettings.InitProxySettings(MainWebSvc)
            ' The service is disposed right after this call, so only the returned list is used
            ' afterwards.
            oWS = MainWebSvc.GetProductVersionsByVersion( _
                   "YOUR_API_KEY", Version, CustNo)
            MainWebSvc.Dispose()
            MainWebSvc = Nothing

            ' A Nothing result is not treated as an error: the method still returns True and every
            ' field keeps its previous value, which is empty on a fresh instance.
            If oWS IsNot Nothing Then
                For Each productVersion As MainWebService.WebProductListRecord In oWS.WebProductsList
                    ' Records are matched by exact product name; a product absent from the list
                    ' leaves its fields unchanged, and if a name appears twice the later record
                    ' wins.
                    Select Case productVersion.Product
                        Case "Electronic Service Control"
                            m_szESCVersion = productVersion.Version
                            m_szESCUrl = productVersion.URL
                            m_szESCPatchUrl = productVersion.PatchURL
                        Case "ESC Connections Server"
                            m_szCSVersion = productVersion.Version
                            m_szCSUrl = productVersion.URL
                        Case "ESC MapPoint Server"
                            m_szMPVersion = productVersion.Version
                            m_szMPUrl = productVersion.URL
                        Case "ESC Mobile Server"
                            m_szMSVersion = productVersion.Version
                            m_szMSUrl = productVersion.URL
                    End Select
                Next

                ' A local updater is preferred; only when it is absent does the link fall back to
                ' the main product's download URL, which stays empty if that product was not
                ' listed.
                If IO.File.Exists(EXEPath() & "\" & "ESC Update.exe") Then
                    m_szUpdateESC = EXEPath() & "\" & "ESC Update.exe"
                Else
                    m_szUpdateESC = m_szESCUrl
                End If
                oWS = Nothing
            End If
        Catch ex As Exception
            m_szErr = ex.Message
            Return False
        End Try
        Return True
    End Function
    Public ReadOnly Property ESCVersion() As String
        Get
            Return m_szESCVersion
        End Get
    End Property
    Public ReadOnly Property ESCURL() As String
        Get
            Return m_szESCUrl
        End Get
    End Property
    Public ReadOnly Property ESCPatchURL() As String
        Get
            Return m_szESCPatchUrl
        End Get
    End Property
    Public ReadOnly Property CSVersion() As String
        Get
            Return m_szCSVersion
        End Get
    End Property
    Public ReadOnly Property CSURL() As String
        Get
            Return m_szCSUrl
        End Get
    End Property
    Public ReadOnly Property MPVersion() As String
        Get
            Return m_szMPVersion
        End Get
    End Property
    Public ReadOnly Property MPURL() As String
        Get
            Return m_szMPUrl
        End Get
    End Property
    Public ReadOnly Property MSVersion() As String
        Get
            Return m_szMSVersion
        End Get
    End Property
    Public ReadOnly Property MSURL() As String
        Get
            Return m_szMSUrl
        End Get
    End Property
    ''' <summary>
    ''' Pads both versions to fixed-width text so a plain string comparison orders them numerically.
    ''' Example: "1.2.3" becomes "Version 01.02.0003" and "1.10.0" becomes "Version 01.10.0000"; at
    ''' the first differing character '0' &lt; '1', so the result is True, whereas comparing "1.2"
    ''' with "1.10" unpadded would put '2' after '1'.
    ''' </summary>
    Public Function IsNewerVersion(ByVal CurVersion As String, ByVal AvailVersion As String) As Boolean
        Dim CV As String = ""
        Dim PV As String = ""

        ' Val turns an empty or non-numeric part into 0, so a part such as "x" is formatted as
        ' "00".
        Dim sp As String() = CurVersion.Split(CChar("."))
        CV = "Version " & _
             Format(Val(sp(0)), "00") & "." & _
             Format(Val(sp(1)), "00") & "." & _
             Format(Val(sp(2)), "0000")

        If Not String.IsNullOrEmpty(AvailVersion) Then
            sp = AvailVersion.Split(CChar("."))
            PV = "Version " & _
                 Format(Val(sp(0)), "00") & "." & _
                 Format(Val(sp(1)), "00") & "." & _
                 Format(Val(sp(2)), "0000")
        Else
            ' With no available version PV is empty, and CV always compares greater than the empty
            ' string, so the method returns False.
            PV = ""
        End If

        ' Is there a new version
        If CV < PV Then
            Return True
        Else
            Return False
        End If

    End Function
    Public Function LaunchUpdater() As Boolean
        Try
            ' Compared case-insensitively against the same path Initialize built, so this branch
            ' runs only when Initialize found the local updater.
            If String.Equals(m_szUpdateESC, EXEPath() & "\" & "ESC Update.exe", StringComparison.OrdinalIgnoreCase) Then
                ' Arguments are space-separated in a fixed order: version, customer number, proxy
                ' host, port, user and password; Trim removes only outer spaces, so an empty value
                ' in the middle leaves a double space.
                Dim szCommand As String = m_szVersion
                szCommand &= " " & m_szCustomerNumber
                szCommand &= " " & SolveTia.Services.ProxySettings.HTTPProxy
                szCommand &= " " & SolveTia.Services.ProxySettings.HTTPPort.ToString
                szCommand &= " " & SolveTia.Services.ProxySettings.HTTPUser
                szCommand &= " " & SolveTia.Services.ProxySettings.HTTPPassword
                Process.Start(m_szUpdateESC, szCommand.Trim)
            Else
                Dim oUri As Uri = Nothing
                ' Only absolute http or https addresses are opened with the shell; an empty link,
                ' as when Initialize was never called or failed, falls into the error branch.
                If Uri.TryCreate(m_szUpdateESC, UriKind.Absolute, oUri) AndAlso _
                   (oUri.Scheme = Uri.UriSchemeHttp OrElse oUri.Scheme = Uri.UriSchemeHttps) Then
                    Process.Start(oUri.AbsoluteUri)
                Else
                    m_szErr = "The update location is not a valid web address."
                    Return False
                End If
            End If
        Catch ex As Exception
            m_szErr = ex.Message
            Return False
        End Try
        Return True
    End Function
End Class
