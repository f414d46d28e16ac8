''' <summary>
''' Plays one of four notification WAV files embedded as resources in the executing assembly. Play
''' maps the enum value to a file name, builds the manifest resource name from the assembly's simple
''' name, and then plays the sound either blocking the caller or in the background.
''' </summary>
Public Class SoundNotifications

    Public Enum SoundEnum
        AddingNewItem
        ItemDoesntExist
        ScanItem
        ScanSerialNumber
    End Enum

    Public Shared Sub Play(ByVal Value As SoundEnum, ByVal Wait As Boolean)

        Dim szFilename As String = ""
        Select Case Value
            Case SoundEnum.AddingNewItem
                szFilename = "Notification_Adding_New_Item.wav"

            Case SoundEnum.ItemDoesntExist
                szFilename = "Notification_Item_Doesnt_Exist.wav"

            Case SoundEnum.ScanItem
                szFilename = "Notification_Scan_Item.wav"

            Case SoundEnum.ScanSerialNumber
                szFilename = "Notification_Scan_Serial_Number.wav"
        End Select

        ' Read from Embedded Resource
        Dim Asm As System.Reflection.Assembly = _
                    System.Reflection.Assembly.GetExecutingAssembly()

        Dim AppName As String = Asm.FullName
        ' A full assembly name starts with the simple name before the first comma; "Name,
        ' Version=…" yields "Name".
        Dim Pos As Integer = InStr(AppName, ",")
        AppName = Microsoft.VisualBasic.Left(AppName, Pos - 1)

        ' The lookup finds resources whose manifest name is the assembly's simple name, a dot,
        ' then the file name.
        Dim oStream As System.IO.Stream = _
                    Asm.GetManifestResourceStream(AppName & "." & szFilename)

        If Wait Then
            ' WaitToComplete blocks the calling thread until the sound finishes; Background
            ' returns at once.
            My.Computer.Audio.Play(oStream, AudioPlayMode.WaitToComplete)

        Else

            My.Computer.Audio.Play(oStream, AudioPlayMode.Background)

        End If

    End Sub
End Class
