' Manages word-processing templates stored as rows of the DocWPTemplate table, using the
' connection held in ConnectionObject. Each dialog function reads every template's Name and ID
' into its form and shows the form modally. It then copies the form's chosen ID and name into
' SelectedTemplateID and SelectedTemplateName, whichever button closed it. UpdateTemplate inserts
' or overwrites a row keyed by ID and stores the current Source with it, DeleteTemplate removes a
' row, and ExtractTemplateToDisk writes a row's Document field to a file. ConnectionObject must be
' set before any of these functions is called.
Imports ADODB

Public Class WPTemplates
    Implements IWPTemplates

    ''' <summary>
    ''' Returned by ShowTemplatesDialog to tell the caller which button closed the list dialog; Add
    ''' is 0, so it is also what an unmapped dialog result yields.
    ''' </summary>
    Public Enum WPTemplatesAction As Integer
        Add = 0
        Delete = 1
        Open = 2
        Cancel = 3
    End Enum

    ''' <summary>
    ''' UpdateTemplate stores this as an integer in the Source column; values start at 1, so no
    ''' member equals 0.
    ''' </summary>
    Public Enum WPTemplatesSource As Integer
        Customer = 1
        Location = 2
        Dispatch = 3
        Equipment = 4
        Agreement = 5
        Invoice = 6
    End Enum

#Region "Member Variables"
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' Overwritten after each dialog closes, Cancel included, so it reflects the last dialog shown
    ''' rather than only a confirmed choice.
    ''' </summary>
    Private m_szSelectedTemplateID As String = ""
    Private m_szSelectedTemplateName As String = ""
    ''' <summary>
    ''' Holds the source as a plain integer; its starting value 0 matches no WPTemplatesSource
    ''' member, so until Source is set UpdateTemplate writes 0 to the Source column.
    ''' </summary>
    Private m_eSource As Integer = 0
#End Region

#Region "Interface Properties"
    Public Property ConnectionObject() As SolveTia.DatabaseConnection Implements IWPTemplates.ConnectionObject
        Get
            ConnectionObject = m_objConn
        End Get
        Set(ByVal Value As SolveTia.DatabaseConnection)
            m_objConn = Value
        End Set
    End Property


    Public Property Source() As WPTemplatesSource Implements IWPTemplates.Source
        Get
            Source = m_eSource
        End Get
        Set(ByVal value As WPTemplatesSource)
            m_eSource = value
        End Set
    End Property

    Public Property SelectedTemplateID() As String Implements IWPTemplates.SelectedTemplateID
        Get
            SelectedTemplateID = m_szSelectedTemplateID
        End Get
        Set(ByVal Value As String)
            m_szSelectedTemplateID = Value
        End Set
    End Property

    Public Property SelectedTemplateName() As String Implements IWPTemplates.SelectedTemplateName
        Get
            SelectedTemplateName = m_szSelectedTemplateName
        End Get
        Set(ByVal Value As String)
            m_szSelectedTemplateName = Value
        End Set
    End Property
#End Region

#Region "Interface Functions"
    Public Function ShowTemplatesDialog() As WPTemplatesAction Implements IWPTemplates.ShowTemplatesDialog
        Dim dlgWPTemplates As frmWPTemplates
        Dim rsTemplates As SolveTia.Recordset
        Dim szName As String
        Dim szID As String
        Dim eSource As Integer
        Dim res As WPTemplatesAction

        BeginWaitCursor()

        'instantiate templates dialog
        dlgWPTemplates = New frmWPTemplates
        rsTemplates = New SolveTia.Recordset
        With rsTemplates
            ' A forward-only, read-only cursor is enough because each row is read once and never
            ' changed; every row is listed whatever its Source value.
            .Open("SELECT * FROM [DocWPTemplate]", m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                szName = .Fields("Name").Value
                szID = .Fields("ID").Value
                eSource = .Fields("Source").Value
                dlgWPTemplates.AddFileToListView(szName, szID)
                .MoveNext()
            Loop
        End With

        rsTemplates.Close()
        rsTemplates = Nothing

        EndWaitCursor()

        ' OK maps to Open, Retry to Add, Ignore to Delete and Cancel to Cancel; any other result
        ' leaves res at its default 0, which is Add.
        Select Case dlgWPTemplates.ShowDialog()
            Case DialogResult.OK
                res = WPTemplatesAction.Open
            Case DialogResult.Retry
                res = WPTemplatesAction.Add
            Case DialogResult.Ignore
                res = WPTemplatesAction.Delete
            Case DialogResult.Cancel
                res = WPTemplatesAction.Cancel
        End Select

        ' Read after the dialog closes but before Dispose, while the form object still holds the
        ' user's selection.
        m_szSelectedTemplateID = dlgWPTemplates.SelectedTemplateID
        m_szSelectedTemplateName = dlgWPTemplates.SelectedTemplateName

        'unload the dialog box
        dlgWPTemplates.Dispose()
        dlgWPTemplates = Nothing

        ShowTemplatesDialog = res

    End Function

    Public Function ShowAddTemplateDialog() As Boolean Implements IWPTemplates.ShowAddTemplateDialog
        Dim dlgWPAddTemplate As frmWPAddTemplate
        Dim rsTemplates As SolveTia.Recordset
        Dim szName As String
        Dim szID As String
        Dim eSource As WPTemplatesSource

        BeginWaitCursor()

        'instantiate add template dialog
        dlgWPAddTemplate = New frmWPAddTemplate
        rsTemplates = New SolveTia.Recordset
        With rsTemplates
            .Open("SELECT * FROM [DocWPTemplate]", m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                szName = .Fields("Name").Value
                szID = .Fields("ID").Value
                eSource = .Fields("Source").Value
                dlgWPAddTemplate.AddTemplate(szName, szID)
                .MoveNext()
            Loop
        End With

        rsTemplates.Close()

        EndWaitCursor()

        ' Returns True only when the dialog closed with OK; the selected ID and name below are
        ' copied either way.
        ShowAddTemplateDialog = False
        If dlgWPAddTemplate.ShowDialog = DialogResult.OK Then
            ShowAddTemplateDialog = True
        End If


        m_szSelectedTemplateID = dlgWPAddTemplate.TemplateID
        m_szSelectedTemplateName = dlgWPAddTemplate.TemplateName

        'unload the dialog box
        dlgWPAddTemplate.Dispose()
        dlgWPAddTemplate = Nothing

    End Function

    ''' <summary>
    ''' szGUID is ByRef, so a caller passing an empty ID gets back the newly generated GUID string
    ''' and can use it to find the same row later.
    ''' </summary>
    Public Function UpdateTemplate(ByRef szGUID As String, szName As String, szFilename As String) As Boolean Implements IWPTemplates.UpdateTemplate
        Dim rsTemplate As SolveTia.Recordset

        'Add the selected template to the database...

        BeginWaitCursor()

        Try
            rsTemplate = New SolveTia.Recordset

            'if it isn't already assigned a GUID, generate one now
            If szGUID = "" Then
                szGUID = System.Guid.NewGuid().ToString()
            End If

            'insert the doc templet information into the docWPtemplet table
            With rsTemplate
                ' Single quotes in the ID are doubled so that a value such as ab'c stays one SQL
                ' literal; a static, optimistic cursor is used because the row is then added or
                ' changed through the recordset.
                .Open("SELECT * FROM [DocWPTemplate] WHERE [ID] = '" & Replace(szGUID, "'", "''") & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                ' No matching row means a new template, so a row is added; otherwise the existing
                ' row with this ID is overwritten, which makes one call serve as both insert and
                ' update.
                If .EOF Then
                    .AddNew()
                Else
                    .Edit()
                End If

                .Fields("Name").Value = szName
                .Fields("ID").Value = szGUID
                ' Source comes from the object's property, not a parameter, so it must hold the
                ' intended value before this call.
                .Fields("Source").Value = m_eSource

                'finally, copy in the file
                WriteImage(.Fields("Document"), szFilename)
                ' Name, ID, Source and whatever WriteImage placed in the Document field are
                ' committed together by this single Update.
                .Update()
            End With
            rsTemplate.Close()

        Catch excep As Exception
            ' On any failure the wait cursor is ended before the message box appears, and False is
            ' returned.
            EndWaitCursor()
            ShowMessageBox("Error adding template. Error:" & excep.Message, MsgBoxStyle.Critical, "Add Template Error")
            UpdateTemplate = False
            Exit Function

        End Try

        EndWaitCursor()

        UpdateTemplate = True
    End Function


    Public Function DeleteTemplate(ByVal szID As String) As Boolean Implements IWPTemplates.DeleteTemplate
        Try
            ' Deletes by ID, with quotes doubled as in UpdateTemplate; an ID matching no row
            ' raises no error, so the function still returns True.
            BeginWaitCursor()
            'delete the wp templet from the doc yard WPTemplet table
            m_objConn.Execute("DELETE FROM [DocWPTemplate] WHERE [ID] = '" & Replace(szID, "'", "''") & "'")

            EndWaitCursor()

        Catch excep As Exception
            EndWaitCursor()
            ShowMessageBox("Error deleting template. Error:" & excep.Message, MsgBoxStyle.Critical, "Delete Template Error")
            DeleteTemplate = False
            Exit Function
        End Try

        DeleteTemplate = True
    End Function


    Public Function ExtractTemplateToDisk(ByVal szID As String, ByVal szFilename As String) As Boolean Implements IWPTemplates.ExtractTemplateToDisk
        Dim rsTemplate As SolveTia.Recordset
        Dim szSQL As String

        ' Starts False so that every path except a found and successfully read row returns False.
        ExtractTemplateToDisk = False

        Try
            BeginWaitCursor()
            rsTemplate = New SolveTia.Recordset
            With rsTemplate
                szSQL = "SELECT * FROM [DocWPTemplate] WHERE [ID] = '" & Replace(szID, "'", "''") & "'"
                .Open(szSQL, m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                'if no template is found, allow process to exit - particularly handy for templates
                'moved with online agreements
                If Not .EOF Then
                    ' Hands the Document field and target file name to ReadImage; True is set only
                    ' after that call returns without throwing.
                    ReadImage(.Fields("Document"), szFilename)
                    ExtractTemplateToDisk = True
                Else
                    ' A missing ID shows a message but raises no exception, so False is returned
                    ' without reaching the Catch.
                    ShowMessageBox("Error extracting template. Template not found in database.", MsgBoxStyle.Critical, "Template Extraction Error")
                End If
            End With
            rsTemplate.Close()
            EndWaitCursor()

        Catch excep As Exception
            EndWaitCursor()
            ShowMessageBox("Error extracting template.  Error:" & excep.Message, MsgBoxStyle.Critical, "Template Extraction Error")

        End Try

    End Function


    ''' <summary>
    ''' Works like ShowAddTemplateDialog but with the add-document form: it loads every template and
    ''' returns True only on OK, while always copying the form's TemplateID and TemplateName.
    ''' </summary>
    Public Function ShowAddWPDocumentDialog() As Boolean Implements IWPTemplates.ShowAddWPDocumentDialog
        Dim dlgWPAddDocument As frmWPAddDocument
        Dim rsTemplates As SolveTia.Recordset
        Dim szName As String
        Dim szID As String
        Dim eSource As WPTemplatesSource

        BeginWaitCursor()

        'instantiate add document dialog
        dlgWPAddDocument = New frmWPAddDocument
        rsTemplates = New SolveTia.Recordset
        With rsTemplates
            .Open("SELECT * FROM [DocWPTemplate]", m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                szName = .Fields("Name").Value
                szID = .Fields("ID").Value
                eSource = .Fields("Source").Value
                dlgWPAddDocument.AddTemplate(szName, szID)
                .MoveNext()
            Loop
        End With

        rsTemplates.Close()

        EndWaitCursor()

        ShowAddWPDocumentDialog = False
        If dlgWPAddDocument.ShowDialog = DialogResult.OK Then
            ShowAddWPDocumentDialog = True
        End If

        m_szSelectedTemplateID = dlgWPAddDocument.TemplateID
        m_szSelectedTemplateName = dlgWPAddDocument.TemplateName

        'unload the dialog box
        dlgWPAddDocument.Dispose()
        dlgWPAddDocument = Nothing

    End Function
#End Region

End Class
