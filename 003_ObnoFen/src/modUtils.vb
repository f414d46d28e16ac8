Imports System.Drawing
Imports System.IO
Imports System.Runtime.CompilerServices

''' <summary>
''' Shared helpers: XML text, wait cursor, embedded resources, typing case, addresses and fonts.
''' </summary>
Public Module modUtils
    Private m_iWaitCount As Integer = 0

    ''' <summary>
    ''' Escapes text for an XML element or attribute value.
    ''' </summary>
    Public Function XMLCode(ByVal Text As String) As String
        If Text Is Nothing Then Return ""
        Return Text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
    End Function

    ''' <summary>
    ''' Calls nest: the cursor returns to normal when every BeginWaitCursor has had its EndWaitCursor.
    ''' </summary>
    Public Sub BeginWaitCursor()
        m_iWaitCount += 1
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub EndWaitCursor()
        If m_iWaitCount > 0 Then m_iWaitCount -= 1
        If m_iWaitCount = 0 Then Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A resource embedded in this assembly under its file name (e.g. "ZipCodes.txt"); Nothing when absent.
    ''' </summary>
    Public Function GetEmbeddedFileStream(ByVal Name As String) As Stream
        Dim objAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Return objAssembly.GetManifestResourceStream(objAssembly.GetName().Name & "." & Name)
    End Function

    Public Function GetEmbeddedImage(ByVal Name As String) As Bitmap
        Using s As Stream = GetEmbeddedFileStream(Name)
            If Name.ToLower.EndsWith(".ico") Then Return New Icon(s).ToBitmap()
            Return New Bitmap(Image.FromStream(s))
        End Using
    End Function

    Public Function GetEmbeddedIcon(ByVal Name As String) As Icon
        Using s As Stream = GetEmbeddedFileStream(Name)
            Return New Icon(s)
        End Using
    End Function

    ''' <summary>
    ''' KeyPress helper for name fields: the first letter of each word is typed in upper case; with
    ''' FirstWordOnly only the first letter of the text is.
    ''' </summary>
    Public Sub Properstring(ByVal Ctl As Object, ByVal e As KeyPressEventArgs, ByVal FirstWordOnly As Boolean)
        If Not Char.IsLetter(e.KeyChar) Then Exit Sub
        Dim iPos As Integer = Ctl.SelectionStart
        Dim szText As String = Ctl.Text
        If iPos = 0 OrElse (Not FirstWordOnly AndAlso szText.Length >= iPos AndAlso szText.Chars(iPos - 1) = " "c) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    ''' <summary>
    ''' Marks a table as changed for the integrations that copy it.
    ''' </summary>
    Public Sub SetUpdateFlag(ByVal Conn As DatabaseConnection, ByVal Table As IntegrationUpdateFlags.eTables)
        Dim objFlags As New IntegrationUpdateFlags(Conn)
        If objFlags.Load() Then
            objFlags.Item(Table) = True
            objFlags.Save()
        End If
    End Sub

    ''' <summary>
    ''' The street line of an address: the first of the two that starts with a house number, else Addr1.
    ''' </summary>
    Public Function GetAddressLine(ByVal Addr1 As String, ByVal Addr2 As String) As String
        If Val(Left(Addr1, 1)) > 0 Then Return Addr1
        If Val(Left(Addr2, 1)) > 0 Then Return Addr2
        Return Addr1
    End Function

    Public Function CreateFont(ByVal Name As String, ByVal Size As Single, ByVal Bold As Boolean, ByVal Italic As Boolean, ByVal Underline As Boolean, ByVal Strikeout As Boolean) As Font
        Dim style As FontStyle = FontStyle.Regular
        If Bold Then style = style Or FontStyle.Bold
        If Italic Then style = style Or FontStyle.Italic
        If Underline Then style = style Or FontStyle.Underline
        If Strikeout Then style = style Or FontStyle.Strikeout
        Return New Font(Name, IIf(Size > 0, Size, 8.25F), style)
    End Function

    ''' <summary>
    ''' Perceived brightness 0-255 (below about 130 light text reads better).
    ''' </summary>
    Public Function Brightness(ByVal Clr As Color) As Integer
        Return CInt(Math.Sqrt(CDbl(Clr.R) * Clr.R * 0.241 + CDbl(Clr.G) * Clr.G * 0.691 + CDbl(Clr.B) * Clr.B * 0.068))
    End Function
    ''' <summary>
    ''' The items of an untyped list as a typed sequence.
    ''' </summary>
    <Extension()>
    Public Function IListToIEnumerable(Of T)(ByVal List As IList) As IEnumerable(Of T)
        Return List.Cast(Of T)()
    End Function
End Module
