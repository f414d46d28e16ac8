''' <summary>
''' A trial run of an import definition (ASCIIImportFile): the records of its source file are read
''' one at a time and laid, through the matched fields, onto a new row of the destination table
''' (ResultRecordset) that is never saved. Matched field: Left is the destination field's index,
''' Right the source column's (from 0); an empty or missing column takes the default value.
''' </summary>
Public Class ASCIIImport
    Public Event Progress(ByVal iTotal As Long, ByVal iCurrent As Long)

    Private m_objProperties As ESCProperties
    Private m_Definition As ASCIIImportFile
    Private m_Source As BinaryStreamReader
    Private m_rs As SolveTia.Recordset
    Private m_Err As String = ""

    Public Sub SetProperties(ByRef PropObj As ESCProperties)
        m_objProperties = PropObj
    End Sub

    Public ReadOnly Property ErrorDescription As String
        Get
            Return m_Err
        End Get
    End Property

    Public ReadOnly Property ResultRecordset As SolveTia.Recordset
        Get
            Return m_rs
        End Get
    End Property

    ''' <summary>Loads the definition, opens its source file and lays out the first record.</summary>
    Public Function Test(ByVal InterfaceFilename As String) As Boolean
        m_Definition = New ASCIIImportFile
        If Not m_Definition.Load(InterfaceFilename) Then
            m_Err = m_Definition.ErrorDescription
            Return False
        End If
        Try
            m_Source = New BinaryStreamReader(IO.Path.Combine(m_Definition.SourceDir, m_Definition.SourceFile))
            m_rs = New SolveTia.Recordset
            m_rs.Open("SELECT * FROM [" & m_Definition.DestinationTable & "] WHERE 1 = 0", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try
        If ReadNextTest() Then Return True
        m_Err = "The source file holds no records: " & m_Definition.SourceFile
        Return False
    End Function

    ''' <summary>The next source record on a fresh unsaved row; False at the end of the file.</summary>
    Public Function ReadNextTest() As Boolean
        Dim s As String = m_Source.Readline
        If s Is Nothing Then Return False
        RaiseEvent Progress(m_Source.Length, m_Source.Position)
        Dim ss() As String = m_Definition.ParseCSVLine(s, True)
        If m_rs.EditMode <> ADODB.EditModeEnum.adEditNone Then m_rs.CancelUpdate()
        m_rs.AddNew()
        For Each Match As ASCIIImportFile.MatchedField In m_Definition.Matches
            Dim szValue As String = If(Match.Right >= 0 AndAlso Match.Right < ss.Length, ss(Match.Right), "")
            m_rs.Fields(Match.Left).Value = If(szValue.Length = 0, Match.DefaultValue, szValue)
        Next
        Return True
    End Function

    ''' <summary>Drops the unsaved row and closes the source file.</summary>
    Public Sub FinishTest()
        If m_rs IsNot Nothing Then
            If m_rs.EditMode <> ADODB.EditModeEnum.adEditNone Then m_rs.CancelUpdate()
            m_rs.Close()
            m_rs = Nothing
        End If
        If m_Source IsNot Nothing Then
            m_Source.Close()
            m_Source = Nothing
        End If
    End Sub
End Class
