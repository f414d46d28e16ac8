' Looks up the small icon that the Windows registry associates with a file extension, and keeps it
' so that callers can fetch it or draw it. CreateIconFromExtension releases any icon it already
' holds and makes sure the extension starts with a dot. It sends one extension to an embedded
' resource; for any other it reads the path and index from HKEY_CLASSES_ROOT and extracts that
' icon. ReturnIcon and DrawSmallIconToHdc both use that one held icon, and Dispose releases it.
Imports Microsoft.Win32

Public Class AssociatedIcon:Implements IAssociatedIcon

    'Declare ExtractIconEx Function in shell32.DLL to extract the icon and 
    'return a handle to it.
    Public Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" _
    (ByVal lpszFile As String, _
    ByVal nIconIndex As Integer, _
    ByRef phiconLarge As Integer, _
    ByRef phiconSmall As Integer, _
    ByVal nIcons As Long) As Integer

    Public Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As Integer) As Integer

    Private m_iconSmall As Icon

    Public Sub New()
        MyBase.New()
    End Sub

    Public Function CreateIconFromExtension(ByVal szExtension As String) As Boolean Implements IAssociatedIcon.CreateIconFromExtension
        Dim bReturn As Boolean = True

        ' The earlier icon is released first, so a failed lookup leaves ReturnIcon as Nothing and
        ' never hands back the icon from a previous extension.
        If m_iconSmall IsNot Nothing Then
            m_iconSmall.Dispose()
            m_iconSmall = Nothing
        End If

        Try
            ' An empty or Nothing extension makes Chars(0) throw, and the function returns False;
            ' "txt" becomes ".txt".
            If szExtension.Chars(0) <> "." Then szExtension = "." & szExtension
        Catch ex As Exception
            Return False
        End Try


        If szExtension.ToLower = ".escword" Then
            m_iconSmall = GetEmbeddedIcon("WordProcessor.ico")
            Return True
        End If

        Try
            Dim RegHeavy As RegistryKey = Registry.ClassesRoot
            Dim objRegKey As RegistryKey = RegHeavy.OpenSubKey(szExtension)
            objRegKey.GetValueNames()
            ' The extension key's default value names a class key, and that key's DefaultIcon
            ' value holds "path,index"; if any key or value is missing, the chained call throws
            ' and the function returns False.
            Dim objRegKey2 As RegistryKey = RegHeavy.OpenSubKey(objRegKey.GetValue("").ToString)
            Dim objRegKey3 As RegistryKey = objRegKey2.OpenSubKey("DefaultIcon")
            Dim IconLocation As String = objRegKey3.GetValue("").ToString
            Dim arStrings() As String = IconLocation.Split(","c)

            ' "C:\app.exe" has no comma and splits into one element, so a second slot is added; an
            ' empty or missing index then becomes "0".
            If arStrings.Length < 2 Then ReDim Preserve arStrings(1)
            If arStrings(1) = Nothing Then arStrings(1) = "0"

            ' A failed extraction, such as a non-numeric index that CInt rejects, leaves the icon
            ' as Nothing but still returns True.
            Try
                m_iconSmall = ExtractIconFromExe(arStrings(0), False, CInt(arStrings(1)))
            Catch ex As Exception
                m_iconSmall = Nothing
            End Try

        Catch ex As Exception
            bReturn = False
        End Try

        Return bReturn
    End Function

    Public ReadOnly Property ReturnIcon() As Icon Implements IAssociatedIcon.ReturnIcon
        Get
            Return m_iconSmall
        End Get
    End Property

    Public Sub DrawSmallIconToHdc(ByVal hDC As IntPtr, ByVal x As Integer, ByVal y As Integer) Implements IAssociatedIcon.DrawSmallIconToHdc
        Try
            ' Any error, including having no icon, is swallowed, so the call just draws nothing;
            ' the icon is drawn at its own size.
            Dim g As Graphics = Graphics.FromHdc(hDC)
            g.DrawIconUnstretched(m_iconSmall, New Rectangle(x, y, m_iconSmall.Width, m_iconSmall.Height))
            g.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub Dispose() Implements IAssociatedIcon.Dispose
        If m_iconSmall IsNot Nothing Then
            m_iconSmall.Dispose()
            m_iconSmall = Nothing
        End If
    End Sub


End Class
