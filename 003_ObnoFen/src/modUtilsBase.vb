Imports System.IO

''' <summary>
''' Paths and the message box every form uses.
''' </summary>
Public Module modUtilsBase
    Public Const crlf As String = vbCrLf

    ''' <summary>
    ''' MsgBox with the same arguments (text, buttons and icon, title).
    ''' </summary>
    Public Function ShowMessageBox(ByVal Prompt As String, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As String = "") As MsgBoxResult
        Return MsgBox(Prompt, Buttons, IIf(Title = "", Application.ProductName, Title))
    End Function

    ''' <summary>
    ''' The per-user data folder of the program (work files, logs, layouts); created when missing.
    ''' </summary>
    Public Function ApplicationDataPath() As String
        Dim szPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ESC")
        If Not Directory.Exists(szPath) Then Directory.CreateDirectory(szPath)
        Return szPath
    End Function

    ''' <summary>
    ''' The folder the program runs from (its executable's), without a trailing separator.
    ''' </summary>
    Public Function EXEPath() As String
        Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
    End Function
End Module
