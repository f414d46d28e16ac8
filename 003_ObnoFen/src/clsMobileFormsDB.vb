''' <summary>
''' Points an XML-backed record store at Forms.xml in the application data folder, with one Form
''' element per form definition under a Forms root. The typed properties read and write named fields
''' of whichever record the base class holds as current. Find moves that current record by walking
''' the root's children until the name matches. New records are built either from separate arguments
''' in AddForm or by copying fields out of another XML node in AddFormByXMLNode. Both create the
''' root when it is absent and append the finished Form element at the end.
''' </summary>
Public Class clsMobileFormsDB
    Inherits clsMobileDB


#Region "Constructors"

    ''' <summary>
    ''' Only the file path and root element name are set here; the Add methods use the same root
    ''' name when they look up or create the root element.
    ''' </summary>
    Public Sub New()
        m_szFilename = modUtilsBase.ApplicationDataPath & "\Forms.xml"
        m_szXMLRootItemName = "Forms"
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Each property below maps to a child element of the same name on the current record, except
    ''' Def. Integer and boolean fields go through the base class's typed accessors and text fields
    ''' through its string indexer.
    ''' </summary>
    Public Property FormType() As Integer
        Get
            Return ItemInteger("FormType")
        End Get
        Set(ByVal Value As Integer)
            ItemInteger("FormType") = Value
        End Set
    End Property

    Public Property FormName() As String
        Get
            Return Me("FormName")
        End Get
        Set(ByVal Value As String)
            Me("FormName") = Value
        End Set
    End Property

    Public Property InvType() As Integer
        Get
            Return ItemInteger("InvType")
        End Get
        Set(ByVal Value As Integer)
            ItemInteger("InvType") = Value
        End Set
    End Property

    Public Property MemoText() As String
        Get
            Return Me("MemoText")
        End Get
        Set(ByVal Value As String)
            Me("MemoText") = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored under the element name Default, which AddForm writes as "T" or "F".
    ''' </summary>
    Public Property Def() As Boolean
        Get
            Return ItemBoolean("Default")
        End Get
        Set(ByVal Value As Boolean)
            ItemBoolean("Default") = Value
        End Set
    End Property

    Public Property Version() As Integer
        Get
            Return ItemInteger("Version")
        End Get
        Set(ByVal Value As Integer)
            ItemInteger("Version") = Value
        End Set
    End Property

    Public Property Priority() As Integer
        Get
            Return ItemInteger("Priority")
        End Get
        Set(ByVal Value As Integer)
            ItemInteger("Priority") = Value
        End Set
    End Property

    Public Property Inactive() As Boolean
        Get
            Return ItemBoolean("Inactive")
        End Get
        Set(ByVal Value As Boolean)
            ItemBoolean("Inactive") = Value
        End Set
    End Property

    Public Property PackList() As Boolean
        Get
            Return ItemBoolean("PackList")
        End Get
        Set(ByVal Value As Boolean)
            ItemBoolean("PackList") = Value
        End Set
    End Property

    Public Property DispatchPostInv() As Boolean
        Get
            Return ItemBoolean("DispatchPostInv")
        End Get
        Set(ByVal Value As Boolean)
            ItemBoolean("DispatchPostInv") = Value
        End Set
    End Property

    Public Property Batch() As String
        Get
            Return Me("Batch")
        End Get
        Set(ByVal Value As String)
            Me("Batch") = Value
        End Set
    End Property

    Public Property TotalDesc() As String
        Get
            Return Me("TotalDesc")
        End Get
        Set(ByVal Value As String)
            Me("TotalDesc") = Value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return Me("EmailAddress")
        End Get
        Set(ByVal Value As String)
            Me("EmailAddress") = Value
        End Set
    End Property

    Public Property Contact() As String
        Get
            Return Me("Contact")
        End Get
        Set(ByVal Value As String)
            Me("Contact") = Value
        End Set
    End Property

    Public Property InvData() As String
        Get
            Return Me("InvData")
        End Get
        Set(ByVal Value As String)
            Me("InvData") = Value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Walks the children of the document's first node, using m_objCurrentNode as the loop variable
    ''' so that Me("FormName") reads each candidate in turn. On a match it returns True with that
    ''' record left current for the properties. Only the search text is trimmed, so a stored name
    ''' with surrounding spaces never matches. Nothing here catches exceptions, so a document with
    ''' no first node throws to the caller.
    ''' </summary>
    Public Function Find(ByVal szFormName As String) As Boolean

        For Each m_objCurrentNode In m_objXMLDocument.FirstChild.ChildNodes
            If Me("FormName") = szFormName.Trim Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Copies one form definition out of another XML node into a new Form element. The error
    ''' description is reset first so that a message from an earlier failure is not read as this
    ''' call's result.
    ''' </summary>
    Public Function AddFormByXMLNode(nodeForm As Xml.XmlNode) As Boolean
        m_szErrorDescription = ""

        Try

            ' The XmlNode indexer returns the first child element with this name, or Nothing when
            ' the document has no such root yet.
            Dim nodeRoot As Xml.XmlNode = m_objXMLDocument(m_szXMLRootItemName)

            ' Appending a new root works only while the document has no document element. If an
            ' element with another name is already there, AppendChild throws and the Catch turns
            ' that into a False return.
            If nodeRoot Is Nothing Then
                nodeRoot = m_objXMLDocument.CreateNode(Xml.XmlNodeType.Element, m_szXMLRootItemName, "")
                m_objXMLDocument.AppendChild(nodeRoot)
            End If

            Dim nodeThisForm As Xml.XmlNode = m_objXMLDocument.CreateNode(Xml.XmlNodeType.Element, "Form", "")

            ' Each field is read from the source node with the modXML helper for its type and
            ' written as a child of the new element, under the element names the properties read.
            AddNode(nodeThisForm, "FormType", modXML.GetXMLIntegerItem(nodeForm, "FormType"))
            AddNode(nodeThisForm, "FormName", modXML.GetXMLStringItem(nodeForm, "FormName"))
            AddNode(nodeThisForm, "InvType", modXML.GetXMLIntegerItem(nodeForm, "InvType"))
            AddNode(nodeThisForm, "MemoText", modXML.GetXMLStringItem(nodeForm, "MemoText"))
            AddNode(nodeThisForm, "Default", modXML.GetXMLIntegerItem(nodeForm, "Default"))
            AddNode(nodeThisForm, "Version", modXML.GetXMLIntegerItem(nodeForm, "Version"))
            AddNode(nodeThisForm, "Priority", modXML.GetXMLIntegerItem(nodeForm, "Priority"))
            AddNode(nodeThisForm, "Inactive", modXML.GetXMLStringItem(nodeForm, "Inactive"))
            AddNode(nodeThisForm, "PackList", modXML.GetXMLIntegerItem(nodeForm, "PackList"))
            AddNode(nodeThisForm, "DispatchPostInv", modXML.GetXMLIntegerItem(nodeForm, "DispatchPostInv"))
            AddNode(nodeThisForm, "Batch", modXML.GetXMLStringItem(nodeForm, "Batch"))
            AddNode(nodeThisForm, "TotalDesc", modXML.GetXMLStringItem(nodeForm, "TotalDesc"))
            AddNode(nodeThisForm, "EmailAddress", modXML.GetXMLStringItem(nodeForm, "EmailAddress"))
            AddNode(nodeThisForm, "Contact", modXML.GetXMLStringItem(nodeForm, "Contact"))
            AddNode(nodeThisForm, "InvData", modXML.GetXMLStringItem(nodeForm, "InvData"))

            ' The new element is attached only after every field is added, so a failure part way
            ' through leaves no partial Form element in the document.
            nodeRoot.AppendChild(nodeThisForm)

        Catch ex As Exception
            m_szErrorDescription = ex.Message

            Return False
        End Try


        Return True
    End Function


    ''' <summary>
    ''' Builds one Form element from separate arguments and appends it under the root, returning
    ''' False with the error description set if any step throws. Nothing checks for an existing form
    ''' with the same name, so Find returns the first of any duplicates.
    ''' </summary>
    Public Function AddForm(ByVal iFormType As Integer, _
                            ByVal szFormName As String, _
                            ByVal iInvType As Integer, _
                            ByVal szMemoText As String, _
                            ByVal bDefault As Boolean, _
                            ByVal iVersion As Integer, _
                            ByVal iPriority As Integer, _
                            ByVal bInactive As Boolean, _
                            ByVal bPackList As Boolean, _
                            ByVal bDispatchPostInv As Boolean, _
                            ByVal szBatch As String, _
                            ByVal szTotalDesc As String, _
                            ByVal szEmailAddress As String, _
                            ByVal szContact As String, _
                            ByVal szInvData As String) As Boolean

        m_szErrorDescription = ""

        ' Declared outside the Try so that the Catch can report which field was being written when
        ' the exception occurred.
        Dim szField As String = ""

        Try

            Dim nodRoot As Xml.XmlNode = m_objXMLDocument(m_szXMLRootItemName)

            If nodRoot Is Nothing Then
                nodRoot = m_objXMLDocument.CreateNode(Xml.XmlNodeType.Element, m_szXMLRootItemName, "")
                m_objXMLDocument.AppendChild(nodRoot)
            End If

            Dim nodThis As Xml.XmlNode = m_objXMLDocument.CreateNode(Xml.XmlNodeType.Element, "Form", "")

            ' Integers are stored as their ToString text; for example, a form type of 3 becomes
            ' "3".
            szField = "FormType"
            AddNode(nodThis, "FormType", iFormType.ToString)

            szField = "FormName"
            AddNode(nodThis, "FormName", szFormName)

            szField = "InvType"
            AddNode(nodThis, "InvType", iInvType.ToString)

            szField = "MemoText"
            AddNode(nodThis, "MemoText", szMemoText)

            szField = "Default"
            ' Booleans are stored as "T" or "F". IIf returns Object, hence the CStr.
            AddNode(nodThis, "Default", CStr(IIf(bDefault, "T", "F")))

            szField = "Version"
            AddNode(nodThis, "Version", iVersion.ToString)

            szField = "Priority"
            AddNode(nodThis, "Priority", iPriority.ToString)

            szField = "Inactive"
            AddNode(nodThis, "Inactive", CStr(IIf(bInactive, "T", "F")))

            szField = "PackList"
            AddNode(nodThis, "PackList", CStr(IIf(bPackList, "T", "F")))

            szField = "DispatchPostInv"
            AddNode(nodThis, "DispatchPostInv", CStr(IIf(bDispatchPostInv, "T", "F")))

            szField = "Batch"
            AddNode(nodThis, "Batch", szBatch)

            szField = "TotalDesc"
            AddNode(nodThis, "TotalDesc", szTotalDesc)

            szField = "EmailAddress"
            AddNode(nodThis, "EmailAddress", szEmailAddress)

            szField = "Contact"
            AddNode(nodThis, "Contact", szContact)

            szField = "InvData"
            AddNode(nodThis, "InvData", szInvData)

            nodRoot.AppendChild(nodThis)

        Catch ex As Exception
            ' The field name is appended to the message; for example, a failure while adding Batch
            ' yields the exception text followed by " Field:Batch".
            m_szErrorDescription = ex.Message & " Field:" & szField

            Return False
        End Try


        Return True
    End Function


#End Region

End Class
