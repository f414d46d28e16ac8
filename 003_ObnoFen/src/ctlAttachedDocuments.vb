''' <summary>
''' The attached documents of a record placed on a form: the AttachedDocuments subsystem with its
''' document list shown inside this control once the control is visible. The host sets the
''' record's keys and Source, then LoadDocuments; SaveDocuments writes the changes.
''' </summary>
Public Class ctlAttachedDocuments

    ''' <summary>Where the documents are attached; the values are AttachedDocuments.AttachedSource's.</summary>
    Public Enum AttachedSource As Integer
        ''' <summary>
        ''' Source converts between this enum and AttachedDocuments.AttachedSource by number, so
        ''' each value here must equal its counterpart there.
        ''' </summary>
        Customer = 1
        Location = 2
        Dispatch = 3
        Equipment = 4
        Agreement = 5
        Invoice = 6
        Employee = 7
    End Enum

    ''' <summary>
    ''' These events are raised from the m_Docs handlers at the end of the class, passing on the
    ''' same arguments.
    ''' </summary>
    Public Event AfterFileAdded(ByVal filename As String, ByVal szID As String)
    Public Event AfterFileDeleted(ByVal filename As String, ByVal szID As String)
    Public Event AfterFileOpened(ByVal filename As String, ByVal szID As String)
    ''' <summary>
    ''' The ByRef arguments let the host's handler supply the new file's path and document name; the
    ''' handler below passes its own variables, so the values the host sets flow back to m_Docs.
    ''' </summary>
    Public Event CreateCustomDocument(ByVal szExtension As String, ByRef szFilename As String, ByRef szDocumentName As String)
    Public Event OpenCustomDocument(ByVal szExtension As String, ByRef szFilename As String)

    ''' <summary>
    ''' Every record key and permission property of this control reads and writes this object
    ''' directly, so it holds the state.
    ''' </summary>
    Private WithEvents m_Docs As New AttachedDocuments
    ''' <summary>
    ''' This is set once, the first time the control becomes visible; until then, loading, clearing
    ''' and resizing do not touch the document window.
    ''' </summary>
    Private m_bShown As Boolean
    Private m_bDisplayButtons As Boolean = True
    ''' <summary>
    ''' This list is kept in step with the types registered in m_Docs, so the getter can return what
    ''' was registered.
    ''' </summary>
    Private m_arrayCustomTypes As New ArrayList

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hidden from designer serialization, so the object is never written into form designer code;
    ''' it must be set at run time.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property PropertiesObject() As ESCProperties
        Get
            Return m_Docs.PropertiesObject
        End Get
        Set(ByVal value As ESCProperties)
            ' Setting a properties object also hands its connection to m_Docs; setting Nothing
            ' leaves the earlier connection in place.
            m_Docs.PropertiesObject = value
            If value IsNot Nothing Then m_Docs.ConnectionObject = value.ConnectionObject
        End Set
    End Property

    Public Property Source() As AttachedSource
        Get
            ' The cast is by number between the two enums, for example Invoice = 6 on both sides.
            Return CType(m_Docs.Source, AttachedSource)
        End Get
        Set(ByVal value As AttachedSource)
            m_Docs.Source = CType(value, AttachedDocuments.AttachedSource)
        End Set
    End Property

    Public Property SourceText() As String
        Get
            Return m_Docs.SourceText
        End Get
        Set(ByVal value As String)
            m_Docs.SourceText = value
        End Set
    End Property

    Public Property CustNo() As String
        Get
            Return m_Docs.CustNo
        End Get
        Set(ByVal value As String)
            ' Nothing becomes an empty string, as in each key setter here, so m_Docs never
            ' receives Nothing for a key.
            m_Docs.CustNo = If(value, "")
        End Set
    End Property

    Public Property LocNo() As String
        Get
            Return m_Docs.LocNo
        End Get
        Set(ByVal value As String)
            m_Docs.LocNo = If(value, "")
        End Set
    End Property

    Public Property EquipCounter() As String
        Get
            Return m_Docs.EquipCounter
        End Get
        Set(ByVal value As String)
            m_Docs.EquipCounter = If(value, "")
        End Set
    End Property

    Public Property AgrmtNo() As String
        Get
            Return m_Docs.AgrmtNo
        End Get
        Set(ByVal value As String)
            m_Docs.AgrmtNo = If(value, "")
        End Set
    End Property

    Public Property Invoice() As String
        Get
            Return m_Docs.Invoice
        End Get
        Set(ByVal value As String)
            m_Docs.Invoice = If(value, "")
        End Set
    End Property

    Public Property Dispatch() As String
        Get
            Return m_Docs.Dispatch
        End Get
        Set(ByVal value As String)
            m_Docs.Dispatch = If(value, "")
        End Set
    End Property

    Public Property EmpNo() As String
        Get
            ' EmpNo is stored in m_Docs under the name Employee.
            Return m_Docs.Employee
        End Get
        Set(ByVal value As String)
            m_Docs.Employee = If(value, "")
        End Set
    End Property

    Public Property User() As String
        Get
            Return m_Docs.User
        End Get
        Set(ByVal value As String)
            m_Docs.User = If(value, "")
        End Set
    End Property

    Public ReadOnly Property TempDirectory() As String
        Get
            Return m_Docs.TempDirectory
        End Get
    End Property

    Public Property CanAddDocuments() As Boolean
        Get
            Return m_Docs.CanAddDocuments
        End Get
        Set(ByVal value As Boolean)
            m_Docs.CanAddDocuments = value
        End Set
    End Property

    Public Property CanDeleteDocuments() As Boolean
        Get
            Return m_Docs.CanDeleteDocuments
        End Get
        Set(ByVal value As Boolean)
            m_Docs.CanDeleteDocuments = value
        End Set
    End Property

    Public Property CanEditDocuments() As Boolean
        Get
            Return m_Docs.CanEditDocuments
        End Get
        Set(ByVal value As Boolean)
            m_Docs.CanEditDocuments = value
        End Set
    End Property

    Public Property CanModifyDocuments() As Boolean
        Get
            Return m_Docs.CanModifyDocuments
        End Get
        Set(ByVal value As Boolean)
            m_Docs.CanModifyDocuments = value
        End Set
    End Property

    Public Property CanOpenDocuments() As Boolean
        Get
            Return m_Docs.CanOpenDocuments
        End Get
        Set(ByVal value As Boolean)
            m_Docs.CanOpenDocuments = value
        End Set
    End Property

    Public Property DisplayButtons() As Boolean
        Get
            Return m_bDisplayButtons
        End Get
        Set(ByVal value As Boolean)
            m_bDisplayButtons = value
        End Set
    End Property

    ''' <summary>The custom document types (clsAttachedDocumentCustomType) offered besides attaching a file.</summary>
    Public Property CustomDocumentTypes() As ArrayList
        Get
            Return m_arrayCustomTypes
        End Get
        Set(ByVal value As ArrayList)
            ' Nothing becomes an empty list. This setter only registers the new list's types with
            ' m_Docs. An element that is not a clsAttachedDocumentCustomType makes the typed For
            ' Each throw an InvalidCastException.
            m_arrayCustomTypes = If(value, New ArrayList)
            For Each objType As clsAttachedDocumentCustomType In m_arrayCustomTypes
                m_Docs.AddCustomDocumentType(objType.MenuOption, objType.Extension)
            Next
        End Set
    End Property

    Public Sub AddCustomDocumentType(ByVal szMenuOption As String, ByVal szExtension As String)
        ' The type is stored both here and in m_Docs, so CustomDocumentTypes returns what the menu
        ' offers.
        m_arrayCustomTypes.Add(New clsAttachedDocumentCustomType With {.MenuOption = szMenuOption, .Extension = szExtension})
        m_Docs.AddCustomDocumentType(szMenuOption, szExtension)
    End Sub

    ''' <summary>Reads the record's documents and shows them.</summary>
    Public Sub LoadDocuments()
        m_Docs.LoadDocuments()
        ' Before the first show the window is not yet placed in the control, so it is only
        ' refreshed afterwards; OnVisibleChanged shows the loaded documents the first time.
        If m_bShown Then m_Docs.ShowAttachedDocumentsWindow()
    End Sub

    Public Function SaveDocuments() As Boolean
        Return m_Docs.SaveDocuments()
    End Function

    Public Sub ClearDocuments()
        m_Docs.ClearDocuments()
        ' As with loading, the emptied list is redrawn only once the window has been shown.
        If m_bShown Then m_Docs.ShowAttachedDocumentsWindow()
    End Sub

    ''' <summary>Attaches a file (asking its name); a custom type's new document is always moved in.</summary>
    Public Sub AddAttachedDoc(ByVal szFilename As String, ByVal bCustomType As Boolean, ByVal szCustomName As String)
        m_Docs.AddAttachedDoc(szFilename, bCustomType, szCustomName)
    End Sub

    ''' <summary>The document list goes into this control the first time it is shown.</summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        ' DesignMode keeps the window from being created in the designer. m_bShown is set before
        ' the calls below, so a visibility change raised while they run does not repeat the setup.
        If Visible AndAlso Not m_bShown AndAlso Not DesignMode Then
            m_bShown = True
            ' Reading Handle creates the control's window handle if needed, and m_Docs uses it as
            ' the parent for its list window.
            m_Docs.SetParentWindow(Handle)
            m_Docs.ShowAttachedDocumentsWindow()
            ' The resize follows the show so the list fits the control's current size from the
            ' start.
            m_Docs.ReSize()
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' Resizes are forwarded only after the first show, when the list window exists inside the
        ' control.
        If m_bShown Then m_Docs.ReSize()
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        ' Focus on the control is passed on to the document list inside it.
        m_Docs.SetFocus()
    End Sub

    Private Sub m_Docs_AfterFileAdded(ByVal filename As String, ByVal szID As String) Handles m_Docs.AfterFileAdded
        RaiseEvent AfterFileAdded(filename, szID)
    End Sub

    Private Sub m_Docs_AfterFileDeleted(ByVal filename As String, ByVal szID As String) Handles m_Docs.AfterFileDeleted
        RaiseEvent AfterFileDeleted(filename, szID)
    End Sub

    Private Sub m_Docs_AfterFileOpened(ByVal filename As String, ByVal szID As String) Handles m_Docs.AfterFileOpened
        RaiseEvent AfterFileOpened(filename, szID)
    End Sub

    Private Sub m_Docs_CreateCustomDocument(ByVal szExtension As String, ByRef szFilename As String, ByRef szDocumentName As String) Handles m_Docs.CreateCustomDocument
        ' The ByRef arguments pass straight through, so the host's filename and document name
        ' reach m_Docs.
        RaiseEvent CreateCustomDocument(szExtension, szFilename, szDocumentName)
    End Sub

    Private Sub m_Docs_OpenCustomDocument(ByVal szExtension As String, ByRef szFilename As String) Handles m_Docs.OpenCustomDocument
        RaiseEvent OpenCustomDocument(szExtension, szFilename)
    End Sub

End Class
