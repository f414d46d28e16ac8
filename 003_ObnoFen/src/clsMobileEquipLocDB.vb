' Keeps equipment locations as Loc elements directly under an EquipLoc root, each holding its text
' rather than child elements. AddEquipLoc appends one in memory for a later Save, and EquipLocList
' returns the texts in document order.
Imports System.Xml

Public Class clsMobileEquipLocDB
    Inherits clsMobileDB

    Public Sub New()
        m_szFilename = ApplicationDataPath() & "\EquipLoc.xml"
        m_szXMLRootItemName = "EquipLoc"
    End Sub

    Public Function AddEquipLoc(ByVal szEquipLoc As String) As Boolean

        m_szErrorDescription = ""
        Try
            ' Create the root node if this is the first item
            Dim nodeRoot As XmlNode = m_objXMLDocument.Item(m_szXMLRootItemName)
            If nodeRoot Is Nothing Then
                nodeRoot = m_objXMLDocument.CreateNode(XmlNodeType.Element, m_szXMLRootItemName, "")
                m_objXMLDocument.AppendChild(nodeRoot)
            End If

            ' AddNode drops an empty or "0" location, yet the function still returns True.
            AddNode(nodeRoot, "Loc", szEquipLoc)
        Catch ex As Exception
            m_szErrorDescription = ex.Message
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Ignores the cursor; the list is empty when there is no root, for example before Load.
    ''' </summary>
    Public Function EquipLocList() As ArrayList

        EquipLocList = New ArrayList

        Dim nodeRoot As XmlNode = m_objXMLDocument.Item(m_szXMLRootItemName)
        If Not nodeRoot Is Nothing Then
            For Each nodeItem As XmlNode In nodeRoot.ChildNodes
                EquipLocList.Add(nodeItem.InnerText)
            Next
        End If

    End Function


End Class
