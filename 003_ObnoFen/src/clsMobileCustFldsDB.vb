' Stores custom-field definitions as Fld elements under a CustFlds root, each holding a table
' name, field number, label and up to twenty list entries. AddCustField appends definitions in
' memory for a later Save. Find walks the records with the inherited cursor and stops on the
' matching one, after which Label and the List indexer read from that record.
Imports System.Xml

Public Class clsMobileCustFldsDB
    Inherits clsMobileDB

    Public Sub New()
        m_szFilename = ApplicationDataPath() & "\CustFlds.xml"
        m_szXMLRootItemName = "CustFlds"
    End Sub

    ''' <summary>
    ''' Reads FldLabel from the record under the cursor, so it returns "" until Find or a Move call
    ''' has placed the cursor on a record.
    ''' </summary>
    Public ReadOnly Property Label() As String
        Get
            Return Me.Item("FldLabel")
        End Get
    End Property

    ''' <summary>
    ''' Builds the child name from the index, so List(3) reads List3; an index outside 1 to 20 names
    ''' no stored child and returns "".
    ''' </summary>
    Default Public ReadOnly Property List(ByVal i As Integer) As String
        Get
            Return Me.Item("List" & i.ToString.Trim)
        End Get
    End Property

    ''' <summary>
    ''' Children are written in a fixed order. AddNode omits any child whose trimmed value is empty
    ''' or "0", so a blank list slot reads back as "" through List.
    ''' </summary>
    Public Function AddCustField(ByVal szTblName As String, _
                                 ByVal szFldNum As String, _
                                 ByVal szFldLabel As String, _
                                 ByVal szList1 As String, _
                                 ByVal szList2 As String, _
                                 ByVal szList3 As String, _
                                 ByVal szList4 As String, _
                                 ByVal szList5 As String, _
                                 ByVal szList6 As String, _
                                 ByVal szList7 As String, _
                                 ByVal szList8 As String, _
                                 ByVal szList9 As String, _
                                 ByVal szList10 As String, _
                                 ByVal szList11 As String, _
                                 ByVal szList12 As String, _
                                 ByVal szList13 As String, _
                                 ByVal szList14 As String, _
                                 ByVal szList15 As String, _
                                 ByVal szList16 As String, _
                                 ByVal szList17 As String, _
                                 ByVal szList18 As String, _
                                 ByVal szList19 As String, _
                                 ByVal szList20 As String) As Boolean

        m_szErrorDescription = ""

        Try

            ' Create the root node if this is the first item
            Dim nodeRoot As XmlNode = m_objXMLDocument.Item(m_szXMLRootItemName)
            If nodeRoot Is Nothing Then
                nodeRoot = m_objXMLDocument.CreateNode(XmlNodeType.Element, m_szXMLRootItemName, "")
                m_objXMLDocument.AppendChild(nodeRoot)
            End If

            Dim nodeItem As XmlNode
            nodeItem = m_objXMLDocument.CreateNode(XmlNodeType.Element, "Fld", "")
            AddNode(nodeItem, "TblName", szTblName)
            AddNode(nodeItem, "FldNum", szFldNum)
            AddNode(nodeItem, "FldLabel", szFldLabel)
            AddNode(nodeItem, "List1", szList1)
            AddNode(nodeItem, "List2", szList2)
            AddNode(nodeItem, "List3", szList3)
            AddNode(nodeItem, "List4", szList4)
            AddNode(nodeItem, "List5", szList5)
            AddNode(nodeItem, "List6", szList6)
            AddNode(nodeItem, "List7", szList7)
            AddNode(nodeItem, "List8", szList8)
            AddNode(nodeItem, "List9", szList9)
            AddNode(nodeItem, "List10", szList10)
            AddNode(nodeItem, "List11", szList11)
            AddNode(nodeItem, "List12", szList12)
            AddNode(nodeItem, "List13", szList13)
            AddNode(nodeItem, "List14", szList14)
            AddNode(nodeItem, "List15", szList15)
            AddNode(nodeItem, "List16", szList16)
            AddNode(nodeItem, "List17", szList17)
            AddNode(nodeItem, "List18", szList18)
            AddNode(nodeItem, "List19", szList19)
            AddNode(nodeItem, "List20", szList20)

            nodeRoot.AppendChild(nodeItem)


        Catch ex As Exception
            m_szErrorDescription = ex.Message
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Compares table name and field number without regard to case, trimming only the arguments,
    ''' since AddNode already trimmed the stored values. On a match the cursor stays on that record.
    ''' With no match, MoveNext leaves the cursor Nothing, so Label then returns "". Exceptions give
    ''' False.
    ''' </summary>
    Public Function Find(ByVal szTable As String, ByVal szFldNum As String) As Boolean

        Find = False

        Try

            If Me.MoveFirst Then
                Do
                    ' And evaluates both comparisons for every record; a missing child reads as ""
                    ' through Item instead of throwing.
                    If Me.Item("TblName").ToUpper = szTable.Trim.ToUpper And _
                       Me.Item("FldNum").ToUpper = szFldNum.Trim.ToUpper Then
                        Return True
                    End If
                Loop While Me.MoveNext
            End If

        Catch ex As Exception

        End Try

    End Function

End Class
