' Keeps the documents attached to one customer, location, equipment item, agreement, invoice,
' dispatch or employee. LoadDocuments reads the matching DocAttach rows into an in-memory list of
' clsDocument entries, the embedded window's events add, rename, remove and open entries by
' setting their flags, and SaveDocuments writes each pending change back through SaveDocument.
' Document bodies are stored as blobs, usually zipped, and each name is split into a word index in
' DocAttachIdx. Opened documents are extracted to a temp folder and watched through
' clsOpenDocument until they close, and while any are open, saving and clearing wait on the user.
' Archive moves old bodies into zip files on disk, and RestoreArchivedDocument brings one back
' when it is opened; Source and the key properties must be set before loading, saving or deleting,
' because they build both the filters and the saved rows.
Option Explicit On

Imports C1.C1Zip
Imports System.IO
Imports Microsoft.Win32
Imports System.Threading.Thread

Imports SolveTia.ESCBase

Imports ObnoFen.modAPI
Imports ObnoFen.clsOpenDocument
Imports ADODB
Imports Recordset = SolveTia.Recordset
Imports DatabaseConnection = SolveTia.DatabaseConnection


''' <summary>
''' This class is used to attach different types of documents to the database
''' </summary>
''' <remarks></remarks>
Public Class AttachedDocuments

#Region "Declarations"

	Implements IDisposable


#Region "Private Class - Document"
	''' <summary>
	''' One attached document as held in memory between load and save. Key is the DocAttach ID (a
	''' new GUID string for added entries) and also names the temp file the document is extracted
	''' to. Added means the row is not in the database yet, Deleted means it should be removed,
	''' Modified means the row or body must be rewritten, and Opened means a copy sits in the temp
	''' directory.
	''' </summary>
	Private Class clsDocument
		Public Sub New()

		End Sub

		Private m_szKey As String = ""
		Private m_szName As String = ""
		Private m_szExtension As String = ""
		Private m_szAddedBy As String = ""
		Private m_dtDateAdded As Date
		Private m_dtDateModified As Date
		Private m_szSourceText As String = ""
		''' <summary>
		''' Date.MinValue means the body is still in the table; any other value is the archive time
		''' that RestoreArchivedDocument turns back into a zip file name.
		''' </summary>
		Private m_dtArchived As Date = Date.MinValue
		''' <summary>
		''' For loaded entries it stays empty until FileDoubleClick points it at the extracted temp
		''' copy, and SaveDocument only uploads a body when it is not empty, so a rename alone
		''' rewrites just the row.
		''' </summary>
		Private m_szFilenameOnDisk As String = "" 'this is the disk filename where the document is extracted to, or attached from

		''' <summary>
		''' When set on an added entry, SaveDocument deletes the file at FilenameOnDisk after
		''' writing the row.
		''' </summary>
		Private m_bMove As Boolean = False
		Private m_bDeleteOriginal As Boolean = False
		Private m_bOpened As Boolean = False
		Private m_bAdded As Boolean = False
		Private m_bDeleted As Boolean = False
		Private m_bModified As Boolean = False

		Public Property Key() As String
			Get
				Return m_szKey
			End Get
			Set(ByVal Value As String)
				m_szKey = Value
			End Set
		End Property

		Public Property Name() As String
			Get
				Return m_szName
			End Get
			Set(ByVal Value As String)
				m_szName = Value
			End Set
		End Property

		Public Property Extension() As String
			Get
				Return m_szExtension
			End Get
			Set(ByVal Value As String)
				m_szExtension = Value
			End Set
		End Property

		Public Property AddedBy() As String
			Get
				Return m_szAddedBy
			End Get
			Set(ByVal Value As String)
				m_szAddedBy = Value
			End Set
		End Property

		Public Property Added() As Boolean
			Get
				Return m_bAdded
			End Get
			Set(ByVal Value As Boolean)
				m_bAdded = Value
			End Set
		End Property

		Public Property Deleted() As Boolean
			Get
				Return m_bDeleted
			End Get
			Set(ByVal Value As Boolean)
				m_bDeleted = Value
			End Set
		End Property

		Public Property Modified() As Boolean
			Get
				Return m_bModified
			End Get
			Set(ByVal Value As Boolean)
				m_bModified = Value
			End Set
		End Property

		Public Property Opened() As Boolean
			Get
				Return m_bOpened
			End Get
			Set(ByVal Value As Boolean)
				m_bOpened = Value
			End Set
		End Property

		Public Property DateAdded() As Date
			Get
				Return m_dtDateAdded
			End Get
			Set(ByVal Value As Date)
				m_dtDateAdded = Value
			End Set
		End Property

		Public Property DateModified() As Date
			Get
				Return m_dtDateModified
			End Get
			Set(ByVal Value As Date)
				m_dtDateModified = Value
			End Set
		End Property

		Public Property FilenameOnDisk() As String
			Get
				Return m_szFilenameOnDisk
			End Get
			Set(ByVal Value As String)
				m_szFilenameOnDisk = Value
			End Set
		End Property

		Public Property DeleteOriginal() As Boolean
			Get
				Return m_bDeleteOriginal
			End Get
			Set(ByVal value As Boolean)
				m_bDeleteOriginal = value
			End Set
		End Property

		Public Property Move() As Boolean
			Get
				Return m_bMove
			End Get
			Set(ByVal value As Boolean)
				m_bMove = value
			End Set
		End Property

		Public Property SourceText() As String
			Get
				Return m_szSourceText
			End Get
			Set(ByVal Value As String)
				m_szSourceText = Value
			End Set
		End Property

		Public Property Archived() As Date
			Get
				Return m_dtArchived
			End Get
			Set(ByVal value As Date)
				m_dtArchived = value
			End Set
		End Property

	End Class
#End Region

#Region "Private ClassForm - frmAttachedDocumentsVB"

	'The AttachedDocuments subsystem is used in several different applications as both a form or a window.  The UI is a Windows Form that acts like a userControl
	'so that it can interoperate with the .net system.  This private VB class form borrows all of the functionality of its parent frmAttachedDocuments, but is
	'hosted as a borderless child window.  The Tab KeyDown and KeyPress are also handled so that tabbing can be trapped.
	Private Class frmAttachedDocumentsVB
		Inherits frmAttachedDocuments

		''' <summary>
		''' SetTopLevel(False) lets the form be placed inside another window with SetParent, and
		''' KeyPreview makes the form's KeyDown fire before the focused control sees the key, which
		''' the Tab handling below needs.
		''' </summary>
		Public Sub New()
			MyBase.SetTopLevel(False)
			MyBase.KeyPreview = True
			MyBase.FormBorderStyle = Windows.Forms.FormBorderStyle.None
		End Sub

		''' <summary>
		''' Steps focus forward, or backward when Shift is held, through ProcessTabKey, and marks
		''' the key handled so the focused control does not also act on it.
		''' </summary>
		Private Sub frmAttachedDocumentsVB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyClass.KeyDown
			If e.KeyCode = Windows.Forms.Keys.Tab Then
				If e.Shift Then
					MyBase.ProcessTabKey(False)
				Else
					MyBase.ProcessTabKey(True)
				End If
				e.Handled = True
			End If
		End Sub

		Private Sub frmAttachedDocumentsVB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyClass.KeyPress
			' Swallows the tab character that follows the KeyDown, so a text box does not insert
			' it after focus has already moved.
			If e.KeyChar = vbTab Then e.Handled = True
		End Sub

	End Class

#End Region

	Private m_objConn As DatabaseConnection = Nothing
	''' <summary>
	''' Only Archive uses it, through its ConnectionObject, so it must be set before Archive runs.
	''' </summary>
	Private m_objProperties As ESCProperties = Nothing 'this is a pointer to the global properties object
	''' <summary>
	''' m_arrayOpenDocuments holds the clsOpenDocument watchers of documents currently open; its
	''' count is what SaveDocuments and ClearDocuments wait on.
	''' </summary>
	Private m_arrayDocuments, m_arrayOpenDocuments, m_arrayCustomDocumentTypes As New ArrayList 'Document is an array of clsDocument, CustomerDocumentTypes is an array of clsAttachedDocumentCustomType

	''' <summary>
	''' Every path built from it appends a file name directly, so a value given through
	''' TempDirectory needs a trailing backslash, as the one from CheckDirectories has.
	''' </summary>
	Private m_szTempDirectory As String = ""
	''' <summary>
	''' Picks which key fields filter LoadDocuments and DeleteAllDocuments, and is stored as an
	''' integer in each saved row's Source column.
	''' </summary>
	Private m_eSource As AttachedSource = AttachedSource.Customer 'where this document is being attached to
	Private m_szSourceText As String = ""
	Private m_szUser As String = ""
	''' <summary>
	''' All of these key values are written to every saved row whatever the source, while only the
	''' ones the source needs are used in filters.
	''' </summary>
	Private m_szCustNo As String = ""
	Private m_szLocNo As String = ""
	Private m_szEquipCounter As String = ""
	Private m_szAgrmtNo As String = ""
	Private m_szInvoice As String = ""
	Private m_szDispatch As String = ""
	Private m_szEmpNo As String = ""

	''' <summary>
	''' Copied onto the window each time ShowAttachedDocumentsWindow runs, so changes take effect on
	''' the next call.
	''' </summary>
	Private m_bCanAdd As Boolean = True
	Private m_bCanEdit As Boolean = True
	Private m_bCanDelete As Boolean = True
	Private m_bCanOpen As Boolean = True
	''' <summary>
	''' When false, documents extracted for opening are marked read-only and opening them does not
	''' flag the set as changed.
	''' </summary>
	Private m_bCanModify As Boolean = True

	Private WithEvents m_frmAttachedDocuments As frmAttachedDocumentsVB = Nothing 'we use a special class and then marshall everything into it to pass back to what the user thinks is a Win32 window
	''' <summary>
	''' Set by SetParentWindow; the handle is used to reparent a newly created window and to size it
	''' in ReSize.
	''' </summary>
	Private m_bHasParent As Boolean = False
	Private m_hWnd As IntPtr = Nothing
	''' <summary>
	''' Set by adds, removals and opens that may edit, and cleared by load, save and clear; callers
	''' read it through DocumentsChanged.
	''' </summary>
	Private m_bDocumentsChanged As Boolean = False

#End Region

#Region "Subsystem Events"
	''' <summary>
	''' Each Before event carries a Boolean the handlers can set to cancel; the raising method
	''' checks it after RaiseEvent and stops when it is true.
	''' </summary>
	Public Event BeforeFileAdded As BeforeFileAddedDelegate
	Public Event BeforeFileDeleted As BeforeFileDeletedDelegate
	Public Event BeforeFileOpened As BeforeFileOpenedDelegate

	Public Event AfterFileAdded As AfterFileAddedDelegate
	Public Event AfterFileDeleted As AfterFileDeletedDelegate
	Public Event AfterFileOpened As AfterFileOpenedDelegate

	Public Event RecallRequested As RecallRequestedDelegate

	''' <summary>
	''' CreateCustomDocument is raised when the user picks a custom type in the window and must hand
	''' back a file to attach; OpenCustomDocument is raised instead of a normal open when the
	''' extension matches a registered custom type.
	''' </summary>
	Public Event CreateCustomDocument As CreateCustomDocumentDelegate
	Public Event OpenCustomDocument As OpenCustomDocumentDelegate
	''' <summary>
	''' Raised once per record while Archive reads documents, with the running count and total, then
	''' once with zeros for each later phase.
	''' </summary>
	Public Event ArchiveProgressEvent As ArchiveProgressEventDelegate

#End Region

#Region "Enums"
	Public Enum ArchivingPhase As Integer
		Archiving = 1
		MarkingAsArchived = 4
		Complete = 99
	End Enum

	''' <summary>
	''' The integer values are what the Source column holds, so existing values must keep their
	''' numbers.
	''' </summary>
	Public Enum AttachedSource As Integer
		Customer = 1
		Location = 2
		Dispatch = 3
		Equipment = 4
		Agreement = 5
		Invoice = 6
		Employee = 7
	End Enum
#End Region

#Region "Properties"
	Public Property CustNo() As String
		Get
			Return m_szCustNo
		End Get
		Set(ByVal Value As String)
			m_szCustNo = Value
		End Set
	End Property

	Public Property LocNo() As String
		Get
			Return m_szLocNo
		End Get
		Set(ByVal Value As String)
			m_szLocNo = Value
		End Set
	End Property

	Public Property EquipCounter() As String
		Get
			Return m_szEquipCounter
		End Get
		Set(ByVal Value As String)
			m_szEquipCounter = Value
		End Set
	End Property

	Public Property AgrmtNo() As String
		Get
			Return m_szAgrmtNo
		End Get
		Set(ByVal Value As String)
			m_szAgrmtNo = Value
		End Set
	End Property

	Public Property Invoice() As String
		Get
			Return m_szInvoice
		End Get
		Set(ByVal Value As String)
			m_szInvoice = Value
		End Set
	End Property

	Public Property Dispatch() As String
		Get
			Return m_szDispatch
		End Get
		Set(ByVal Value As String)
			m_szDispatch = Value
		End Set
	End Property

	Public Property Employee() As String
		Get
			Return m_szEmpNo
		End Get
		Set(ByVal Value As String)
			m_szEmpNo = Value
		End Set
	End Property

	Public Property SourceText() As String
		Get
			Return m_szSourceText
		End Get
		Set(ByVal Value As String)
			' Trimmed and cut to 256 characters; SaveDocument writes this class-level value into
			' each row it saves rather than the entry's own SourceText.
			m_szSourceText = Left(Trim(Value), 256)
		End Set
	End Property

	''' <summary>
	''' Used for every read and write except those in Archive, which go through PropertiesObject.
	''' </summary>
	Public Property ConnectionObject() As DatabaseConnection
		Get
			Return m_objConn
		End Get
		Set(ByVal Value As DatabaseConnection)
			m_objConn = Value
		End Set
	End Property

	Public Property PropertiesObject() As ESCProperties
		Get
			Return m_objProperties
		End Get
		Set(ByVal Value As ESCProperties)
			m_objProperties = Value
		End Set
	End Property

	Public Property TempDirectory() As String
		Get
			Return m_szTempDirectory
		End Get
		Set(ByVal Value As String)
			m_szTempDirectory = Value
		End Set
	End Property


	Public Property User() As String
		Get
			Return m_szUser
		End Get
		Set(ByVal Value As String)
			' Trimmed and cut to 50 characters; AddAttachedDoc records it as AddedBy on new
			' entries.
			m_szUser = Left(Trim(Value), 50)
		End Set
	End Property

	Public ReadOnly Property OpenDocumentCount() As Integer
		Get
			Return m_arrayOpenDocuments.Count
		End Get
	End Property

	Public Property CanAddDocuments() As Boolean
		Get
			Return m_bCanAdd
		End Get
		Set(value As Boolean)
			m_bCanAdd = value
		End Set
	End Property

	Public Property CanModifyDocuments() As Boolean
		Get
			Return m_bCanModify
		End Get
		Set(ByVal value As Boolean)
			m_bCanModify = value
		End Set
	End Property

	''' <summary>
	''' Setting this also sets CanOpenDocuments to the same value, so to give the two different
	''' values set CanOpenDocuments afterwards.
	''' </summary>
	Public Property CanEditDocuments() As Boolean
		Get
			Return m_bCanEdit
		End Get
		Set(value As Boolean)
			m_bCanEdit = value
			m_bCanOpen = value
		End Set
	End Property

	Public Property CanDeleteDocuments() As Boolean
		Get
			Return m_bCanDelete
		End Get
		Set(value As Boolean)
			m_bCanDelete = value
		End Set
	End Property

	Public Property CanOpenDocuments() As Boolean
		Get
			Return m_bCanOpen
		End Get
		Set(value As Boolean)
			m_bCanOpen = value
		End Set
	End Property

	Public ReadOnly Property DocumentsChanged() As Boolean
		Get
			Return m_bDocumentsChanged
		End Get
	End Property

	''' <summary>
	''' Changing it after LoadDocuments does not reload the list; the next save writes the new value
	''' into every row it touches.
	''' </summary>
	Public Property Source() As AttachedSource
		Get
			Return m_eSource
		End Get
		Set(ByVal value As AttachedSource)
			m_eSource = value
		End Set
	End Property

#End Region

	''' <summary>
	''' Creates the working folders up front so the temp directory exists before any document is
	''' extracted.
	''' </summary>
	Public Sub New()
		CheckDirectories()
	End Sub

	'This checks to make certain tha the right directories are properly in the users profile
	Private Sub CheckDirectories()
		' Builds a fixed folder under the user's My Documents with Temp and Archived Documents
		' subfolders, creating each only when missing, and points m_szTempDirectory at Temp with a
		' trailing backslash.
		Dim szBase As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\ESC"

		If Not Directory.Exists(szBase) Then
			Directory.CreateDirectory(szBase)
		End If

		m_szTempDirectory = szBase & "\Temp\"
		If Not Directory.Exists(m_szTempDirectory) Then
			Directory.CreateDirectory(m_szTempDirectory)
		End If

		If Not Directory.Exists(szBase & "\Archived Documents") Then
			Directory.CreateDirectory(szBase & "\Archived Documents")
		End If

	End Sub

	''' <summary>
	''' Stops the open-document watchers before deleting extracted files, since a file still held by
	''' its program may not be deletable, and shows no prompt, unlike ClearDocuments. The lists are
	''' then released, so the object cannot be used afterwards.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		AbortAttachedDocumentThreads()
		ClearDocumentsNoPrompt()
		m_arrayDocuments = Nothing
		m_arrayCustomDocumentTypes = Nothing
	End Sub

	''' <summary>
	''' Calls AbortRun on the first watcher while any remain; entries leave the list through
	''' FinalizeDocument, and exceptions from AbortRun are ignored. The list is then replaced by a
	''' new empty one so later opens can add to it.
	''' </summary>
	Public Sub AbortAttachedDocumentThreads()

		If m_arrayOpenDocuments Is Nothing Then Exit Sub

		If m_arrayOpenDocuments.Count = 0 Then Exit Sub

		Do While (m_arrayOpenDocuments.Count > 0)
			Try
				Dim objOpenDoc As clsOpenDocument = CType(m_arrayOpenDocuments(0), clsOpenDocument)
				objOpenDoc.AbortRun()
			Catch ex As Exception

			End Try
		Loop
		m_arrayOpenDocuments.Clear()
		m_arrayOpenDocuments = Nothing
		m_arrayOpenDocuments = New ArrayList
	End Sub

	''' <summary>
	''' Call this before ShowAttachedDocumentsWindow first creates the window, because the parent is
	''' only applied when the window is built.
	''' </summary>
	Public Sub SetParentWindow(ByVal hWnd As IntPtr)
		m_hWnd = hWnd
		m_bHasParent = True
	End Sub

	Public Sub SetFocus()
		If m_frmAttachedDocuments Is Nothing Then Exit Sub
		m_frmAttachedDocuments.lvDocuments.Focus()
	End Sub

	''' <summary>
	''' Fills the parent's client area: GetClientRect returns a rectangle whose Left and Top are
	''' zero, so Right and Bottom are the width and height. Needs SetParentWindow to have been
	''' called.
	''' </summary>
	Public Sub ReSize()
		If m_frmAttachedDocuments Is Nothing Then Exit Sub

		Dim roParent As RECT

		GetClientRect(m_hWnd, roParent)

		m_frmAttachedDocuments.SetBounds(0, 0, roParent.Right, roParent.Bottom)
	End Sub

#Region "Document Functions"

	'This screen tries to recreate the environment that currently exists inside of attached documents with the exception of a window.
	'Currently you work on an object (eg Customer Master) and it has an attached document count associated with it.  Clicking on this
	'button executes the property change on the object with the recordset variable.  All edits and changes to the document attachement
	'are saved in this class (in memory) until the user clicks save.  When he clicks save we fire an event back to couple this form
	'and the object variable together again.  Successfully attaching/unattaching document in the object will set the archived field
	'of the object recordset to reflect this.  Data savings are done in the calling object environment.  If the user decides not to
	'save, the attached document count is set to what is here before it was changed.  This is handled in the class itself.  Only
	'the class that calls AttachedDocuments form should really ever have to be concerned with a count difference between objects.

#Region "Loading / Saving / Clearing Documents"
	''' <summary>
	''' Replaces the in-memory list with the DocAttach rows matching the current source, after
	''' ClearDocuments, which may first wait on open documents. For Location with CustNo 100 and
	''' LocNo 3 the filter is [CustNo] = '100' AND [LocNo] = '3'. Loaded entries get every flag
	''' false and no disk file name, so nothing is written back until they change.
	''' </summary>
	Public Sub LoadDocuments()
		modUtils.BeginWaitCursor()
		ClearDocuments()

		Dim rsTemp As New Recordset
		Dim szSQL As String = "SELECT * FROM [DocAttach]"
		Dim szSource As String = ""

		' SQLSafe doubles single quotes, so a key like AB'C goes into the statement as 'AB''C'.
		Select Case m_eSource
			Case AttachedSource.Agreement
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "' AND [LocNo] = '" & SQLSafe(m_szLocNo) & "' AND [AgrmtNo] = '" & SQLSafe(m_szAgrmtNo) & "'"
			Case AttachedSource.Customer
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "'"
			Case AttachedSource.Dispatch
				szSource = "[Dispatch] = '" & SQLSafe(m_szDispatch) & "'"
			Case AttachedSource.Equipment
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "' AND [LocNo] = '" & SQLSafe(m_szLocNo) & "' AND [EquipCounter] = '" & SQLSafe(m_szEquipCounter) & "'"
			Case AttachedSource.Location
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "' AND [LocNo] = '" & SQLSafe(m_szLocNo) & "'"
			Case AttachedSource.Invoice
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "' AND [LocNo] = '" & SQLSafe(m_szLocNo) & "' AND [Invoice] = '" & SQLSafe(m_szInvoice) & "'"
			Case AttachedSource.Employee
				szSource = "[EmpNo] = '" & SQLSafe(m_szEmpNo) & "'"
		End Select

		' A Source value outside the enum leaves szSource empty, so the query then reads every
		' row.
		If szSource <> "" Then szSQL = szSQL & " WHERE " & szSource

		With rsTemp
			' A forward-only, read-only cursor is enough because each row is read once into a
			' clsDocument entry.
			.Open(szSQL, m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

			Do While (Not .EOF)
				Dim objTemp As New clsDocument
				With objTemp
					.Key = CStr(rsTemp.Fields("ID").Value)
					.Name = CStr(rsTemp.Fields("Name").Value)
					.Extension = CStr(rsTemp.Fields("Extension").Value)
					.AddedBy = CStr(rsTemp.Fields("AddedBy").Value)
					.SourceText = CStr(rsTemp.Fields("SourceText").Value)
					.DateAdded = rsTemp.GetDateField(rsTemp.Fields("DateAdded"))
					.DateModified = rsTemp.GetDateField(rsTemp.Fields("Modified"))
					' Archived is compared with Date.MinValue when the document is opened, to
					' decide whether its body must first be restored from an archive zip.
					.Archived = rsTemp.GetDateField(rsTemp.Fields("Archived"))
					.Move = False
					.DeleteOriginal = False
					.Opened = False
					.Added = False
					.Deleted = False
					.Modified = False
				End With
				m_arrayDocuments.Add(objTemp)
				.MoveNext()
			Loop

			.Close()

		End With

		' Reset after loading so a fresh load does not count as a pending change.
		m_bDocumentsChanged = False

		EndWaitCursor()
	End Sub

	''' <summary>
	''' Writes each entry through SaveDocument and then resets the entries to a loaded state. While
	''' documents are open the user is asked to close them: Retry shows the prompt again until the
	''' count reaches zero, and Cancel aborts the watchers so saving goes on with whatever is in the
	''' temp files. SaveDocument reports its own failures by message box.
	''' </summary>
	Public Function SaveDocuments() As Boolean

		Do While m_arrayOpenDocuments.Count > 0
			If modUtilsBase.ShowMessageBox("You currently have open document(s). Please close them before proceeding", MsgBoxStyle.RetryCancel, "Open Attached Documents") = MsgBoxResult.Cancel Then
				AbortAttachedDocumentThreads()
				Exit Do
			End If
		Loop

		modUtils.BeginWaitCursor()

		Dim objTemp As clsDocument
		For Each objTemp In m_arrayDocuments
			' SaveDocument decides per entry whether to insert, update, delete or write nothing.
			SaveDocument(objTemp)

			'Delete any of the temp usage files - not all these files will be deleted since if a document has not
			'been opened or modified then it will not be in the temp directory

			If objTemp.Opened Then
				Try
					' Removes the extracted copy at the key-based temp path; a failure, such as
					' the file being absent or locked, is ignored.
					Kill(m_szTempDirectory & objTemp.Key & objTemp.Extension)
				Catch ex As Exception

				End Try

			End If

			' Clearing Added and FilenameOnDisk makes a saved new entry be read from the database
			' on its next open, and keeps the next save from uploading a stale path.
			objTemp.Opened = False
			objTemp.FilenameOnDisk = ""
			objTemp.Added = False
		Next

		m_bDocumentsChanged = False
		EndWaitCursor()

		Return True

	End Function

	''' <summary>
	''' Empties the in-memory list without touching the database, after the same open-document
	''' prompt as SaveDocuments, so any pending changes are dropped.
	''' </summary>
	Public Function ClearDocuments() As Boolean

		Do While m_arrayOpenDocuments.Count > 0
			If modUtilsBase.ShowMessageBox("You currently have open document(s). Please close them before proceeding", MsgBoxStyle.RetryCancel, "Open Attached Documents") = MsgBoxResult.Cancel Then
				AbortAttachedDocumentThreads()
				Exit Do
			End If
		Loop

		modUtils.BeginWaitCursor()

		DeleteExtractedFiles()

		m_arrayDocuments.Clear()

		m_bDocumentsChanged = False

		EndWaitCursor()

		Return True
	End Function

	''' <summary>
	''' Used by Dispose, where the watchers have already been aborted, so no prompt is needed.
	''' </summary>
	Private Sub ClearDocumentsNoPrompt()
		DeleteExtractedFiles()
		m_arrayDocuments.Clear()
		m_bDocumentsChanged = False
	End Sub

	''' <summary>
	''' Only entries with Opened set have a copy in the temp directory; added files still at their
	''' original location are not touched.
	''' </summary>
	Private Sub DeleteExtractedFiles()
		For Each objTemp As clsDocument In m_arrayDocuments
			If objTemp.Opened Then
				Dim szFilename As String = m_szTempDirectory & objTemp.Key & objTemp.Extension

				Try
					Kill(szFilename)
				Catch ex As Exception

				End Try
			End If
		Next
	End Sub

	'Use this to not display skippable words ie the at or is - they basically do no good as part of an index
	Private Function IsSkippableWord(ByVal s As String) As Boolean
		' Compares the trimmed, lower-cased word with a fixed list, so 'The' and ' AND ' both
		' count as skippable.
		s = Trim(s).ToLower
		If s = "is" Or s = "the" Or s = "a" Or s = "as" Or s = "and" Or s = "or" Or s = "to" Then
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Adds one DocAttachIdx row per word of the name, split on single spaces, skipping the common
	''' words and keeping the first 15 characters of each; for 'Service report for the pump' it adds
	''' Service, report, for and pump. Errors are shown and not rethrown, so the document row stays
	''' saved even with an incomplete index.
	''' </summary>
	Private Sub CreateDocumentIndex(ByVal obj As clsDocument)
		Dim rsTemp As New Recordset

		Try
			With rsTemp
				'We add one in even though the DB should have nothing for the key so that calling this routine always adds
				.Open("SELECT * FROM [DocAttachIdx] WHERE [ID] = '" & obj.Key & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
				Dim szWords() As String = obj.Name.Split(" ")

				Dim szWord As String
				For Each szWord In szWords
					If Not IsSkippableWord(szWord) Then
						.AddNew()
						.Fields("ID").Value = obj.Key
						.Fields("Word").Value = Left(Trim(szWord), 15)
						.Update()
					End If
				Next

				rsTemp.Close()
			End With
		Catch ex As Exception
			modUtilsBase.ShowMessageBox("Error creating document indexes. Msg:" & ex.Message, MsgBoxStyle.Critical, "Delete Error")
		End Try

	End Sub


	''' <summary>
	''' Adds a document straight to the database, bypassing the window and the in-memory list: it is
	''' saved at once under a new GUID key, and because Move is set the source file is deleted after
	''' the row is written. Source and the key properties must be set first, since they go into the
	''' row.
	''' </summary>
	Public Sub AttachNewDocument(ByVal DocumentName As String, ByVal User As String, ByVal Filename As String, ByVal Extension As String, ByVal SourceText As String)

		Dim objTemp As New clsDocument
		With objTemp
			.Added = True
			.AddedBy = User
			.Archived = Date.MinValue
			.DateAdded = Now
			.DateModified = Now
			.Deleted = False
			.DeleteOriginal = False
			.Extension = Extension
			.FilenameOnDisk = Filename
			.Key = System.Guid.NewGuid.ToString
			.Modified = False
			.Move = True
			.Name = DocumentName
			.Opened = False
			.SourceText = SourceText
		End With
		SaveDocument(objTemp)

	End Sub

	''' <summary>
	''' Picks one action from the flags: Added and not Deleted inserts, Deleted and not Added
	''' deletes the row and its index, Modified and not Deleted updates. Any other mix, such as an
	''' entry added and then removed before saving, leaves rsTemp empty and returns without touching
	''' the database; an insert whose key already exists is refused with a message.
	''' </summary>
	Private Sub SaveDocument(ByVal obj As clsDocument)
		Dim rsTemp As Recordset = Nothing

		'Check to see if it is a new record first, changed record, or to be deleted record

		If obj.Added And Not obj.Deleted Then
			' The insert path opens the key's rows first only to check that the key is not yet
			' used.
			rsTemp = New Recordset
			rsTemp.Open("SELECT * FROM [DocAttach] WHERE [ID] = '" & obj.Key & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
			If rsTemp.RecordCount > 0 Then
				modUtilsBase.ShowMessageBox("Attempting to add a new Attached Document when a document with the same key already exists", MsgBoxStyle.Critical, "Document Add Error")
				rsTemp.Close()
				Exit Sub
			End If
			rsTemp.AddNew()
		ElseIf (Not obj.Added And obj.Deleted) Then
			DeleteDocument(obj.Key)
			Exit Sub
		ElseIf obj.Modified And Not obj.Deleted Then
			rsTemp = New Recordset
			rsTemp.Open("SELECT * FROM [DocAttach] WHERE [ID] = '" & obj.Key & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
			rsTemp.Edit()
		End If

		' Also reached for unchanged entries, which simply have nothing to write.
		If rsTemp Is Nothing Then Exit Sub 'error occurred

		Try
			Dim bError As Boolean = False
			modUtils.BeginWaitCursor()

			With rsTemp
				' Every column is rewritten on update as well, so the row takes on this object's
				' current source and key values.
				.Fields("ID").Value = obj.Key
				.Fields("Name").Value = obj.Name
				.Fields("Extension").Value = obj.Extension
				.Fields("DateAdded").Value = obj.DateAdded
				.Fields("AddedBy").Value = obj.AddedBy
				.Fields("Source").Value = m_eSource
				.Fields("SourceText").Value = m_szSourceText
				.Fields("Modified").Value = obj.DateModified
				.Fields("CustNo").Value = m_szCustNo
				.Fields("LocNo").Value = m_szLocNo
				.Fields("EquipCounter").Value = m_szEquipCounter
				.Fields("AgrmtNo").Value = m_szAgrmtNo
				.Fields("Invoice").Value = m_szInvoice
				.Fields("Dispatch").Value = m_szDispatch
				.Fields("EmpNo").Value = m_szEmpNo

				' Only entries with a file on disk get a new body; a rename-only update leaves
				' Document as it was.
				If obj.FilenameOnDisk <> "" Then

					' The file is zipped into a GUID-named temp archive and that zip is stored;
					' Compressed records which form the blob holds, so readers know whether to
					' unzip entry 0.
					Dim szTempFile As String = m_szTempDirectory & System.Guid.NewGuid.ToString & ".zip"
					Dim bCompressed As Boolean

					Try
						Dim objZip As New C1ZipFile(szTempFile, True)
						objZip.Entries.Add(obj.FilenameOnDisk)
						objZip.Close()
						objZip = Nothing
						bCompressed = True
						Try
							modADOLib.WriteImage(.Fields("Document"), szTempFile)
							.Fields("Archived").Value = DBNull.Value
						Catch ex As Exception
							ShowMessageBox("Unable to write image " & szTempFile & ": " & ex.Message, MsgBoxStyle.Critical, "Error")
							bError = True
						End Try
					Catch ex As Exception 'if there is a compression error try to send the uncompressed document to the DB instead
						bCompressed = False
						ShowMessageBox("Unable to compress file - saving uncompressed version of " & obj.FilenameOnDisk & ": " & ex.Message, MsgBoxStyle.Critical, "Error")
						Try
							modADOLib.WriteImage(.Fields("Document"), obj.FilenameOnDisk)
							.Fields("Archived").Value = DBNull.Value
						Catch ex2 As Exception
							modUtilsBase.ShowMessageBox("Unable to write image " & obj.FilenameOnDisk & ": " & ex2.Message, MsgBoxStyle.Critical, "Error")
							bError = True
						End Try
					End Try


					' Only the temp zip is removed; the uncompressed path wrote the user's own
					' file, which is not deleted here.
					If bCompressed Then
						Try
							Kill(szTempFile)
						Catch ex As Exception

						End Try
					End If
					.Fields("Compressed").Value = bCompressed

				End If

				' A failed blob write cancels the whole row change, so a new entry is not inserted
				' without its body.
				If Not bError Then
					.Update()
				Else
					.CancelUpdate()
				End If
				.Close()
			End With

			modUtils.EndWaitCursor()

		Catch ex As Exception
			modUtils.EndWaitCursor()
			modUtilsBase.ShowMessageBox("Error saving document in database.  Error:" & ex.Message, MsgBoxStyle.Critical, "Saving Attached Document Error")
		End Try

		'Here the name has been modified, deleted, or the attachment has changed and the old indexes must be removed
		modUtils.BeginWaitCursor()

		' The index is rebuilt by deleting all of the key's words first, so a rename leaves no
		' stale words; a failed delete is ignored, since a new key has none.
		If (obj.Added And Not obj.Deleted) Or (Not obj.Added And obj.Modified) Then
			Try
				m_objConn.Execute("DELETE FROM [DocAttachIdx] WHERE [ID] = '" & obj.Key & "'")
			Catch ex As Exception

			End Try
			CreateDocumentIndex(obj)
		End If

		'This is checking here if the document was added / not deleted / and the move flag is set
		If obj.Added And Not obj.Deleted And obj.Move Then
			' Move is applied after the row write, so the file was still there to be compressed
			' above.
			Try
				System.IO.File.Delete(obj.FilenameOnDisk)
			Catch ex As Exception
				modUtilsBase.ShowMessageBox("Unable to delete original document '" & obj.FilenameOnDisk & "'.  Please delete the file manually after closing down all running programs", MsgBoxStyle.Information, "Delete error")
			End Try
		End If
		modUtils.EndWaitCursor()
	End Sub

	''' <summary>
	''' Creates the window on the first call, reparenting it when SetParentWindow was called, and
	''' shows it only then; later calls refresh the permissions, custom types and list. The list
	''' view is rebuilt from m_arrayDocuments each time, so LoadDocuments should run first to show
	''' current rows.
	''' </summary>
	Public Sub ShowAttachedDocumentsWindow()
		Dim bAddedForm As Boolean = False
		If m_frmAttachedDocuments Is Nothing Then
			m_frmAttachedDocuments = New frmAttachedDocumentsVB
			bAddedForm = True
			If m_bHasParent Then
				SetParent(m_frmAttachedDocuments.Handle, m_hWnd)
			End If
		End If

		With m_frmAttachedDocuments
			.CanAddDocuments = m_bCanAdd
			.CanDeleteDocuments = m_bCanDelete
			.CanEditDocuments = m_bCanEdit
			.CanOpenDocuments = m_bCanOpen
			.CanModifyDocuments = m_bCanModify
			.CustomDocumentTypes = m_arrayCustomDocumentTypes
			If bAddedForm = True Then .Show()
			.ClearListView()
		End With

		For Each objTemp As clsDocument In m_arrayDocuments
			m_frmAttachedDocuments.AddFileToListView(objTemp.Name, objTemp.Extension, CStr(objTemp.DateAdded), objTemp.SourceText, objTemp.AddedBy, objTemp.Key)
		Next

	End Sub

	''' <summary>
	''' Raised by the window's add action with the chosen file path.
	''' </summary>
	Private Sub m_frmAttachedDocuments_FileAdded(ByVal szFilename As String) Handles m_frmAttachedDocuments.FileAdded
		AddAttachedDoc(szFilename)
	End Sub

	'This is used both by the Add button and when a custom document type is added
	Public Sub AddAttachedDoc(ByVal szFilename As String, Optional ByVal bCustomType As Boolean = False, Optional ByVal szCustomName As String = "")

		' A handler can veto the add before any dialog is shown.
		Dim bCancel As Boolean = False
		RaiseEvent BeforeFileAdded(szFilename, bCancel)
		If bCancel Then Exit Sub

		' Names of entries not marked deleted are handed to the add dialog as NamesArray.
		Dim szaFiles As New System.Collections.Specialized.StringCollection

		Dim obj As clsDocument
		For Each obj In m_arrayDocuments
			If Not obj.Deleted Then
				szaFiles.Add(obj.Name)
			End If
		Next

		Dim objTemp As New frmAddAttachedDocument
		objTemp.Filename = szFilename
		objTemp.DocName = ""
		objTemp.DocMove = False
		objTemp.NamesArray = szaFiles

		objTemp.CustomDocType = bCustomType
		objTemp.CustomDocumentName = szCustomName

		' The new entry exists only in memory until SaveDocuments inserts it, and the window must
		' exist because the entry is also added to its list view.
		If objTemp.ShowDialog() = Windows.Forms.DialogResult.OK Then
			Dim obj1 As New clsDocument
			With obj1
				.Added = True
				.AddedBy = m_szUser
				.DateAdded = Now
				.DateModified = Now
				.Deleted = False
				If bCustomType Then
					.DeleteOriginal = True 'forced move on items that were moved with a custom type
				Else
					.DeleteOriginal = objTemp.chkMove.Checked
				End If
				.Key = System.Guid.NewGuid.ToString
				.Modified = False
				.Move = objTemp.DocMove
				.Name = objTemp.DocName
				.Opened = False
				.FilenameOnDisk = szFilename

				'Don't use the custom name that we used to display in the Add screen - use the
				'real extension on disk in case the file that was added was not called from a custom
				'document type.

				Dim I As Integer = szFilename.LastIndexOf(".")
				If I > 0 Then
					.Extension = Mid(szFilename, I + 1)
				End If
			End With
			m_arrayDocuments.Add(obj1)
			m_frmAttachedDocuments.AddFileToListView(obj1.Name, obj1.Extension, CStr(obj1.DateAdded), m_szSourceText, obj1.AddedBy, obj1.Key)
			m_bDocumentsChanged = True

			RaiseEvent AfterFileAdded(szFilename, obj1.FilenameOnDisk)
		End If

		objTemp.Dispose()
		objTemp = Nothing

	End Sub

	''' <summary>
	''' Opens a document for the user: stored documents are restored from an archive if needed and
	''' extracted into the temp directory as key plus extension, new ones are opened where they are
	''' on disk, executables are offered for saving instead, custom types go to OpenCustomDocument,
	''' and everything else is started and watched through clsOpenDocument.
	''' </summary>
	Private Sub m_frmAttachedDocuments_FileDoubleClick(ByVal szFilename As String, ByVal szID As String) Handles m_frmAttachedDocuments.FileDoubleClick
		Dim bFound As Boolean = False 'verify that document exists in collection
		Dim objDoc As clsDocument = Nothing

		For Each objDoc In m_arrayDocuments
			If objDoc.Key = szID Then
				bFound = True
				Exit For
			End If
		Next

		' BeforeFileOpened is raised even when the key is not in the list; the lookup result is
		' only acted on after it.
		Dim bCancel As Boolean = False
		RaiseEvent BeforeFileOpened(szFilename, bCancel)

		If bCancel Then Exit Sub

		If Not bFound Then Exit Sub

		Dim szFile As String
		Dim bOpen As Boolean = False
		Dim szExtension As String

		If Not objDoc.Added Then 'obtain from DB if not a new addition then save in temp dirtectory under it's attached doc key name
			' An archived body is put back into the table first; on success the entry is marked
			' unarchived so the next open skips this step.
			If objDoc.Archived <> Date.MinValue Then
				If Not RestoreArchivedDocument(objDoc.Key) Then Exit Sub
				objDoc.Archived = Date.MinValue
			End If

			' The temp copy is named by key, so two documents with the same name do not collide.
			szFile = m_szTempDirectory & objDoc.Key & objDoc.Extension
			Dim rsTemp As New Recordset
			rsTemp.Open("SELECT * FROM [DocAttach] WHERE [ID] = '" & objDoc.Key & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
			szExtension = Trim(CStr(rsTemp.Fields("Extension").Value)).ToUpper

			' An entry already opened keeps its temp copy, which may hold edits not yet saved, so
			' it is opened again without extracting.
			If Not objDoc.Opened Then
				'If an old version of the file exists here it may get a sharing violation so kill it first
				Try
					Kill(szFile)
				Catch ex As Exception

				End Try

				'Executable file types are never run directly from this screen

				If (szExtension = ".EXE") Or (szExtension = ".SCR") Or (szExtension = ".PIF") _
				 Or (szExtension = ".DLL") Or (szExtension = ".VBS") Or (szExtension = ".BAT") Then
					' The extension is compared upper-cased with its leading dot, so .exe and .Exe
					' are both caught; the user can still save the file, which SaveFileToDisk
					' reads from the database again.
					If modUtilsBase.ShowMessageBox("For security reasons you are not permitted to directly run this file from the Attached Documents screen.  Would you like to save this file to your disk?", MsgBoxStyle.YesNo, "File Type Prohibits Run") = MsgBoxResult.Yes Then
						SaveFileToDisk(CStr(rsTemp.Fields("Name").Value), CStr(rsTemp.Fields("ID").Value), "")
					End If
					rsTemp.Close()
					Exit Sub
				End If

				modUtils.BeginWaitCursor()

				Try
					' Compressed bodies are read into a GUID-named temp zip and its first entry
					' extracted to the key path, matching SaveDocument, which stores one file per
					' zip.
					Dim bCompressed As Boolean = CBool(rsTemp.Fields("Compressed").Value)
					If bCompressed Then
						Dim szTempFile As String = m_szTempDirectory & System.Guid.NewGuid.ToString & ".zip"
						ReadImage(rsTemp.Fields("Document"), szTempFile)
						Try
							'This will make certain that we can always extract - like if one was modified and then the that modification flag was set to readonly for an import
							If Len(Dir(szFile)) > 0 Then System.IO.File.SetAttributes(szFile, IO.FileAttributes.Normal)
							Dim objZip As New C1ZipFile(szTempFile, False)
							objZip.Entries.Extract(0, szFile)
							objZip.Close()
							objZip = Nothing
							bCompressed = True
							bOpen = True
							Kill(szTempFile)
						Catch ex As Exception
							Throw New Exception(ex.Message)
						End Try
					Else
						'This will make certain that we can always extract - like if one was modified and then the that modification flag was set to readonly for an import
						If Len(Dir(szFile)) > 0 Then System.IO.File.SetAttributes(szFile, IO.FileAttributes.Normal)
						ReadImage(rsTemp.Fields("Document"), szFile)
						bOpen = True
					End If
					' Without modify rights the copy is made read-only so edits cannot be saved
					' over it; with them the set is flagged as changed because the opened file may
					' be edited.
					If Not m_bCanModify Then
						System.IO.File.SetAttributes(szFile, System.IO.File.GetAttributes(szFile) Or System.IO.FileAttributes.ReadOnly) 'this will make certain that we are acting as if we were the readonly property
					Else
						m_bDocumentsChanged = True
					End If
				Catch ex As Exception
					modUtils.EndWaitCursor()
					modUtilsBase.ShowMessageBox("Unable to write file to disk. " & ex.Message, MsgBoxStyle.Critical, "File open error")
				End Try

				objDoc.Opened = True

			Else
				bOpen = True
			End If

			rsTemp.Close()

			modUtils.EndWaitCursor()
		Else 'From here on is a newly added file
			' A new entry is still at its original path, so it is opened there and not copied into
			' the temp directory.
			szFile = objDoc.FilenameOnDisk
			szExtension = objDoc.Extension.ToUpper
			If (szExtension = ".EXE") Or (szExtension = ".SCR") Or (szExtension = ".PIF") _
			 Or (szExtension = ".DLL") Or (szExtension = ".VBS") Or (szExtension = ".BAT") Then
				If modUtilsBase.ShowMessageBox("For security reasons you are not permitted to directly run this file from the Attached Documents screen.  Would you like to save this file to your disk?", MsgBoxStyle.YesNo, "File Type Prohibits Run") = MsgBoxResult.Yes Then
					SaveFileToDisk(objDoc.Name, objDoc.Key, szFile)
				End If
				Exit Sub
			End If
			bOpen = True
		End If

		If Not bOpen Then Exit Sub

		' Pointing FilenameOnDisk at the opened file is what makes SaveDocument upload the edited
		' version later.
		objDoc.FilenameOnDisk = szFile

		'Check first to see if the user has set up a special extraction type for the document
		For Each obj As clsAttachedDocumentCustomType In m_arrayCustomDocumentTypes
			' Custom types are registered without the leading dot, so a registered docx matches
			' .DOCX here.
			If "." & obj.Extension.ToUpper = szExtension.ToUpper Then
				' Raised synchronously: once the handlers return, the entry is marked modified
				' with the file's last write time, so its body is uploaded on the next save.
				RaiseEvent OpenCustomDocument(szExtension, objDoc.FilenameOnDisk)
				objDoc.Modified = True
				objDoc.DateModified = IO.File.GetLastWriteTime(objDoc.FilenameOnDisk)
				m_bDocumentsChanged = True
				If Not m_bCanModify Then
					' Undoes the read-only attribute set during extraction.
					System.IO.File.SetAttributes(szFile, System.IO.FileAttributes.Normal)
				End If
				Exit Sub
			End If
		Next

		' The watcher reports back through RunComplete or RunError, both ending in
		' FinalizeDocument, which takes it off the open list; until then SaveDocuments and
		' ClearDocuments keep prompting.
		Dim objOpenDocument As New clsOpenDocument(szFile, objDoc.Key)

		AddHandler objOpenDocument.RunComplete, AddressOf OpenDocCompletedHandler
		AddHandler objOpenDocument.RunError, AddressOf OpenDocErrorHandler

		objOpenDocument.StartRun()
		m_arrayOpenDocuments.Add(objOpenDocument)

		RaiseEvent AfterFileOpened(objDoc.Name, objDoc.Key)

	End Sub

	''' <summary>
	''' Marks the matching entry modified with the file's last write time when the watcher reports a
	''' change, then disposes the watcher, removes it from the open list and detaches its handlers.
	''' The file stays in the temp directory because the entry's FilenameOnDisk points at it for the
	''' next save.
	''' </summary>
	Private Sub FinalizeDocument(ByRef obj As clsOpenDocument, ByVal bModified As Boolean)

		Dim szFilename As String = obj.Filename
		Dim szKey As String = obj.ID

		If bModified Then
			For Each doc As clsDocument In m_arrayDocuments
				If doc.Key = obj.ID Then
					doc.Modified = True
					doc.DateModified = System.IO.File.GetLastWriteTime(obj.Filename)
					m_bDocumentsChanged = True
					Exit For
				End If
			Next
		End If

		obj.Dispose()
		m_arrayOpenDocuments.Remove(obj)
		RemoveHandler obj.RunComplete, AddressOf OpenDocCompletedHandler
		RemoveHandler obj.RunError, AddressOf OpenDocErrorHandler
	End Sub

	''' <summary>
	''' Treats a failed start like a close without changes, so the entry keeps the state it had.
	''' </summary>
	Private Sub OpenDocErrorHandler(ByRef obj As clsOpenDocument, ByVal szMessage As String)
		modUtilsBase.ShowMessageBox("The document could not be opened.  There may not be a program associated with the type of file.  You may use the 'Extract' option to save the file to disk.", MsgBoxStyle.Information, "OK")
		FinalizeDocument(obj, False)
	End Sub

	Private Sub OpenDocCompletedHandler(ByRef obj As clsOpenDocument, ByVal bModified As Boolean)
		FinalizeDocument(obj, bModified)
	End Sub

	''' <summary>
	''' Only flags the entry; the row is deleted when SaveDocuments runs, and an entry that was
	''' never saved is skipped then. BeforeFileDeleted can veto the removal.
	''' </summary>
	Private Sub m_frmAttachedDocuments_FileRemoved(ByVal szFilename As String, ByVal szID As String) Handles m_frmAttachedDocuments.FileRemoved
		Dim bFound As Boolean = False 'verify that document exists in collection
		Dim objDoc As clsDocument = Nothing

		For Each objDoc In m_arrayDocuments
			If objDoc.Key = szID Then
				bFound = True
				Exit For
			End If
		Next

		If Not bFound Then Exit Sub

		Dim bCancel As Boolean = False
		RaiseEvent BeforeFileDeleted(szFilename, bCancel)
		If bCancel Then Exit Sub

		objDoc.Deleted = True

		m_bDocumentsChanged = True

		RaiseEvent AfterFileDeleted(szFilename, objDoc.Key)
	End Sub

	''' <summary>
	''' Dropping the reference lets the next ShowAttachedDocumentsWindow create a new window.
	''' </summary>
	Private Sub m_frmAttachedDocuments_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_frmAttachedDocuments.Closed
		m_frmAttachedDocuments.Dispose()
		m_frmAttachedDocuments = Nothing
	End Sub

	Private Function GenerateSearchSQL(ByVal szTerms As String, ByVal eSource As AttachedSource) As String
		Dim szSQL As String = "SELECT DISTINCT [DocAttachIdx].[ID], SUM(1) AS [Count], [DocAttach].[Name], [DocAttach].[Extension], [DocAttach].[SourceText], [DocAttach].[DateAdded], [DocAttach].[AddedBy]" & _
			" FROM [DocAttachIdx] JOIN [DocAttach] ON [DocAttachIdx].[ID] = [DocAttach].[ID]"
		Dim szParts() As String = szTerms.Split(" ")
		Dim szPart, szWhere As String

		szWhere = ""
		For Each szPart In szParts
			If Trim(szPart) <> "" And Not IsSkippableWord(szPart) Then
				If szWhere <> "" Then
					szWhere = szWhere & " OR"
				Else
					szWhere = " WHERE ("
				End If
				szWhere = szWhere & " [DocAttachIdx].[Word] LIKE '" & modADOLib.SQLStr(szPart).ToUpper & "%'"
			End If
		Next
		If szWhere <> "" Then
			szWhere = szWhere & ")"
		End If

		Select Case eSource
			Case AttachedSource.Agreement
				If szWhere <> "" Then
					szWhere = szWhere & " AND"
				Else
					szWhere = " WHERE"
				End If
				szWhere = szWhere & " [DocAttach].[Source] =" & CInt(AttachedSource.Agreement).ToString
			Case AttachedSource.Customer
			Case AttachedSource.Dispatch
				If szWhere <> "" Then
					szWhere = szWhere & " AND"
				Else
					szWhere = " WHERE"
				End If
				szWhere = szWhere & " [DocAttach].[Source] =" & CInt(AttachedSource.Dispatch).ToString
			Case AttachedSource.Equipment
				If szWhere <> "" Then
					szWhere = szWhere & " AND"
				Else
					szWhere = " WHERE"
				End If
				szWhere = szWhere & " [DocAttach].[Source] =" & CInt(AttachedSource.Equipment).ToString
			Case AttachedSource.Location
				If szWhere <> "" Then
					szWhere = szWhere & " AND"
				Else
					szWhere = " WHERE"
				End If
				szWhere = szWhere & " [DocAttach].[Source] =" & CInt(AttachedSource.Location).ToString
			Case AttachedSource.Invoice
				If szWhere <> "" Then
					szWhere = szWhere & " AND"
				Else
					szWhere = " WHERE"
				End If
				szWhere = szWhere & " [DocAttach].[Source] =" & CInt(AttachedSource.Invoice).ToString
			Case AttachedSource.Employee
				If szWhere <> "" Then
					szWhere = szWhere & " AND"
				Else
					szWhere = " WHERE"
				End If
				szWhere = szWhere & " [DocAttach].[Source] =" & CInt(AttachedSource.Employee).ToString
		End Select

		If szWhere <> "" Then
			szSQL = szSQL & szWhere
		End If

		szSQL = szSQL & " GROUP BY [DocAttachIdx].[ID], [DocAttach].[Name], [DocAttach].[Extension], [DocAttach].[SourceText], [DocAttach].[DateAdded], [DocAttach].[AddedBy]" & _
			" ORDER BY [Count] DESC"

		Return szSQL
	End Function


	Private Function HasAssociatedProgram(ByVal szExtension As String) As Boolean

		If szExtension(0) <> "." Then szExtension = "." & szExtension

		For Each obj As clsAttachedDocumentCustomType In m_arrayCustomDocumentTypes
			If "." & obj.Extension.ToUpper = szExtension.ToUpper Then
				Return True
			End If
		Next

		Try
			Dim rkRoot As RegistryKey = Registry.ClassesRoot 'open root of HKCR
			Dim rkExtension As RegistryKey = rkRoot.OpenSubKey(szExtension) 'look for extension - eg .doc
			If rkExtension Is Nothing Then
				Return False
			End If

			Dim szTemp As String() = rkExtension.GetValueNames() 'this will have no entries for the extension type - default should still be there

			Dim rkFileType As RegistryKey
			rkFileType = rkRoot.OpenSubKey(rkExtension.GetValue("").ToString) 'default value for this key is the application to open on - eg winword.document
			Dim szCommand As String = rkFileType.OpenSubKey("DefaultIcon").GetValue("").ToString

			If szCommand = "" Then
				Return False
			End If
		Catch ex As Exception

			Return False

		End Try

		Return True
	End Function

	Private Sub OpenCustomDocumentHandler(ByVal szExtension As String, ByVal szFilename As String)
	End Sub

	Private Sub OpenDocFromSearchCompletedHandler(ByRef obj As clsOpenDocument, ByVal bModified As Boolean)
		RemoveHandler obj.RunComplete, AddressOf OpenDocCompletedHandler
		RemoveHandler obj.RunError, AddressOf OpenDocErrorHandler
		m_arrayOpenDocuments.Remove(obj)
		System.IO.File.SetAttributes(obj.Filename, System.IO.FileAttributes.Normal)
		Try
			Kill(obj.Filename)
		Catch ex As Exception

		End Try
		obj.Dispose()
		obj = Nothing
	End Sub

	Private Sub RequestItemRecall(ByVal szID As String)
		Dim rsTemp As New Recordset
		With rsTemp
			.Open("SELECT * FROM [DocAttach] WHERE [ID] = '" & szID & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
			Dim szCustNo As String = CStr(rsTemp.Fields("CustNo").Value)
			Dim szLocNo As String = CStr(rsTemp.Fields("LocNo").Value)
			Dim szEquipCounter As String = CStr(rsTemp.Fields("EquipCounter").Value)
			Dim szAgrmtNo As String = CStr(rsTemp.Fields("AgrmtNo").Value)
			Dim szInvoice As String = CStr(rsTemp.Fields("Invoice").Value)
			Dim szDispatch As String = CStr(rsTemp.Fields("Dispatch").Value)
			Dim eSource As AttachedSource = CType(CInt(rsTemp.Fields("Source").Value), AttachedSource)
			If eSource = AttachedSource.Employee Then szCustNo = CStr(rsTemp.Fields("EmpNo").Value)
			.Close()

			RaiseEvent RecallRequested(eSource, szID, szCustNo, szLocNo, szEquipCounter, szAgrmtNo, szInvoice, szDispatch)
		End With

	End Sub

	''' <summary>
	''' Setting Modified makes SaveDocument update the row and rebuild the word index from the new
	''' name; the body is not uploaded again unless the entry also has a file on disk.
	''' </summary>
	Private Sub m_frmAttachedDocuments_FileRenamed(ByVal szOldName As String, ByVal szNewName As String, ByVal szID As String) Handles m_frmAttachedDocuments.FileRenamed
		Dim bFound As Boolean = False 'verify that document exists in collection
		Dim objDoc As clsDocument = Nothing

		For Each objDoc In m_arrayDocuments
			If objDoc.Key = szID Then
				bFound = True
				Exit For
			End If
		Next

		If Not bFound Then Exit Sub

		objDoc.Name = szNewName
		objDoc.Modified = True
		objDoc.DateModified = Now
	End Sub

	Private Sub m_frmAttachedDocuments_FileSave(ByVal szFilename As String, ByVal szID As String) Handles m_frmAttachedDocuments.FileSave
		SaveFileToDisk(szFilename, szID)
	End Sub

	''' <summary>
	''' Copies a document to a location the user picks. The suggested name is the document name with
	''' invalid characters replaced plus its extension, or szFile when given. The source is szFile
	''' when given, else the database for stored entries (unzipping when Compressed), else the
	''' original file of a new entry.
	''' </summary>
	Private Sub SaveFileToDisk(ByVal szFilename As String, ByVal szID As String, Optional ByVal szFile As String = "")
		Dim bFound As Boolean = False 'verify that document exists in collection
		Dim objDoc As clsDocument = Nothing

		For Each objDoc In m_arrayDocuments
			If objDoc.Key = szID Then
				bFound = True
				Exit For
			End If
		Next

		If Not bFound Then Exit Sub
		Dim szSafeFilename As String = FixFilename(objDoc.Name) & objDoc.Extension
		If szFile <> "" Then szSafeFilename = szFile
		' The dialog can change the process's current directory, so it is put back on both ways
		' out of the dialog.
		Dim szCurDir As String = CurDir() 'save off the current directory of the program since we are going to change it temperarily

		Dim objSave As New Windows.Forms.SaveFileDialog
		With objSave
			.Filter = "All files (*.*)|*.*"
			.Title = "Select file name and location for save"
			.FileName = szSafeFilename
			If .ShowDialog() = Windows.Forms.DialogResult.OK Then
				szSafeFilename = .FileName
			Else
				objSave.Dispose()
				ChDir(szCurDir)
				Exit Sub
			End If
		End With
		objSave.Dispose()
		objSave = Nothing
		ChDir(szCurDir)

		'If we just came from an extraction then all we need to do is to copy the file from the temp spot to where the user wanted
		'it saved.  Since we don't care about the Modify stamp on the file and the extract would have taken care of the 'read only'
		'flag then a simple copy should satisfy things
		'Else this was a save of an unextracted file.  Get it from the DB
		If szFile <> "" Then
			' When the user keeps the same path the file is already there, so nothing is copied.
			If szSafeFilename <> szFile Then
				modUtils.BeginWaitCursor()
				Try
					FileCopy(szFile, szSafeFilename)
				Catch ex As Exception

				End Try
				modUtils.EndWaitCursor()
			End If
		Else
			modUtils.BeginWaitCursor()
			Try
				If objDoc.Added = False Then
					Dim rsTemp As New Recordset
					rsTemp.Open("SELECT * FROM [DocAttach] WHERE [ID] = '" & objDoc.Key & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
					Dim bCompressed As Boolean = CBool(rsTemp.Fields("Compressed").Value)
					If bCompressed Then
						Dim szTempFile As String = m_szTempDirectory & System.Guid.NewGuid.ToString & ".zip"
						ReadImage(rsTemp.Fields("Document"), szTempFile)
						Try
							Dim objZip As New C1ZipFile(szTempFile, False)

							objZip.Entries.Extract(0, szSafeFilename)
							objZip.Close()
							objZip = Nothing
							Kill(szTempFile)
						Catch ex As Exception
							Throw New Exception(ex.Message)
						End Try
					Else
						ReadImage(rsTemp.Fields("Document"), szSafeFilename)
					End If
					rsTemp.Close()
				Else
					If objDoc.FilenameOnDisk <> "" Then
						FileCopy(objDoc.FilenameOnDisk, szSafeFilename)
					End If
				End If
			Catch ex As Exception
				modUtils.EndWaitCursor()
				modUtilsBase.ShowMessageBox("Error saving file to disk.  Ex:" & ex.Message, MsgBoxStyle.Critical, "Save Error")
			End Try
			modUtils.EndWaitCursor()
		End If

	End Sub

#End Region

#Region "SQL Database Functions"

	'Doubles single quotes so that a value can be placed inside a quoted SQL string
	''' <summary>
	''' The document name with every character a file name can't hold replaced by "_".
	''' </summary>
	Private Function FixFilename(ByVal szName As String) As String
		' For 'Q1/Q2 report' the slash is not allowed in a file name, giving Q1_Q2 report.
		For Each c As Char In IO.Path.GetInvalidFileNameChars()
			szName = szName.Replace(c, "_"c)
		Next
		Return szName
	End Function

	''' <summary>
	''' Doubles single quotes so the value fits inside a quoted SQL literal, and turns Nothing into
	''' an empty string: AB'C becomes AB''C.
	''' </summary>
	Private Function SQLSafe(ByVal szValue As String) As String
		Return If(szValue, "").Replace("'", "''")
	End Function

	''' <summary>
	''' Removes the row and its index words at once, outside the pending-change list; a failure is
	''' shown and reported by returning False.
	''' </summary>
	Public Function DeleteDocument(ByVal szID As String) As Boolean
		Try
			m_objConn.Execute("DELETE FROM [DocAttach] WHERE [ID] = '" & SQLSafe(szID) & "'")
			m_objConn.Execute("DELETE FROM [DocAttachIdx] WHERE [ID] = '" & SQLSafe(szID) & "'")
			Return True
		Catch ex As Exception
			modUtilsBase.ShowMessageBox("Error deleting document '" & szID & "' Msg:" & ex.Message, MsgBoxStyle.Critical, "Delete Error")
			Return False
		End Try
	End Function

	''' <summary>
	''' Deletes from the database every row the current source would load, one by one through
	''' DeleteDocument, without changing the in-memory list. Unlike LoadDocuments it throws when no
	''' filter can be built, so an out-of-range source cannot delete the whole table.
	''' </summary>
	Public Sub DeleteAllDocuments()
		modUtils.BeginWaitCursor()
		Dim rsTemp As New Recordset
		Dim szSQL As String = "SELECT * FROM [DocAttach]"
		Dim szSource As String = ""

		Select Case m_eSource
			Case AttachedSource.Agreement
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "' AND [LocNo] = '" & SQLSafe(m_szLocNo) & "' AND [AgrmtNo] = '" & SQLSafe(m_szAgrmtNo) & "'"
			Case AttachedSource.Customer
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "'"
			Case AttachedSource.Dispatch
				szSource = "[Dispatch] = '" & SQLSafe(m_szDispatch) & "'"
			Case AttachedSource.Equipment
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "' AND [LocNo] = '" & SQLSafe(m_szLocNo) & "' AND [EquipCounter] = '" & SQLSafe(m_szEquipCounter) & "'"
			Case AttachedSource.Location
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "' AND [LocNo] = '" & SQLSafe(m_szLocNo) & "'"
			Case AttachedSource.Invoice
				szSource = "[CustNo] = '" & SQLSafe(m_szCustNo) & "' AND [LocNo] = '" & SQLSafe(m_szLocNo) & "' AND [Invoice] = '" & SQLSafe(m_szInvoice) & "'"
			Case AttachedSource.Employee
				szSource = "[EmpNo] = '" & SQLSafe(m_szEmpNo) & "'"
		End Select

		If szSource = "" Then Throw New Exception("Invalid call to delete attached documents")

		szSQL = szSQL & " WHERE " & szSource

		With rsTemp
			.Open(szSQL, m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

			Do While (Not .EOF)
				DeleteDocument(CStr(rsTemp.Fields("ID").Value))
				.MoveNext()
			Loop

			.Close()
		End With

		EndWaitCursor()
	End Sub

#End Region

#Region "Custom Document Types"

	''' <summary>
	''' The extension must be given without its leading dot, because opens compare "." plus it with
	''' the file's extension.
	''' </summary>
	Public Sub AddCustomDocumentType(ByVal szMenuOption As String, ByVal szExtension As String)
		Dim obj As New clsAttachedDocumentCustomType
		obj.MenuOption = szMenuOption
		obj.Extension = szExtension
		m_arrayCustomDocumentTypes.Add(obj)
	End Sub

	''' <summary>
	''' Nothing is attached unless szFilename comes back non-empty from the CreateCustomDocument
	''' handlers; the custom name is then shown in the add dialog.
	''' </summary>
	Private Sub m_frmAttachedDocuments_AddCustomType(ByVal szExtension As String) Handles m_frmAttachedDocuments.AddCustomType
		Dim szFilename As String = ""
		Dim szCustomname As String = ""
		RaiseEvent CreateCustomDocument(szExtension, szFilename, szCustomname)
		If szFilename <> "" Then AddAttachedDoc(szFilename, True, szCustomname)
	End Sub

#End Region

	''' <summary>
	''' Puts an archived body back into its DocAttach row and returns True only when the row was
	''' updated. The zip name is rebuilt from the Archived stamp the same way Archive builds it,
	''' without zero padding: month 3, day 7 at 9:05 gives DocArchive-year-3-7-9-5.zip.
	''' </summary>
	Private Function RestoreArchivedDocument(ByVal szID As String) As Boolean
		Dim bSuccess As Boolean = False
		Dim rsTemp As New Recordset
		' Each stage records a label, so any exception message says where it happened.
		Dim szCurrentStep As String = ""
		Try
			Dim dtArchive As Date
			Dim szArchiveName As String

			szCurrentStep = "Opening table"
			rsTemp.Open("SELECT * FROM [DocAttach] WHERE [ID] = '" & szID & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
			If Not rsTemp.EOF Then
				szCurrentStep = "Locating Archive"

				dtArchive = CDate(rsTemp.Fields("Archived").Value)

				szCurrentStep = "Locating Archive - Archive Date: " & dtArchive.ToString

				szArchiveName = "DocArchive-" & dtArchive.Year.ToString & "-" & dtArchive.Month.ToString & "-" & dtArchive.Day.ToString & "-" & _
				 dtArchive.Hour.ToString & "-" & dtArchive.Minute.ToString & ".zip"

				szCurrentStep = "Checking existance of archive: " & szArchiveName

				' If the zip is not in the configured archive directory the user browses for it;
				' picking one also stores its folder, with a trailing backslash, as the archive
				' directory for later restores.
				If Not File.Exists(ESCBase.LocalProperties.DocumentArchiveDirectory & szArchiveName) Then
					szCurrentStep = "Browsing for Archive"
					ShowMessageBox("This document has been archived.  Please browse to find '" & szArchiveName & "'.", MsgBoxStyle.Information, "Opening Archived Document")
					Dim objBrowse As New Windows.Forms.OpenFileDialog
					With objBrowse
						.Title = "Select archive to open"
						.Filter = "ZIP Archives (*.zip)|*.zip"
						.InitialDirectory = ESCBase.LocalProperties.DocumentArchiveDirectory
						.FileName = szArchiveName
						If .ShowDialog() = Windows.Forms.DialogResult.OK Then
							szArchiveName = System.IO.Path.GetFileName(.FileName)
							Dim szTemp As String = System.IO.Path.GetDirectoryName(.FileName).Trim
							If Right(szTemp, 1) <> "\" Then szTemp = szTemp & "\"
							ESCBase.LocalProperties.DocumentArchiveDirectory = szTemp
						End If
					End With
				End If

				szCurrentStep = "File Exist?"
				If File.Exists(ESCBase.LocalProperties.DocumentArchiveDirectory & szArchiveName) Then
					szCurrentStep = "Unzipping"
					' Archive stores each document under its key plus extension, which is the
					' entry name searched for here, compared case-insensitively.
					Dim szSource As String = CStr(rsTemp.Fields("ID").Value & rsTemp.Fields("Extension").Value)

					Dim objZip As New C1ZipFile(ESCBase.LocalProperties.DocumentArchiveDirectory & szArchiveName, False)

					Dim iCount As Integer = 0
					' iCount tracks the entry's position because Extract takes an index.
					For Each obj As C1ZipEntry In objZip.Entries
						If obj.FileName.Trim.ToUpper = szSource.Trim.ToUpper Then
							' 04/30/08: CR10104 changed from index based to unique filename based
							objZip.Entries.Extract(iCount, m_szTempDirectory & szSource)
							Exit For
						End If
						iCount += 1
					Next
					objZip.Close()
					objZip = Nothing

					' The restored file lands at the same key-based temp path FileDoubleClick
					' uses, and FileDoubleClick deletes it before extracting again from the
					' restored body.
					If File.Exists(m_szTempDirectory & szSource) Then
						szCurrentStep = "Edit Mode on table"

						rsTemp.Edit()

						szCurrentStep = "Zipping before adding to table"
						' The body is zipped again, as SaveDocument does, so later reads take the
						' Compressed path.
						Dim szTempFile As String = m_szTempDirectory & System.Guid.NewGuid.ToString & ".zip"
						Dim bCompressed As Boolean = False

						Try
							Dim objZip2 As New C1ZipFile(szTempFile, True)
							objZip2.Entries.Add(m_szTempDirectory & szSource)
							objZip2.Close()
							objZip2 = Nothing
							bCompressed = True
						Catch ex As Exception
							ShowMessageBox("Unable to compress " & szSource & " Error:" & ex.Message, MsgBoxStyle.Critical, "Compressing file before adding to database")
							bCompressed = False
						End Try

						szCurrentStep = "Writing to table"
						WriteImage(rsTemp.Fields("Document"), szTempFile)

						If bCompressed Then
							Try
								Kill(szTempFile)
							Catch ex As Exception

							End Try
						End If

						szCurrentStep = "Setting compressed flag"
						rsTemp.Fields("Compressed").Value = bCompressed

						szCurrentStep = "Clearing Archived"
						' Clearing Archived is what stops later loads from restoring the document
						' again.
						rsTemp.Fields("Archived").Value = DBNull.Value

						szCurrentStep = "Updating Table"
						rsTemp.Update()

						bSuccess = True
					Else
						ShowMessageBox("Document not found in the archive", MsgBoxStyle.Exclamation, "Error restoring Attached Document from Archive")
					End If
				Else
					ShowMessageBox("Unable to open archive " & ESCBase.LocalProperties.DocumentArchiveDirectory & szArchiveName, MsgBoxStyle.Exclamation, "Attached Document Archive Doesn't Exist")
				End If
			Else
				ShowMessageBox(szID, MsgBoxStyle.Exclamation, "Attached Document ID Not Found")
			End If
		Catch ex As Exception
			ShowMessageBox("Area:" & szCurrentStep & " Error:" & ex.Message, MsgBoxStyle.Exclamation, "Error restoring Attached Document from Archive")
		End Try

		' Runs whether or not the steps above succeeded.
		rsTemp.Close()
		rsTemp = Nothing

		Return bSuccess
	End Function

	''' <summary>
	''' Moves the bodies of unarchived documents modified before the day after dtDate, so that whole
	''' day is included, into zip files in the local archive directory, then blanks their Document
	''' column and stamps Archived with the run time. Each document is extracted to the temp
	''' directory, unzipping stored zips first, added to the archive under key plus extension, and
	''' deleted from temp. Uses the PropertiesObject connection, so PropertiesObject must be set.
	''' </summary>
	Public Sub Archive(ByVal dtDate As Date)
		BeginWaitCursor()

		Dim dtNow As Date = Now
		Dim szCurrentStep As String = ""

		Try
			Dim rsTemp As New Recordset

			Dim szSQL As String = "SELECT ID, Compressed, Extension FROM [DocAttach]" & _
			 " WHERE [Archived] IS null AND [Modified] < " & ConvertADODate(m_objProperties.ConnectionObject, dtDate.AddDays(1).ToShortDateString)

			Dim objZip, objOldZip As New C1ZipFile
			Dim bChangesMade As Boolean = False
			Dim iCount As Integer = 0
			Dim bLimitReached As Boolean = False
			Dim rsTable1 As New Recordset
			Dim iZipCount As Integer = 0

			szCurrentStep = "Creating Zip File"
			' The name carries the run's date, hour and minute without padding, matching what
			' RestoreArchivedDocument rebuilds from the Archived value written below.
			Dim szZipName As String = ESCBase.LocalProperties.DocumentArchiveDirectory & "DocArchive-" & dtNow.Year.ToString & "-" & dtNow.Month.ToString & "-" & dtNow.Day.ToString & _
			"-" & dtNow.Hour.ToString & "-" & dtNow.Minute.ToString & ".zip"

			objZip.Create(szZipName)
			objZip.Open(szZipName)

			With rsTemp
				'Extract to file
				szCurrentStep = "Selecting Records"
				.Open(szSQL, m_objProperties.ConnectionObject, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

				' A keyset cursor is used so RecordCount gives the total for progress reporting.
				Dim lMaxCount As Integer = .RecordCount

				Do Until .EOF
					iCount += 1
					RaiseEvent ArchiveProgressEvent(iCount, lMaxCount, ArchivingPhase.Archiving)
					' DoEvents lets the window repaint and handle the progress updates during the
					' long loop.
					System.Windows.Forms.Application.DoEvents()

					Dim bCompressed As Boolean = CBool(.Fields("Compressed").Value)

					Dim szFilename As String = CStr(.Fields("ID").Value & .Fields("Extension").Value)

					' Strips path separators and the wildcard from the entry name so it stays a
					' plain file name inside the temp directory.
					szFilename = szFilename.Replace("\", "")
					szFilename = szFilename.Replace("/", "")
					szFilename = szFilename.Replace("*", "")

					Dim szTempFilename As String = m_szTempDirectory & szFilename

					If bCompressed Then
						Dim szTempFilename2 As String = m_szTempDirectory & System.Guid.NewGuid.ToString & ".zip"

						szCurrentStep = "Removing " & szTempFilename2
						Try
							If File.Exists(szTempFilename2) Then
								File.SetAttributes(szTempFilename2, IO.FileAttributes.Normal)
								Kill(szTempFilename2)
							End If
						Catch ex As Exception
							'may not exist
						End Try

						' The body is read in a second query per record, so the outer recordset
						' only carries the small columns.
						rsTable1.Open("SELECT CustNo, Name, Document FROM DocAttach WHERE [ID] = '" & .Fields("ID").Value & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
						Dim szName As String = CStr(rsTable1.Fields("Name").Value)
						Dim szCustNo As String = CStr(rsTable1.Fields("CustNo").Value)
						Dim bSuccess As Boolean = ReadImage(rsTable1.Fields("Document"), szTempFilename2)
						rsTable1.Close()

						If bSuccess Then
							szCurrentStep = "Removing " & szTempFilename

							Try
								If File.Exists(szTempFilename) Then
									File.SetAttributes(szTempFilename, IO.FileAttributes.Normal)
									Kill(szTempFilename)
								End If
							Catch ex As Exception
								'may not exist
							End Try

							Try
								szCurrentStep = "Opening & Extracting from " & szTempFilename2
								objOldZip.Open(szTempFilename2)
								objOldZip.Entries.Extract(0, szTempFilename)
								objOldZip.Close()
								szCurrentStep = "Setting Attributes on " & szTempFilename2
								File.SetAttributes(szTempFilename2, IO.FileAttributes.Normal)
								szCurrentStep = "Deleting " & szTempFilename2
								Kill(szTempFilename2)
							Catch ex As Exception
								Throw New Exception(ex.Message)
							End Try
						Else
							' A document that cannot be read is reported and skipped, and the loop
							' goes on with the next one.
							ShowMessageBox("The document '" & szName & "' for customer '" & szCustNo & "' could not be extracted.", MsgBoxStyle.Critical, "Error")
						End If
					Else
						Try
							'We don't really need to verify it for this versions -
							'a) we know we can open the file from the .Open statement
							'b) we know that if an exception is thrown it's because we are faffed.

							szCurrentStep = "Retreiving from DB"

							rsTable1.Open("SELECT CustNo, Name, Document FROM DocAttach WHERE [ID] = '" & .Fields("ID").Value & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
							Dim szName As String = CStr(rsTable1.Fields("Name").Value)
							Dim szCustNo As String = CStr(rsTable1.Fields("CustNo").Value)
							If Not ReadImage(rsTable1.Fields("Document"), szTempFilename) Then
								ShowMessageBox("The document '" & szName & "' for customer '" & szCustNo & "' could not be extracted.", MsgBoxStyle.Critical, "Error")
							End If
							rsTable1.Close()
						Catch ex As Exception

						End Try
					End If

					' Only a file that actually reached the temp directory is added to the zip.
					If Len(Dir(szTempFilename)) > 0 Then 'make certain that it exists
						'check the size of the zip -  if over about 95% then create a new zip file
						If FileLen(szZipName) > 3900000000 Then
							' Past 3,900,000,000 bytes the current zip is closed and a new one
							' started, named by inserting "_" and a counter before the dot, so
							' DocArchive-...-5.zip becomes DocArchive-..._0.zip.
							objZip.Close()
							szZipName = szZipName.Replace(".", "_" & iZipCount.ToString & ".")
							objZip.Create(szZipName)
							objZip.Open(szZipName)
							iZipCount += 1
						End If

						szCurrentStep = "Adding to zip " & szTempFilename
						' Dir returns just the file name, which becomes the entry name
						' RestoreArchivedDocument searches for.
						objZip.Entries.Add(szTempFilename, Dir(szTempFilename))

						szCurrentStep = "Deleting " & szTempFilename
						Try
							Kill(szTempFilename)
						Catch ex As Exception

						End Try

					End If

					System.Threading.Thread.Sleep(10)

					bChangesMade = True

					Dim lLength As Long = FileLen(szZipName)
					' Checked again after each add so the run stops once the zip passes the size
					' limit; the closing message then tells the user to run again.
					If lLength > 3900000000 Then
						bLimitReached = True
						Exit Do
					End If

					.MoveNext()
				Loop
				.Close()
			End With

			' The UPDATE repeats the selection filter, and the command timeout is raised while it
			' runs because it touches many rows at once.
			If iCount > 0 Then 'only if something came out of the export/remove is any executed
				szCurrentStep = "Remove archived files from attached documents"

				RaiseEvent ArchiveProgressEvent(0, 0, ArchivingPhase.MarkingAsArchived)
				m_objProperties.ConnectionObject.CommandTimeout = 5000
				m_objProperties.ConnectionObject.Execute("UPDATE DocAttach" & _
				 " SET Archived = '" & dtNow.ToString & "', Document = NULL" & _
				 " WHERE [Archived] IS null AND [Modified] < " & modADOLib.ConvertADODate(m_objProperties.ConnectionObject, dtDate.AddDays(1).ToShortDateString))

				m_objProperties.ConnectionObject.CommandTimeout = 500

			End If

			szCurrentStep = "Complete"
			RaiseEvent ArchiveProgressEvent(0, 0, ArchivingPhase.Complete)

			EndWaitCursor()
			If bChangesMade Then
				modUtilsBase.ShowMessageBox("Documents have been archived to in the '" & ESCBase.LocalProperties.DocumentArchiveDirectory & "' directory.  Please make sure this directory is backed up." _
				 & IIf(bLimitReached, "  Warning - this backup is incomplete because the resulting file would have been too large.  Running the Montly Maintainance Utility again will archive more documents.", ""), MsgBoxStyle.Exclamation, "Documents have been archived")
			End If
		Catch ex As Exception
			EndWaitCursor()
			modUtilsBase.ShowMessageBox(szCurrentStep & " " & ex.Message, MsgBoxStyle.Critical, "Archive Attached Documents Error")
		End Try
	End Sub

#End Region

End Class
