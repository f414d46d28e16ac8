Imports SolveTia.DatabaseConnection
Imports System.Runtime.InteropServices
Imports C1.C1Excel

Public Class WordProcessor
#Region "Private Variables and Properties"

    Private WithEvents m_frm As frmWordProcessorInh
    Private m_ptrParent As IntPtr   'Handle to Parent
    Private m_Properties As DorteRio
    Private m_SysPath As String
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_PremierVersion As Boolean = False
    Private m_Modal As Boolean = False
    Private m_User As String
    Private m_FillImportCodes As Boolean = False
    Private m_MergeCodes As FillMergeCodes
    Private m_EmailAddress As String = ""
    Private m_DisableSave As Boolean = False
    Private m_PrinterSettings As Global.System.Drawing.Printing.PrinterSettings = New Global.System.Drawing.Printing.PrinterSettings

#End Region


#Region "Events"
    Public Event FormClosed As WordProcessorDelegate.FormClosed
    Public Event FileSaved As WordProcessorDelegate.FileSaved
    Public Event GetReportPath As WordProcessorDelegate.GetReportPath
    Public Event FillMRU As WordProcessorDelegate.FillMRU
    Public Event DocumentLoaded As WordProcessorDelegate.DocumentLoaded
    Public Event DocumentSaved As WordProcessorDelegate.DocumentSaved
    Public Event DocumentCleared As WordProcessorDelegate.DocumentCleared
#End Region

    ''' <summary>
    ''' Gets/Sets the latest error description
    ''' </summary>
    Public Property ErrorDescription As String = ""

    ' ### PROPERTIES
    ''' <summary>
    ''' Gets/Sets username for document
    ''' </summary>
    Public Property CurrentUser() As String
        Get
            Return m_User
        End Get
        Set(ByVal Value As String)
            m_User = Value
        End Set
    End Property

    ''' <summary>
    ''' Disables the save command
    ''' </summary>
    Public Sub DisableSave()
        m_DisableSave = True
    End Sub

    ''' <summary>
    ''' Gets/Sets Email Address for current user
    ''' </summary>
    Public Property EmailAddress() As String
        Get
            Return m_EmailAddress
        End Get
        Set(ByVal Value As String)
            m_EmailAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the available merge codes
    ''' </summary>
    Public Property MergeCodes() As FillMergeCodes
        Get
            Return m_MergeCodes
        End Get
        Set(ByVal Value As FillMergeCodes)
            m_MergeCodes = Value
        End Set
    End Property

    ''' <summary>
    ''' Displays the document in dialog mode with the import codes filled
    ''' </summary>
    Public Sub FillImportCodes()
        ' Only ShowDialog reads this flag, so a request made before the form exists takes effect
        ' on the next ShowDialog. Initialize ignores it.
        If m_frm Is Nothing Then
            'The window hasn't been created yet
            m_FillImportCodes = True
        Else
            ' Merge codes already on the form are kept. The stored ones are passed on only when
            ' the form has none.
            If m_frm.MergeCodes Is Nothing Then m_frm.MergeCodes = m_MergeCodes
            m_frm.FillImportCodes()
        End If
    End Sub

    ' ### METHODS
    ''' <summary>
    ''' Displays the document in dialog mode
    ''' </summary>
    Public Sub ShowDialog(ByRef File As String)
        Try
            ' Each call builds a fresh form and replaces any earlier one in m_frm. Connection,
            ' properties and paths are copied in here, so set them on this object first.
            m_frm = New frmWordProcessorInh
            ' A modal form's close is not passed on as FormClosed, because ShowDialog returning
            ' already marks it.
            m_Modal = True
            With m_frm
                .DocumentType = frmWordProcessorInh.EnumDocumentType.PopupEditor
                .SetConnection(m_Conn)
                .PremierVersion = m_PremierVersion
                .SetProperties(m_Properties)
                .SysPath = m_SysPath
                .MergeCodes = m_MergeCodes
                .InitializeImportCodes()
                ' Merge codes and import codes must be in place before the document opens. The
                ' user and email settings are applied after it opens.
                .OpenDocument(File)
                .EmailAddress = m_EmailAddress
                .CurrentUser = m_User
                If m_FillImportCodes Then
                    .FillImportCodes()
                    .PopupFilledMerge = True
                End If
                If m_DisableSave Then .DisableSave()
                ' This blocks until the user closes the editor. The form is then disposed, but
                ' m_frm still refers to it.
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            ' Errors are shown to the user and swallowed, so the caller gets no failure signal.
            modUtilsBase.ShowMessageBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Initializes the WordProcessor object
    ''' </summary>
    Public Sub Initialize(ByVal hWnd As System.IntPtr)
        ' In non-modal mode, closing the form raises FormClosed to the host.
        m_Modal = False
        Try
            'Creates the word processor
            m_frm = New frmWordProcessorInh

            With m_frm
                'Sets all the parameters here
                .SetConnection(m_Conn)
                .PremierVersion = m_PremierVersion
                .SetProperties(m_Properties)
                .SysPath = m_SysPath

                'Sets the parent to the object
                .SetChildComponent()
                ' SizeToParent reads m_ptrParent, so the handle must be stored before it is
                ' called.
                m_ptrParent = hWnd
                SizeToParent()

                'sets this objects parent to the main objects form 
                modAPI.SetParent(.Handle.ToInt32, hWnd.ToInt32)

                .InitializeImportCodes()

                'Set initial info for Save To DB
                .EmailAddress = m_EmailAddress
                .CurrentUser = m_User

                'disable the save facility if requested
                If m_DisableSave Then .DisableSave()

                'Shows the window
                .Show()
                ' This runs after Show, once the form's controls exist.
                .SetManualToolTips()
            End With
        Catch ex As Exception
            modUtilsBase.ShowMessageBox("The following error occurred attempting to initialize the word processor: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Sizes the window to fit the parent window
    ''' </summary>
    Public Sub SizeToParent()
        ' Client coordinates always start at 0,0, so Right and Bottom are the width and height.
        ' For example, an 800x600 client area gives bounds 0,0,800,600.
        Dim rcClient As modAPI.RECT
        Try
            'Gets the client window width and height
            modAPI.GetClientRect(m_ptrParent.ToInt32, rcClient)

            'Sets the new size
            m_frm.SetBounds(0, 0, rcClient.Right, rcClient.Bottom)
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Close the word processor object
    ''' </summary>
    Public Sub Dispose()
        ' This throws if no form has been created yet.
        m_frm.Dispose()
    End Sub

    Private Sub m_frm_DocumentCleared() Handles m_frm.DocumentCleared
        RaiseEvent DocumentCleared()
    End Sub

    Private Sub m_frm_DocumentLoaded(File As String) Handles m_frm.DocumentLoaded
        RaiseEvent DocumentLoaded(File)
    End Sub

    Private Sub m_frm_DocumentSaved(File As String) Handles m_frm.DocumentSaved
        RaiseEvent DocumentSaved(File)
    End Sub

    Private Sub m_frm_FileSaved() Handles m_frm.FileSaved
        RaiseEvent FileSaved()
    End Sub

    ''' <summary>
    ''' MRU is passed by reference so a host handler can fill or replace it.
    ''' </summary>
    Private Sub m_frm_FillMRU(ByRef MRU As IRecentlyUsed) Handles m_frm.FillMRU
        RaiseEvent FillMRU(MRU)
    End Sub

    Private Sub m_frm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_frm.FormClosed
        ' This stays silent for ShowDialog forms.
        If m_Modal = False Then
            RaiseEvent FormClosed()
        End If
    End Sub

    Public Property PremierVersion() As Boolean
        Get
            Return m_PremierVersion
        End Get
        Set(ByVal Value As Boolean)
            m_PremierVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' The connection is only copied to a form when Initialize or ShowDialog creates it. Later
    ''' calls do not reach an existing form.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As Object)
        m_Conn = Conn
    End Sub

    Public Property SysPath() As String
        Get
            Return m_SysPath
        End Get
        Set(ByVal Value As String)
            m_SysPath = Value
        End Set
    End Property

    Public Sub SetProperties(ByRef Prop As DorteRio)
        m_Properties = Prop
    End Sub

    ''' <summary>
    ''' Path is passed by reference so the host handler can supply the report path.
    ''' </summary>
    Private Sub m_frm_GetReportPath(ByRef Path As String) Handles m_frm.GetReportPath
        RaiseEvent GetReportPath(Path)
    End Sub

    ''' <summary>
    ''' Returns the filename of the current document
    ''' </summary>
    Public Function Filename() As String
        Return m_frm.Filename
    End Function

    ''' <summary>
    ''' Imports the string into the word processor
    ''' </summary>
    Public Sub ImportTextString(ByVal sz As String)
        m_frm.ImportTextString(sz)
    End Sub

    ''' <summary>
    ''' Opens the document based upon the file path
    ''' </summary>
    ''' <param name="File">path to file</param>
    ''' <returns>TRUE if successful</returns>
    Public Function OpenDocument(ByVal File As String) As Boolean
        OpenDocument = m_frm.OpenDocument(File)
    End Function


    ''' <summary>
    ''' Saves the word processor data to disk and attaches it to the report as a binary
    ''' </summary>
    Public Sub AttachDocumentToReport()
        m_frm.AttachDocumentToReport()
    End Sub

    ''' <summary>
    ''' Imports a picture into the document
    ''' </summary>
    ''' <param name="File">Path to the picture file</param>
    ''' <param name="SizeType">0 Use Actual Size, 1 Fit to window width</param>
    Public Sub ImportPicture(ByVal File As String, SizeType As Integer, PicWidth As Single)
        m_frm.ImportPicture(File, SizeType, PicWidth)
    End Sub

    Public Sub ExecuteCommand(szCommand As String)
        m_frm.ExecuteCommand(szCommand)
    End Sub

    ''' <summary>
    ''' Gets the body text from the word processor
    ''' </summary>
    Public ReadOnly Property BodyText() As String
        Get
            Return m_frm.BodyText
        End Get
    End Property

    Public Function CheckForSave() As Boolean
        Return m_frm.CheckForSave()
    End Function

    ''' <summary>
    ''' Loads the document in preview mode
    ''' </summary>
    ''' <param name="File">The full path to the document file</param>
    Public Function PreviewDocument(ByVal File As String) As Boolean
        'Checks for the word processor class (okay if it is there already)
        If m_frm Is Nothing Then m_frm = New frmWordProcessorInh

        'Opens the document and preview
        If m_frm.OpenDocument(File) Then
            'Sets the merge codes
            m_frm.MergeCodes = m_MergeCodes
            ' The form here may have been created without a connection or properties, since none
            ' are set in this method.
            m_frm.Preview()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Loads the document (if not already loaded) then prints the doc to the current printer
    ''' </summary>
    ''' <param name="File">Path of file to manage</param>
    Public Function PrintDocument(ByVal File As String, Optional ByVal PrintDialog As Boolean = True) As Boolean
        If PrintDialog Then
            'Shows the dialog
            Dim dlg As New Global.System.Windows.Forms.PrintDialog
            With dlg
                ' The dialog edits the shared settings object in place. The chosen printer is kept
                ' for later calls, including ones that skip the dialog.
                .PrinterSettings = m_PrinterSettings
                Dim result As Global.System.Windows.Forms.DialogResult = .ShowDialog
                .Dispose()
                ' Cancelling returns False before any form is created or document opened.
                If result <> Windows.Forms.DialogResult.OK Then Return False
            End With
            dlg = Nothing
        End If

        'Checks for the word processor class (okay if it is there already)
        If m_frm Is Nothing Then m_frm = New frmWordProcessorInh

        'Opens the document and prints it
        If m_frm.OpenDocument(File) Then
            'Sets the merge codes
            m_frm.MergeCodes = m_MergeCodes
            'Fills and prints
            m_frm.FillCodes()
            ' FillCodes must run before printing so the merge codes are replaced in the printed
            ' output.
            m_frm.PrintDocument(m_PrinterSettings)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Saves the document to the specified file
    ''' </summary>
    ''' <param name="File">Path of file to manage</param>
    Public Function SaveDocument(ByVal File As String) As Boolean
        Return m_frm.SaveDocument(File)
    End Function

    Public Function LoadDocument(btDocument As Byte()) As Boolean
        Try
            If m_frm Is Nothing Then m_frm = New frmWordProcessorInh
            ' The bytes must be in the control's internal Unicode format. Any other data throws
            ' and makes this return False.
            m_frm.ctlWP.TextControl.Load(btDocument, TXTextControl.BinaryStreamType.InternalUnicodeFormat)
            Return True
        Catch ex As Exception
            ' A later success does not clear ErrorDescription, so it keeps the last failure.
            ErrorDescription = ex.Message
        End Try
        Return False
    End Function

#Region "Html"
    ''' <param name="bInvAttach">TRUE if invoice from invoicing</param>
    Public Function SaveHTML(szFilename As String, szSource As String, bInvAttach As Boolean) As Boolean
        If m_frm.ctlWP.SaveHTML(szFilename, szSource, bInvAttach, "") Then
            Return True
        Else
            ' The control's own error text is copied up so callers see one ErrorDescription.
            ErrorDescription = m_frm.ctlWP.ErrorDescription
            Return False
        End If
    End Function
#End Region
End Class
