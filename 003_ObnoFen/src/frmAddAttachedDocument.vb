''' <summary>
''' Asks the name a file is attached under (the file's own name by default, a custom type's name
''' when one is given) and whether the original is moved; a name already attached is refused.
''' </summary>
Public Class frmAddAttachedDocument

    Private m_szFilename As String = ""
    Private m_szDocName As String = ""
    Private m_bDocMove As Boolean
    Private m_bCustomDocType As Boolean
    Private m_szCustomDocumentName As String = ""
    ''' <summary>
    ''' Names already attached. The NamesArray setter replaces the whole collection, and cmdOK_Click
    ''' refuses any name that matches one of these, ignoring case.
    ''' </summary>
    Private m_szaNames As New System.Collections.Specialized.StringCollection

    Public Property Filename() As String
        Get
            Return m_szFilename
        End Get
        Set(ByVal value As String)
            m_szFilename = value
        End Set
    End Property

    Public Property DocName() As String
        Get
            Return m_szDocName
        End Get
        Set(ByVal value As String)
            m_szDocName = value
        End Set
    End Property

    Public Property DocMove() As Boolean
        Get
            Return m_bDocMove
        End Get
        Set(ByVal value As Boolean)
            m_bDocMove = value
        End Set
    End Property

    ''' <summary>The names of the documents already attached.</summary>
    Public Property NamesArray() As System.Collections.Specialized.StringCollection
        Get
            Return m_szaNames
        End Get
        Set(ByVal value As System.Collections.Specialized.StringCollection)
            m_szaNames = value
        End Set
    End Property

    ''' <summary>A new document of a custom type: its file is a temporary one, always moved.</summary>
    Public Property CustomDocType() As Boolean
        Get
            Return m_bCustomDocType
        End Get
        Set(ByVal value As Boolean)
            m_bCustomDocType = value
        End Set
    End Property

    Public Property CustomDocumentName() As String
        Get
            Return m_szCustomDocumentName
        End Get
        Set(ByVal value As String)
            m_szCustomDocumentName = value
        End Set
    End Property

    ''' <summary>
    ''' Load runs when the form is shown, so the properties must be set before that. The name box
    ''' then takes the custom name, or the file name without its extension: C:\Docs\Bid.pdf gives
    ''' Bid.
    ''' </summary>
    Private Sub frmAddAttachedDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtFile.Text = m_szFilename
        If m_bCustomDocType Then
            txtName.Text = m_szCustomDocumentName
            ' A custom type forces the move and locks the box, so DocMove comes back True whatever
            ' the caller set.
            chkMove.Checked = True
            chkMove.Enabled = False
        Else
            txtName.Text = System.IO.Path.GetFileNameWithoutExtension(m_szFilename)
            chkMove.Checked = m_bDocMove
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The name is trimmed before both the empty check and the duplicate check, so " Bid "
        ' matches an attached "Bid".
        Dim szName As String = txtName.Text.Trim
        If szName.Length = 0 Then
            ShowMessageBox("Enter a name for the document.", MsgBoxStyle.Exclamation, "Attach Document")
            txtName.Focus()
            Return
        End If
        For Each szOther As String In m_szaNames
            ' The comparison ignores case, so "bid" is refused when "Bid" is attached.
            If String.Compare(szOther, szName, True) = 0 Then
                ShowMessageBox("A document named """ & szName & """ is already attached.", MsgBoxStyle.Exclamation, "Attach Document")
                txtName.Focus()
                Return
            End If
        Next
        ' DocName and DocMove change only on this OK path. If the form closes any other way, the
        ' caller's values stay as they were.
        m_szDocName = szName
        m_bDocMove = chkMove.Checked
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
