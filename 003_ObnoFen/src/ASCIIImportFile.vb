''' <summary>
''' Holds an import definition that maps fields of a text source onto a destination table, and moves
''' that definition to and from disk. Save writes the settings and each MatchedField as an XML
''' document. Load first reads that XML form; on any exception it rereads the same file as
''' comma-separated lines, one setting per line, split by ParseCSVLine. Both load paths fill the
''' same private fields the properties expose, and the getters trim their text while Save writes the
''' stored values untrimmed. Failures return False and leave a message for ErrorDescription.
''' </summary>
Public Class ASCIIImportFile
    Public Enum ImportModeEnum
        UpdateExistingRecords = 0
        OnlyUpdateEmptyFields = 1
        AddNewRecords = 2
        ReplaceEntireFile = 3
    End Enum

    ''' <summary>
    ''' One mapping entry: Counter, Left and Right are whole numbers and DefaultValue is text, and
    ''' Save and Load carry all four through unchanged.
    ''' </summary>
    Public Class MatchedField
        Public Counter As Integer = 0
        Public Left As Integer = 0
        Public Right As Integer = 0
        Public DefaultValue As String = ""
    End Class

    ''' <summary>
    ''' Set only when Save or Load returns False and never cleared on success, so it can still hold
    ''' a message from an earlier failed call.
    ''' </summary>
    Private m_Err As String = ""
    Private m_DestinationTable As String = ""
    Private m_SourceDir As String = ""
    Private m_SourceFilename As String = ""
    Private m_Mode As ImportModeEnum
    ''' <summary>
    ''' Load appends to whatever entries are already here rather than replacing them, so loading
    ''' twice into one instance gives both sets.
    ''' </summary>
    Private m_MatchedFields As New List(Of MatchedField)

    Public Function ErrorDescription() As String
        Return m_Err
    End Function

    Public Property DestinationTable As String
        Get
            Return m_DestinationTable.Trim
        End Get
        Set(value As String)
            m_DestinationTable = value
        End Set
    End Property

    Public Property SourceDir As String
        Get
            Return m_SourceDir.Trim
        End Get
        Set(value As String)
            m_SourceDir = value
        End Set
    End Property

    Public Property SourceFile As String
        Get
            Return m_SourceFilename.Trim
        End Get
        Set(value As String)
            m_SourceFilename = value
        End Set
    End Property

    Public Property Mode As ImportModeEnum
        Get
            Return m_Mode
        End Get
        Set(value As ImportModeEnum)
            m_Mode = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list rather than a copy, so callers add or remove matches directly; the
    ''' setter makes the given list the new backing list.
    ''' </summary>
    Public Property Matches As IList
        Get
            Return m_MatchedFields
        End Get
        Set(value As IList)
            m_MatchedFields = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a Definition root with Destination, SourceDir, SourceFile, Mode (the enum written as
    ''' its integer) and a Matches element with one Match per entry; any exception, such as an
    ''' unwritable path, gives False and a message.
    ''' </summary>
    Public Function Save(File As String) As Boolean
        Try
            Dim ImportDefinition = New XElement("Definition",
                                        New XElement("Destination", m_DestinationTable),
                                        New XElement("SourceDir", m_SourceDir),
                                        New XElement("SourceFile", m_SourceFilename),
                                        New XElement("Mode", CInt(m_Mode).ToString))
            Dim Matches As New XElement("Matches")
            For Each Field In m_MatchedFields
                Dim xeField = New XElement("Match", New XElement("Counter", Field.Counter.ToString),
                                New XElement("Left", Field.Left.ToString),
                                New XElement("Right", Field.Right.ToString),
                                New XElement("Default", Field.DefaultValue))
                Matches.Add(xeField)
            Next
            ImportDefinition.Add(Matches)
            ImportDefinition.Save(File)
        Catch ex As Exception
            m_Err = "Error saving " & File & ": " & ex.Message
            Return False
        End Try
        Return True

    End Function

    Public Function Load(File As String) As Boolean
        ' A missing file returns before any field is touched.
        If IO.File.Exists(File) = False Then
            m_Err = "The specified file doesn't exist: " & File
            Return False
        End If
        Try
            ' DTD processing is prohibited and no resolver is set, so a file carrying a DTD throws
            ' here and is then read by the old-style parser below.
            Dim Settings As New Xml.XmlReaderSettings With {.DtdProcessing = Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing}
            Dim ImportDefinition As XElement
            Using Reader = Xml.XmlReader.Create(File, Settings)
                ImportDefinition = XElement.Load(Reader)
            End Using
            ' A missing element makes Element return Nothing and .Value throw, which also sends
            ' the file to the old-style parser; fields assigned before the throw keep their
            ' values.
            m_DestinationTable = ImportDefinition.Element("Destination").Value
            m_SourceDir = ImportDefinition.Element("SourceDir").Value
            m_SourceFilename = ImportDefinition.Element("SourceFile").Value
            ' No range check, so an integer other than 0 to 3 is stored as is.
            m_Mode = Integer.Parse(ImportDefinition.Element("Mode").Value)
            Dim Matches = ImportDefinition.Element("Matches")
            For Each Field In Matches.Elements
                Dim Match = New MatchedField
                With Match
                    ' CStr on a missing child gives Nothing and Integer.Parse then throws, taking
                    ' the same fallback; matches already added stay in the list.
                    .Counter = Integer.Parse(CStr(Field.Element("Counter")))
                    .Left = Integer.Parse(CStr(Field.Element("Left")))
                    .Right = Integer.Parse(CStr(Field.Element("Right")))
                    .DefaultValue = CStr(Field.Element("Default"))
                End With
                m_MatchedFields.Add(Match)
            Next
        Catch oex As Exception
            'Old style
            Try
                Dim br As Object = New BinaryStreamReader(File)
                If br Is Nothing Then
                    m_Err = "Unable to open interface definition file: " & File
                    Return False
                End If
                ' Reading stops at the first empty line or end of input, so a blank line ends the
                ' definition even if more lines follow it.
                Dim s As String = br.Readline
                Dim ss() As String
                Do While String.IsNullOrEmpty(s) = False
                    ' Zero-based, so ss(0) is the line's key; lines whose key matches no case are
                    ' skipped.
                    ss = ParseCSVLine(s, True)
                    Select Case ss(0)
                        Case "Destination Table"
                            ' Only the text before the first tab is kept, so "Orders" followed by
                            ' a tab and more text gives "Orders".
                            m_DestinationTable = ss(1).Split(vbTab)(0)
                        Case "Source Table"
                            ' ss(1) is not used; a line with fewer than four fields throws out of
                            ' range, which the inner Catch turns into a failed load.
                            m_SourceDir = ss(2)
                            m_SourceFilename = ss(3)
                            If String.IsNullOrEmpty(m_SourceDir) Then m_SourceDir = CurDir()
                            ' Example: an empty directory with current directory C:\work becomes
                            ' "C:\work\"; a directory already ending in a backslash is left alone.
                            If Right(m_SourceDir, 1) <> "\" Then m_SourceDir &= "\"
                        Case "Update Mode"
                            m_Mode = Integer.Parse(ss(1))
                        Case "Matched Fields"
                            Dim Field = New MatchedField
                            With Field
                                ' Missing trailing fields leave the defaults 0 and "";
                                ' Convert.ToInt16 throws for values outside -32768 to 32767,
                                ' failing the whole load.
                                If ss.Length > 1 Then .Counter = Convert.ToInt16(ss(1))
                                If ss.Length > 2 Then .Left = Convert.ToInt16(ss(2))
                                If ss.Length > 3 Then .Right = Convert.ToInt16(ss(3))
                                If ss.Length > 4 Then .DefaultValue = ss(4)
                            End With
                            m_MatchedFields.Add(Field)
                    End Select
                    s = br.Readline
                Loop
                br.Close()
            Catch ioex As Exception
                ' Any failure in the old-style path returns False with this one message; settings
                ' and matches read before the failure remain.
                m_Err = "Could not read file: " & File
                Return False
            End Try
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Example: a,"b,c", gives ["a","b,c"], the quoted comma kept inside the second field.
    ''' </summary>
    Friend Function ParseCSVLine(s As String, bZeroBased As Boolean) As String()
        'This function parses a line and worries about embedded commas in quoted strings
        'Returns a string array with fields found
        Dim ss As New List(Of String)
        ' With bZeroBased False an empty slot comes first, so the first real field sits at index
        ' 1.
        If Not bZeroBased Then ss.Add("")
        If String.IsNullOrEmpty(s) Then Return ss.ToArray
        Dim bInQuote As Boolean = False
        Dim sField As String = ""

        For i As Integer = 0 To s.Length - 1
            ' Quote characters only toggle the state and are never copied, so a doubled quote
            ' inside quoted text toggles twice and vanishes: "a""b" yields ab.
            If s(i) = """" And bInQuote = False Then 'Start of quoted string
                bInQuote = True
            ElseIf s(i) = """" And bInQuote = True Then
                bInQuote = False
            ElseIf s(i) = "," And bInQuote = False Then
                ss.Add(sField.Trim)
                sField = ""
            Else
                sField = sField & s(i)
            End If
        Next

        ' A trailing comma leaves sField empty, so no empty last field is added; a whitespace-only
        ' last field is non-empty here and is added as "".
        If Not String.IsNullOrEmpty(sField) Then
            ss.Add(sField.Trim)
            sField = ""
        End If
        Return ss.ToArray
    End Function

End Class
