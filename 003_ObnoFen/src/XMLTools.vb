''' <summary>
''' Turns an XML string into numbered records of flattened name and value pairs. Doc parses the
''' text, and TagName then selects the elements treated as records (by default, elements named like
''' the first child of QBXMLMsgsRs). FieldValue, Element and FieldByNum each read one record at a
''' time, counting from 1. Record and RecordRecurs flatten a record into parallel arrays of dotted
''' names, values and nesting levels, which each reader caches until a different record is
''' requested. Doc must be set before TagName, and TagName before any read.
''' </summary>
Public Class XMLTools
    Implements IXMLTools

    Private objXML As Xml.XmlDocument
    Private nodeList As Xml.XmlNodeList
    ''' <summary>
    ''' Record number whose fields FieldValue and Element currently hold cached; 0 matches no record
    ''' because records start at 1.
    ''' </summary>
    Private LastRec As Integer
    Private LastRecByNum As Integer
    Private m_Err As String
    ' Constructors
    Public Sub New()
        MyBase.New()
        LastRec = 0
        LastRecByNum = 0
        m_Err = "" ' Define a variable to return errors
        objXML = New System.Xml.XmlDocument
        ' With no resolver, LoadXml does not fetch external resources such as DTDs referenced by
        ' the text.
        objXML.XmlResolver = Nothing
    End Sub

    ' Methods
    Public Sub Dispose() Implements IXMLTools.Dispose
        ' After this, nodeList is Nothing, so Records returns 0, StatusCode -1, and the readers
        ' return empty strings through their Catch blocks.
        nodeList = Nothing
        objXML = Nothing
    End Sub

    ' Properties
    Public WriteOnly Property Doc() As String Implements IXMLTools.Doc
        Set(ByVal Value As String)
            m_Err = "" ' Reset Errrors
            Try
                ' Load Document
                objXML.LoadXml(Value)
            Catch ex As Exception
                ' Parse errors are stored rather than thrown; callers read them through
                ' ErrorDescription, which is cleared at the start of each load.
                m_Err = ex.Message ' Set Errors
            End Try
        End Set
    End Property

    Public WriteOnly Property TagName() As String Implements IXMLTools.TagName
        Set(ByVal Value As String)
            Try
                ' Clear Node
                nodeList = Nothing

                ' An empty name selects the default record element: every element named like the
                ' first child of the first QBXMLMsgsRs element. If no such element exists, the
                ' lookup throws and the Catch leaves nodeList Nothing.
                If Len(Value) = 0 Then
                    ' Select First Node
                    nodeList = objXML.GetElementsByTagName("QBXMLMsgsRs")
                    nodeList = objXML.GetElementsByTagName(nodeList.Item(0).ChildNodes.Item(0).Name)
                Else
                    ' Set the Node
                    nodeList = objXML.GetElementsByTagName(Value)
                End If
                ' Reset Error
                Err.Number = 0

                ' Resetting both markers to 0 makes the next read of any record from 1 up rebuild
                ' its fields from the new selection.
                LastRec = 0
                LastRecByNum = 0
            Catch ex As Exception
                nodeList = Nothing
            End Try
        End Set
    End Property

    Public ReadOnly Property StatusCode() As Integer Implements IXMLTools.StatusCode
        Get
            ' With no selection, -1 signals that no status is available; a first element with no
            ' attributes yields 0.
            If nodeList Is Nothing Then
                StatusCode = -1
            Else
                ' Only the first selected element is consulted, and the text of its statusCode
                ' attribute is converted with CInt.
                If nodeList.Item(0).Attributes.Count > 0 Then
                    StatusCode = CInt(nodeList.Item(0).Attributes.GetNamedItem("statusCode").Value)
                Else
                    StatusCode = 0
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property StatusMessage() As String Implements IXMLTools.StatusMessage
        Get
            If nodeList Is Nothing Then
                StatusMessage = ""
            Else
                If nodeList.Item(0).Attributes.Count > 0 Then
                    StatusMessage = CStr(nodeList.Item(0).Attributes.GetNamedItem("statusMessage").Value)
                Else
                    StatusMessage = ""
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property Records() As Integer Implements IXMLTools.Records
        Get
            Try
                If nodeList Is Nothing Then
                    Records = 0
                Else
                    Records = nodeList.Count
                End If
            Catch ex As Exception
                Records = 0
            End Try
        End Get
    End Property

    Public ReadOnly Property FieldValue(ByVal rec As Integer, ByVal FieldName As String) As String Implements IXMLTools.FieldValue
        Get
            ' Static locals persist between calls on this instance and hold the last flattened
            ' record, so repeated reads of one record flatten it only once.
            Static fldName() As String
            Static fldValue() As String
            Static fldNestLevel() As Integer
            Static bInit As Boolean = False
            Dim I As Integer
            Dim Temp As String

            If (bInit = False) Then
                ReDim fldName(0)
                ReDim fldValue(0)
                ReDim fldNestLevel(0)
                bInit = True
            End If

            Temp = ""

            ' Get Metadata
            Try
                ' Check if recorded previously
                If (rec <> LastRec) Then
                    ' Get field List
                    Record(rec, fldName, fldValue, fldNestLevel)
                    ' Save last Record
                    LastRec = rec
                End If
                ' Check Field Names
                For I = 0 To UBound(fldName)
                    ' Names are compared case-insensitively and the first match wins, so asking
                    ' for "name" finds an entry stored as Name; with no match Temp stays empty.
                    If UCase(fldName(I)) = UCase(FieldName) Then
                        Temp = modUnicode.FixUnicode(fldValue(I))
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Returns the empty string both for a missing field and for any failure swallowed
            ' above.
            FieldValue = Temp
        End Get
    End Property

    ' Methods
    Public Function FieldByNum(ByVal rec As Integer, ByVal FieldNum As Integer, ByRef fieldNameReturn As String) As String Implements IXMLTools.FieldByNum
        ' Keeps a cache separate from FieldValue, keyed by LastRecByNum, so mixing the two readers
        ' does not overwrite each other's arrays.
        Static fldName() As String
        Static fldValue() As String
        Static fldNestLevel() As Integer
        Static bInit As Boolean = False

        If (bInit = False) Then
            ReDim fldName(0)
            ReDim fldValue(0)
            ReDim fldNestLevel(0)
            bInit = True
        End If

        FieldByNum = ""
        fieldNameReturn = ""

        ' Get Metadata
        Try
            ' Check if recorded previously
            If (rec <> LastRecByNum) Then
                ' Get field List
                Record(rec, fldName, fldValue, fldNestLevel)
                ' Save last Record
                LastRecByNum = rec
            End If

            ' Check field num
            If (FieldNum <= UBound(fldName)) Then
                ' FieldNum is a 0-based position in the flattened list. The list always ends in
                ' one empty spare slot, so FieldNum equal to the last index returns an empty name
                ' and value; a negative FieldNum is caught and also returns empty.
                fieldNameReturn = fldName(FieldNum)
                FieldByNum = modUnicode.FixUnicode(fldValue(FieldNum))
            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Converts the 1-based rec to a 0-based node index; a rec outside 1 to Records gives arrays
    ''' holding one empty entry.
    ''' </summary>
    Public Sub Record(ByRef rec As Integer, ByRef fldName() As String, ByRef fldValue() As String, ByRef fldNestLevel() As Integer)
        Dim node As Xml.XmlNode
        ' Check boundaries
        If (rec > 0 And rec <= nodeList.Count) Then
            ' Get node
            node = nodeList.Item(rec - 1)
            ' Get fields recursively
            RecordRecurs(node, 1, "", fldName, fldValue, fldNestLevel)
        Else
            ReDim fldName(0)
            ReDim fldValue(0)
            ReDim fldNestLevel(0)
        End If
    End Sub


    ''' <summary>
    ''' Flattens node into the ByRef arrays. Each non-text child adds its name and full InnerText at
    ''' Level, then its attributes at Level + 1, then the entries from recursing into it. For
    ''' example, &lt;Cust
    ''' id="7"&gt;&lt;Name&gt;Al&lt;/Name&gt;&lt;Addr&gt;&lt;City&gt;X&lt;/City&gt;&lt;/Addr&gt;&lt;/Cust&gt;
    ''' gives Cust.id=7 (1), Name=Al (1), Addr=X (1), Addr.City=X (2) and a trailing empty slot.
    ''' </summary>
    Private Sub RecordRecurs(ByRef node As System.Xml.XmlNode, ByRef Level As Integer, ByRef NameSpaceString As String, ByRef fldName() As String, ByRef fldValue() As String, ByRef fldNestLevel() As Integer)
        Dim I, J, II As Integer
        ' Scratch arrays for child results; each recursive call re-creates them at its start, so
        ' nothing carries over between loop iterations.
        Dim fldNameTemp(0) As String
        Dim fldValueTemp(0) As String
        Dim fldNestLevelTemp(0) As Integer

        ' Clear fields
        ReDim fldName(0)
        ReDim fldValue(0)
        ReDim fldNestLevel(0)

        ' Add node attributes first
        II = 0

        ' Only the record element lists its own attributes here, prefixed with its own name;
        ' attributes of deeper nodes are already added by their parent's loop, so skipping them
        ' here avoids duplicates.
        If (Level = 1) Then
            If (node.Attributes.Count > 0) Then
                For J = 0 To node.Attributes.Count - 1
                    ' Save name
                    fldName(II) = NameSpaceString + node.Name + "." + node.Attributes.Item(J).Name
                    ' Save value
                    If Not node.Attributes.Item(J).InnerText Is Nothing Then
                        fldValue(II) = node.Attributes.Item(J).InnerText
                    Else
                        fldValue(II) = ""
                    End If
                    ' Save nest level
                    fldNestLevel(II) = Level
                    ' Increment index
                    II = II + 1

                    ' Increase var space
                    ReDim Preserve fldName(II), fldValue(II), fldNestLevel(II)
                Next
            End If
        End If

        ' Each entry is written at index II and the arrays then grow by one, so the last slot is
        ' always an empty spare.
        For I = 0 To node.ChildNodes.Count - 1
            ' Skips text nodes, whose content already appears in the parent entry's InnerText.
            If node.ChildNodes.Item(I).Name <> "#text" Then
                ' Save name
                fldName(II) = NameSpaceString + node.ChildNodes.Item(I).Name
                ' Save value
                If Not node.ChildNodes.Item(I).InnerText Is Nothing Then
                    fldValue(II) = node.ChildNodes.Item(I).InnerText
                Else
                    fldValue(II) = ""
                End If
                ' Save nest level
                fldNestLevel(II) = Level
                ' Increment index
                II = II + 1

                ' Increase var space
                ReDim Preserve fldName(II), fldValue(II), fldNestLevel(II)

                ' Process Attributes
                If node.ChildNodes.Item(I).Attributes.Count > 0 Then
                    For J = 0 To node.ChildNodes.Item(I).Attributes.Count - 1
                        ' Save name
                        fldName(II) = NameSpaceString + node.ChildNodes.Item(I).Name + "." + node.ChildNodes.Item(I).Attributes.Item(J).Name
                        ' Save value
                        If Not node.ChildNodes.Item(I).Attributes.Item(J).Value Is Nothing Then
                            fldValue(II) = node.ChildNodes.Item(I).Attributes.Item(J).Value
                        Else
                            fldValue(II) = ""
                        End If
                        ' Save nest level
                        fldNestLevel(II) = Level + 1
                        ' Increment index
                        II = II + 1

                        ' Increase var space
                        ReDim Preserve fldName(II), fldValue(II), fldNestLevel(II)
                    Next
                End If

                ' The prefix passed down is extended with this child's name and a dot, so a City
                ' under Addr is named Addr.City.
                If node.ChildNodes.Item(I).ChildNodes.Count > 0 Then
                    ' Call function
                    RecordRecurs(node.ChildNodes.Item(I), Level + 1, NameSpaceString + node.ChildNodes.Item(I).Name + ".", fldNameTemp, fldValueTemp, fldNestLevelTemp)
                    For J = 0 To UBound(fldNameTemp)
                        ' Drops empty names, which includes each child result's trailing spare
                        ' slot; a child holding only text returns nothing else, so it adds no
                        ' entries.
                        If Len(fldNameTemp(J)) > 0 Then
                            ' Save name
                            fldName(II) = fldNameTemp(J)
                            ' Save value
                            fldValue(II) = fldValueTemp(J)
                            ' Save nest level
                            fldNestLevel(II) = fldNestLevelTemp(J)
                            ' Increment index
                            II = II + 1

                            ' Increase var space
                            ReDim Preserve fldName(II), fldValue(II), fldNestLevel(II)
                        End If
                    Next
                End If
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Alias of FieldValue, sharing its cache and case-insensitive lookup.
    ''' </summary>
    Public Function Element(ByVal rec As Integer, ByVal FieldName As String) As String Implements IXMLTools.Element
        Return FieldValue(rec, FieldName)
    End Function

    Public ReadOnly Property ErrorDescription() As String Implements IXMLTools.ErrorDescription
        Get
            ' Holds only the last Doc load error; TagName and the readers swallow their own
            ' failures without setting it.
            ErrorDescription = m_Err
        End Get
    End Property

End Class
