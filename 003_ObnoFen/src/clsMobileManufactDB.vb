''' <summary>
''' Keeps a list of manufacturer names in Manufact.xml as Mfg elements directly under a Manufact
''' root. AddManufact appends one name, creating the root when it is absent. ManufactList returns
''' the text of every child of that root, or an empty list when there is no root.
''' </summary>
Public Class clsMobileManufactDB
    Inherits clsMobileDB


#Region "Constructors"
    Public Sub New()
        m_szFilename = modUtilsBase.ApplicationDataPath & "\Manufact.xml"
        m_szXMLRootItemName = "Manufact"
    End Sub

#End Region

#Region "Methods"
    ''' <summary>
    ''' There is no duplicate check, so adding a name twice lists it twice.
    ''' </summary>
    Public Function AddManufact(ByVal szManufact As String) As Boolean

        m_szErrorDescription = ""

        Try

            Dim nodRoot As Xml.XmlNode = m_objXMLDocument(m_szXMLRootItemName)

            If nodRoot Is Nothing Then
                nodRoot = m_objXMLDocument.CreateNode(Xml.XmlNodeType.Element, m_szXMLRootItemName, "")
                m_objXMLDocument.AppendChild(nodRoot)
            End If

            AddNode(nodRoot, "Mfg", szManufact)

        Catch ex As Exception
            m_szErrorDescription = ex.Message

            Return False
        End Try

        Return True
    End Function

    Public Function ManufactList() As ArrayList
        Dim arrayManufact As ArrayList = New ArrayList
        Dim nodRoot As Xml.XmlNode = m_objXMLDocument(m_szXMLRootItemName)

        If Not nodRoot Is Nothing Then
            For Each nodManufact As Xml.XmlNode In nodRoot.ChildNodes
                arrayManufact.Add(nodManufact.InnerText)
            Next
        End If

        Return arrayManufact
    End Function
#End Region

End Class
