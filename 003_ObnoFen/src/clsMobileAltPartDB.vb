Imports System.Xml

Public Class clsMobileAltPartDB
    Inherits clsMobileDB

    Public Sub New()
        m_szFilename = ApplicationDataPath() & "\AltPart.xml"
        m_szXMLRootItemName = "AltPart"
    End Sub

    ''' <summary>
    ''' Appends a new pair without checking for an existing one; AddNode omits a child whose value
    ''' is empty or "0".
    ''' </summary>
    Public Function AddAltPart(ByVal szPart As String, _
                               ByVal szAltPart As String) As Boolean

        m_szErrorDescription = ""
        Try
            ' Create the root node if this is the first item
            Dim nodeRoot As XmlNode = m_objXMLDocument.Item(m_szXMLRootItemName)
            If nodeRoot Is Nothing Then
                nodeRoot = m_objXMLDocument.CreateNode(XmlNodeType.Element, m_szXMLRootItemName, "")
                m_objXMLDocument.AppendChild(nodeRoot)
            End If

            Dim nodeItem As XmlNode
            nodeItem = m_objXMLDocument.CreateNode(XmlNodeType.Element, "I", "")
            AddNode(nodeItem, "P", szPart)
            AddNode(nodeItem, "A", szAltPart)

            nodeRoot.AppendChild(nodeItem)
        Catch ex As Exception
            m_szErrorDescription = ex.Message
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Matches s against A and returns P of the first match, or "" if nothing matches. A missing
    ''' root, or an item without A, raises an exception that ends the search with "".
    ''' </summary>
    Public Function GetAlternatePart(ByVal s As String) As String

        GetAlternatePart = ""
        Try
            Dim nodeRoot As XmlNode = m_objXMLDocument.Item(m_szXMLRootItemName)
            For Each nodeItem As XmlNode In nodeRoot.ChildNodes
                If nodeItem.Item("A").InnerText = s Then
                    GetAlternatePart = nodeItem.Item("P").InnerText
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Function

End Class
