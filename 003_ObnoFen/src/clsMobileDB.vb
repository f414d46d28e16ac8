' Serves as the base class for small lists kept in XML files. Each instance owns one XmlDocument
' whose root element, named by the subclass constructor, holds one child element per record. Load
' reads the file or builds an empty root, the Move functions step a cursor over the root's
' children, and the Item properties read and write named children of the record under that cursor.
' AddNode leaves out empty and zero values, so the getters return "", 0 or False for anything
' absent. Changes stay in memory until Save writes the file, or deletes it when the document is
' empty.
Imports System.Xml

Public Class clsMobileDB
    Protected m_objXMLDocument As XmlDocument = New XmlDocument
    ''' <summary>
    ''' The default is a relative name; each subclass shown replaces it in its constructor with a
    ''' path under ApplicationDataPath().
    ''' </summary>
    Protected m_szFilename As String = "ESC.xml"
    Protected m_szErrorDescription As String = ""
    Protected m_objCurrentNode As XmlNode = Nothing
    ''' <summary>
    ''' A single bookmark slot for SaveCurrentNode and RestoreCurrentNode; Clear resets it.
    ''' </summary>
    Protected m_objCurrentNodeSaved As XmlNode = Nothing
    Protected m_szXMLRootItemName As String = ""
    ''' <summary>
    ''' True only after a file was actually read; Load still returns True when it creates an empty
    ''' document instead.
    ''' </summary>
    Protected m_bLoaded As Boolean = False

    Public Sub New()
    End Sub

    Public Property Filename() As String
        Get
            Return m_szFilename
        End Get
        Set(ByVal value As String)
            m_szFilename = value
        End Set
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErrorDescription
        End Get
    End Property

    Public ReadOnly Property FileLoaded() As Boolean
        Get
            Return m_bLoaded
        End Get
    End Property

    Public Overridable Sub Dispose()
        m_objXMLDocument = Nothing
    End Sub

    ''' <summary>
    ''' The getter returns "" when there is no cursor, when the child is missing, or on any error.
    ''' The setter does nothing without a cursor and overwrites an existing child. It creates a
    ''' missing child through AddNode, which skips empty and "0" values, so assigning "" to an
    ''' absent field adds nothing.
    ''' </summary>
    Default Protected Friend Property Item(ByVal szName As String) As String
        Get
            Try
                If m_objCurrentNode Is Nothing Then
                    Return ""
                ElseIf m_objCurrentNode.Item(szName) Is Nothing Then
                    Return ""
                Else
                    Return m_objCurrentNode.Item(szName).InnerText
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            If Not m_objCurrentNode Is Nothing Then
                Dim n As XmlNode = m_objCurrentNode.Item(szName)
                If n Is Nothing Then
                    AddNode(m_objCurrentNode, szName, Value)
                Else
                    m_objCurrentNode.Item(szName).InnerText = Value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Val parses the leading number, so "12.5kg" gives 12.5 and "abc" gives 0. Setting 0 on an
    ''' absent child creates nothing, because AddNode(Double) skips zero.
    ''' </summary>
    Protected Property ItemNumeric(ByVal szName As String) As Double
        Get
            Try
                If m_objCurrentNode Is Nothing Then
                    Return 0.0
                ElseIf m_objCurrentNode.Item(szName) Is Nothing Then
                    Return 0.0
                Else
                    Return Val(m_objCurrentNode.Item(szName).InnerText)
                End If
            Catch ex As Exception
                Return 0.0
            End Try
        End Get
        Set(ByVal value As Double)
            If Not m_objCurrentNode Is Nothing Then
                Dim n As XmlNode = m_objCurrentNode.Item(szName)
                If n Is Nothing Then
                    AddNode(m_objCurrentNode, szName, value)
                Else
                    m_objCurrentNode.Item(szName).InnerText = value.ToString
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' CInt throws on non-numeric text, and the Catch turns that into 0; a fractional value rounds
    ''' to the nearest even integer, so "2.5" gives 2. The setter converts to Double so that the
    ''' Double overload of AddNode is chosen and zero is left out.
    ''' </summary>
    Protected Property ItemInteger(ByVal szName As String) As Integer
        Get
            Try
                If m_objCurrentNode Is Nothing Then
                    Return 0
                ElseIf m_objCurrentNode.Item(szName) Is Nothing Then
                    Return 0
                Else
                    Return CInt(m_objCurrentNode.Item(szName).InnerText)
                End If
            Catch ex As Exception
                Return 0
            End Try
        End Get
        Set(ByVal value As Integer)
            If Not m_objCurrentNode Is Nothing Then
                Dim n As XmlNode = m_objCurrentNode.Item(szName)
                If n Is Nothing Then
                    AddNode(m_objCurrentNode, szName, CDbl(value))
                Else
                    m_objCurrentNode.Item(szName).InnerText = value.ToString
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Values are stored as "T" or "F". A child is created only for True, so an absent child reads
    ''' as False.
    ''' </summary>
    Protected Property ItemBoolean(ByVal szName As String) As Boolean
        Get
            Try
                If m_objCurrentNode Is Nothing Then
                    Return False
                ElseIf m_objCurrentNode.Item(szName) Is Nothing Then
                    Return False
                ElseIf m_objCurrentNode.Item(szName).InnerText = "-1" Then
                    Return False
                ElseIf m_objCurrentNode.Item(szName).InnerText = "0" Then
                    Return True
                Else
                    Return IIf(m_objCurrentNode.Item(szName).InnerText = "T", True, False)
                End If
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            If Not m_objCurrentNode Is Nothing Then
                Dim n As XmlNode = m_objCurrentNode.Item(szName)
                If n Is Nothing Then
                    AddNode(m_objCurrentNode, szName, value)
                Else
                    m_objCurrentNode.Item(szName).InnerText = IIf(value, "T", "F")
                End If
            End If
        End Set
    End Property

    Protected Property CurrentNode() As XmlNode
        Get
            Return m_objCurrentNode
        End Get
        Set(ByVal value As XmlNode)
            m_objCurrentNode = value
        End Set
    End Property

    ''' <summary>
    ''' Clears the error text and FileLoaded first. Setting XmlResolver to Nothing keeps the
    ''' document from resolving external resources while it loads. A missing file is not an error:
    ''' CreateDocument builds an empty root, and the result is True with FileLoaded False.
    ''' </summary>
    Public Function Load() As Boolean

        m_szErrorDescription = ""
        m_bLoaded = False

        If IO.File.Exists(m_szFilename) Then
            Try
                m_objXMLDocument.XmlResolver = Nothing
                m_objXMLDocument.Load(m_szFilename)
                m_bLoaded = True
            Catch ex As Exception
                m_szErrorDescription = ex.Message
                Return False
            End Try
        Else
            CreateDocument()
        End If

        ' Points the cursor at the document's first child, which is the root (when nothing comes
        ' before it) rather than a record; call MoveFirst to reach the first record.
        m_objCurrentNode = m_objXMLDocument.FirstChild

        Return True

    End Function

    ''' <summary>
    ''' Reuses an existing root or appends a new one, and leaves the cursor on the root.
    ''' </summary>
    Protected Overridable Sub CreateDocument()
        m_objCurrentNode = m_objXMLDocument.Item(m_szXMLRootItemName)
        If m_objCurrentNode Is Nothing Then
            m_objCurrentNode = m_objXMLDocument.CreateNode(XmlNodeType.Element, m_szXMLRootItemName, "")
            m_objXMLDocument.AppendChild(m_objCurrentNode)
        End If
    End Sub

    ''' <summary>
    ''' An empty document, for example after Clear, deletes the file instead of writing one; a
    ''' failed delete is ignored and the result is still True. A failed write stores the message and
    ''' returns False.
    ''' </summary>
    Public Function Save() As Boolean

        m_szErrorDescription = ""

        If m_objXMLDocument.ChildNodes.Count = 0 Then
            Try
                IO.File.Delete(m_szFilename)
            Catch ex As Exception
            End Try
            Return True
        Else
            Try
                m_objXMLDocument.Save(m_szFilename)
            Catch ex As Exception
                m_szErrorDescription = ex.Message
                Return False
            End Try
            Return True
        End If

    End Function

    Public Overridable Sub Clear()
        ' RemoveAll drops the root too, so the next Save deletes the file.
        m_objXMLDocument.RemoveAll()
        m_objCurrentNode = Nothing
        m_objCurrentNodeSaved = Nothing
    End Sub

    ''' <summary>
    ''' Trims the value and leaves out Nothing, "", "0", "0.00" and "0.00000"; " 0.00 " is skipped,
    ''' while "0.0" is stored.
    ''' </summary>
    Protected Sub AddNode(ByRef nodeParent As XmlNode, ByVal szName As String, ByVal szValue As String)

        If szValue Is Nothing Then Exit Sub

        szValue = szValue.Trim
        If szValue = "" Or szValue = "0" Or szValue = "0.00" Or szValue = "0.00000" Then Exit Sub

        Dim nodeItem As XmlNode
        nodeItem = m_objXMLDocument.CreateNode(XmlNodeType.Element, szName, "")
        nodeItem.InnerText = szValue
        nodeParent.AppendChild(nodeItem)

    End Sub

    Protected Sub AddNode(ByRef nodeParent As XmlNode, ByVal szName As String, ByVal dblValue As Double)

        ' Zero is never written; ToString formats with the current culture.
        If dblValue = 0.0 Then Exit Sub

        Dim nodeItem As XmlNode
        nodeItem = m_objXMLDocument.CreateNode(XmlNodeType.Element, szName, "")
        nodeItem.InnerText = dblValue.ToString
        nodeParent.AppendChild(nodeItem)

    End Sub

    Protected Sub AddNode(ByRef nodeParent As XmlNode, ByVal szName As String, ByVal bValue As Boolean)

        ' Only True is written, as "T", which is the text the ItemBoolean getter accepts as True.
        If Not bValue Then Exit Sub

        Dim nodeItem As XmlNode
        nodeItem = m_objXMLDocument.CreateNode(XmlNodeType.Element, szName, "")
        nodeItem.InnerText = "T"
        nodeParent.AppendChild(nodeItem)

    End Sub

    ''' <summary>
    ''' A missing root throws inside the Try and, like an empty root, returns False with the cursor
    ''' Nothing.
    ''' </summary>
    Public Function MoveFirst() As Boolean

        m_objCurrentNode = Nothing

        Try
            m_objCurrentNode = m_objXMLDocument.Item(m_szXMLRootItemName).FirstChild
        Catch ex As Exception
            Return False
        End Try

        If m_objCurrentNode Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    Public Function MoveLast() As Boolean

        m_objCurrentNode = Nothing

        Try
            m_objCurrentNode = m_objXMLDocument.Item(m_szXMLRootItemName).LastChild
        Catch ex As Exception
            Return False
        End Try

        If m_objCurrentNode Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' With no cursor, NextSibling throws and the Catch returns False. After the last record the
    ''' cursor becomes Nothing, which is what ends loops such as Find in clsMobileCustFldsDB.
    ''' </summary>
    Public Function MoveNext() As Boolean
        Try
            m_objCurrentNode = m_objCurrentNode.NextSibling
        Catch ex As Exception
            Return False
        End Try
        If m_objCurrentNode Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function MovePrevious() As Boolean
        Try
            m_objCurrentNode = m_objCurrentNode.PreviousSibling
        Catch ex As Exception
            Return False
        End Try
        If m_objCurrentNode Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Removes the cursor's record from the document's first child. The cursor still refers to the
    ''' detached node, whose siblings are then Nothing, so call MoveFirst before moving on.
    ''' </summary>
    Public Function Delete() As Boolean
        Try
            m_objXMLDocument.FirstChild.RemoveChild(m_objCurrentNode)
        Catch ex As Exception
            m_szErrorDescription = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Keeps only one bookmark; a second call overwrites the first.
    ''' </summary>
    Public Sub SaveCurrentNode()
        m_objCurrentNodeSaved = m_objCurrentNode
    End Sub

    Public Sub RestoreCurrentNode()
        m_objCurrentNode = m_objCurrentNodeSaved
    End Sub

    ''' <summary>
    ''' Replaces each backslash with a space, so "a\b" becomes "a b".
    ''' </summary>
    Protected Function RemoveBackslashes(ByVal s As String) As String
        Return s.Replace("\", " ")
    End Function

End Class
