' Packs files as serializable resource items and writes them back out to a folder, tracking which
' program version last extracted them. Items can be added from single files or whole directories,
' or loaded as XML from a file, a string or a resource embedded in the running assembly.
' ExtractAll saves every item to disk and then writes a version file. CheckVersion compares that
' file with ESCVersion, and LoadResourceAndExtract uses it to skip extraction when the versions
' match. Each operation returns a Boolean and records any failure message in ErrorDescription
' rather than throwing.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text

Public Class ESCResources
    Public Property XML As String = ""
    Public Property ResourceList As List(Of ResourceItem) = New List(Of ResourceItem)
    Public Property ErrorDescription As String = ""
    Public Property ESCVersion As String = ""
    ''' <summary>
    ''' When True, CheckVersion() check is skipped
    ''' </summary>
    Public Property IgnoreResourceVersion As Boolean = False

    ''' <summary>
    ''' Name of the version marker file that ExtractAll writes inside the extraction folder and that
    ''' CheckVersion reads back.
    ''' </summary>
    Private Const RESOURCE_VERSION_FILENAME As String = "RecourceVersion.txt"

    ''' <summary>
    ''' Adds a ResourceItem 
    ''' </summary>
    Public Sub AddItem(ByVal objResourceItem As ResourceItem)
        ResourceList.Add(objResourceItem)
    End Sub

    ''' <summary>
    ''' Adds file as a ResourceItem to ResourceList()
    ''' </summary>
    Public Function AddItemFromFile(ByVal szFilename As String) As Boolean
        Try
            Dim objResource As New ResourceItem
            If objResource.LoadFromFile(szFilename) = False Then Throw New ApplicationException(objResource.ErrorDescription)
            Me.AddItem(objResource)
            Return True
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Adds all files in directory to ResourceList() as ResourceItem
    ''' </summary>
    Public Function AddDirectory(ByVal szPath As String) As Boolean
        Try
            For Each szFilename In IO.Directory.EnumerateFiles(szPath)
                ' Stops at the first file that fails to load, passing on its message. Items added
                ' before that file stay in ResourceList.
                If Me.AddItemFromFile(szFilename) = False Then Throw New ApplicationException(Me.ErrorDescription)
            Next
            Return True
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Removes item from list()
    ''' </summary>
    Public Function DeleteItem(ByVal objResource As ResourceItem) As Boolean
        Try
            ' List.Remove just returns False when the item is absent, so this method still returns
            ' True in that case.
            Me.ResourceList.Remove(objResource)
            Return True
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Loads xml from file
    ''' </summary>
    Public Function LoadFromFile(ByVal szFilename As String) As Boolean
        Try
            Dim sr As New StreamReader(szFilename)
            Dim szXML As String = sr.ReadToEnd
            sr.Close()
            Return Me.LoadXML(szXML)
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads xml from a file in application's resource file & calls loadXML()
    ''' </summary>
    Public Function LoadFromResource(ByVal szFilename As String) As Boolean
        Try
            Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
            Dim szAsmName As String = asm.FullName
            ' The simple assembly name is the text before the first comma of FullName. For
            ' example, "My App, Version=…" becomes "My_App", and the resource looked up is
            ' "My_App.<szFilename>". If there is no comma, intPos is 0 and Substring throws, which
            ' lands in the Catch.
            Dim intPos As Integer = InStr(szAsmName, ",")
            szAsmName = szAsmName.Substring(0, intPos - 1)
            szAsmName = szAsmName.Replace(" ", "_")
            ' If no resource has that name, GetManifestResourceStream returns Nothing and the
            ' StreamReader constructor throws, so a wrong name shows up as a False return.
            Dim sr As New StreamReader(asm.GetManifestResourceStream(szAsmName & "." & szFilename))
            Return Me.LoadXML(sr.ReadToEnd)
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads a xml string & deserializes contents into this object.
    ''' </summary>
    Public Function LoadXML(ByVal szXML As String) As Boolean
        Try
            'read XML
            Using reader As Xml.XmlReader = System.Xml.XmlReader.Create(New StringReader(szXML))
                ' deserialize into the resource list
                Dim s As New XmlSerializer(GetType(List(Of ResourceItem)))
                ' CanDeserialize checks that the root element matches a serialized List(Of
                ' ResourceItem). This rejects foreign XML before deserializing.
                If s.CanDeserialize(reader) = False Then Throw New ApplicationException("Unable to deserialize Resource Item")
                ' Replaces the whole list rather than merging into it. If deserialization throws,
                ' the previous list is left untouched.
                Me.ResourceList = DirectCast(s.Deserialize(reader), List(Of ResourceItem))
            End Using
            Return True
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    Public Function SaveXML() As String
        Try
            Dim szXML As New StringBuilder
            Using writer As Xml.XmlWriter = System.Xml.XmlWriter.Create(szXML, GetXmlWriterSettings)
                ' serialize the resource list
                Dim s As New XmlSerializer(GetType(List(Of ResourceItem)))
                s.Serialize(writer, Me.ResourceList, GetXmlSerializerNamespaces)
            End Using
            Return szXML.ToString
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        ' An empty string signals failure. SaveToFile relies on this, and the message is already
        ' in ErrorDescription.
        Return ""
    End Function

    ''' <summary>
    ''' Serializes ResourceList() to xml string and Loads string into a file
    ''' </summary>
    Public Function SaveToFile(ByVal szFilename As String) As Boolean
        Try
            Dim szXML As String = Me.SaveXML()
            ' Returns False without overwriting the target file. SaveXML has already stored the
            ' error text.
            If String.IsNullOrEmpty(szXML) Then Return False
            Dim sw As New StreamWriter(szFilename)
            sw.Write(szXML)
            sw.Flush()
            sw.Close()
            Return True
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    Private Function GetXmlSerializerNamespaces() As Xml.Serialization.XmlSerializerNamespaces
        Dim xs As New Xml.Serialization.XmlSerializerNamespaces
        ' Registering only an empty prefix and namespace stops the serializer from adding the
        ' default xsi/xsd namespace declarations to the root element.
        xs.Add("", "")
        Return xs
    End Function

    Private Function GetXmlWriterSettings() As Xml.XmlWriterSettings
        Dim xws As New Xml.XmlWriterSettings
        xws.OmitXmlDeclaration = True
        xws.ConformanceLevel = System.Xml.ConformanceLevel.Auto
        xws.Indent = False
        ' Entitizing newlines keeps line breaks inside item data intact when the XML is read back.
        ' CheckCharacters = False lets characters that are invalid in XML be written instead of
        ' raising an error.
        xws.NewLineHandling = System.Xml.NewLineHandling.Entitize
        xws.CheckCharacters = False
        Return xws
    End Function

    ''' <summary>
    ''' Clears ResourceList
    ''' </summary>
    Public Sub Clear()
        Me.ResourceList.Clear()
    End Sub

    Public Function ExtractAll(ByVal szPath As String) As Boolean
        Try
            ' Ensures a trailing backslash so each item's Filename is joined straight onto the
            ' folder path.
            If Right(szPath, 1) <> "\" Then szPath &= "\"
            For Each objResource In Me.ResourceList
                If objResource.SaveAs(szPath & objResource.Filename) = False Then Throw New ApplicationException(objResource.ErrorDescription)
            Next
            ' The version file is written only after every item has been saved. A failed
            ' extraction therefore does not write a new version marker.
            If Me.WriteVersion(szPath) = False Then Throw New ApplicationException(Me.ErrorDescription)
            Return True
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Full path of the file that holds the version of the extracted resources.
    ''' </summary>
    Private Function RecourseVersionFilename(ByVal szPath As String) As String
        If Right(szPath, 1) <> "\" Then szPath &= "\"
        Return szPath & RESOURCE_VERSION_FILENAME
    End Function

    ''' <summary>
    ''' Format ESC Version as a 3 part version number XX.XX.XXX
    ''' </summary>
    Private Function FormatVersion(ByVal szVersion As String) As String
        Try
            Dim arrVersion As String() = szVersion.Split("."c)
            ' Pads each part so that different spellings of one version compare equal. For
            ' example, "1.2.3" and "01.02.003" both give "01.02.003". Val ignores trailing text
            ' such as a newline. Fewer than three parts, as in "1.2", raises an index error and
            ' yields "00.00.000".
            Return Format(Val(arrVersion(0)), "00") & "." & Format(Val(arrVersion(1)), "00") & "." & Format(Val(arrVersion(2)), "000")
        Catch ex As Exception
            Return "00.00.000"
        End Try
    End Function

    ''' <summary>
    ''' Return True if Recource version does not match ESC version
    ''' </summary>
    Public Function CheckVersion(ByVal szPath As String) As Boolean
        ' True here means extraction is needed, so ignoring the version always forces extraction.
        If Me.IgnoreResourceVersion = True Then Return True
        Try
            If File.Exists(RecourseVersionFilename(szPath)) Then
                Dim sr As New StreamReader(RecourseVersionFilename(szPath))
                Dim szResourceVersion As String = FormatVersion(sr.ReadToEnd)
                sr.Close()
                ' Both sides go through FormatVersion. This lets the raw ESCVersion text written
                ' by WriteVersion match its own formatted value. A missing file, a read error or a
                ' mismatch all fall through to True.
                If szResourceVersion = FormatVersion(Me.ESCVersion) Then Return False
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function

    Private Function WriteVersion(ByVal szPath As String) As Boolean
        Try
            Dim sw As New StreamWriter(RecourseVersionFilename(szPath))
            ' Stores ESCVersion unformatted, because CheckVersion normalizes both values before
            ' comparing.
            sw.Write(Me.ESCVersion)
            sw.Flush()
            sw.Close()
            Return True
        Catch ex As Exception
            Me.ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' if Recourse Version <> ESC Version, load and extract all resources
    ''' </summary>
    ''' <remarks>Return False only if LoadFromResource() or ExtractAll() fails</remarks>
    Public Function LoadResourceAndExtract(ByVal szResourceFilename As String, ByVal szExtractToPath As String) As Boolean
        ' When the stored version already matches, the method returns True without loading
        ' anything. In that case ResourceList keeps whatever it held before.
        If Me.CheckVersion(szExtractToPath) = True Then
            'load resource xml
            If Me.LoadFromResource(szResourceFilename) = True Then
                'extract files
                If Me.ExtractAll(szExtractToPath) = True Then
                    Return True
                End If
            End If
            Return False
        End If
        Return True
    End Function

End Class
