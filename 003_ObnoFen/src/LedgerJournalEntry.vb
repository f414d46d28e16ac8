''' <summary>
''' Wraps a journal-entry dialog form. Callers set the connection, properties, user, logon date and,
''' optionally, a journal object, then call ShowDialog or EditTransaction. Each checks the "Enter
''' Journal Transactions" privilege through CheckPrivilege. On success it builds a new form, copies
''' the stored settings into it, shows it modally, and keeps the form's LastSavedTransaction before
''' disposing it. Memorized is re-raised only from the form held in the WithEvents field, which only
''' ShowDialog uses.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> Public Class LedgerJournalEntry
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Properties As RENBEDORProperties
    Private m_szUser As String
    Private m_szLastSavedTransaction As String
    Private m_LogonDate As Date
    Private m_objJournal As IJournalEntry
    Private WithEvents m_frmJournalEntry As frmLedgerJournalEntry
    Private m_bUpdateOnSave As Boolean
    Public Event Memorized As Memorized

    Public Sub New()
        MyBase.New()

        m_szUser = ""
        m_szLastSavedTransaction = ""

        ' Defaults to today's date without a time part; set LogonDate before showing a form to
        ' override it.
        m_LogonDate = Now.Date
        m_objJournal = Nothing

        m_frmJournalEntry = Nothing
        m_bUpdateOnSave = True

    End Sub

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Class Library Usage Rules", "CA2214")> Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property
    Public Property UpdateOnSave() As Boolean
        Get
            Return m_bUpdateOnSave
        End Get
        Set(ByVal value As Boolean)
            m_bUpdateOnSave = value
        End Set
    End Property
    ''' <summary>
    ''' Starts empty and is overwritten only after a dialog that passed the privilege check.
    ''' </summary>
    Public ReadOnly Property LastSavedTransaction() As String
        Get
            Return m_szLastSavedTransaction
        End Get
    End Property
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2213")> Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub
    Public Sub ShowDialog()
        Dim bPriv As Boolean

        ' When this returns False nothing is shown and LastSavedTransaction keeps its previous
        ' value.
        bPriv = CheckPrivilege(m_Conn, m_szUser, "Enter Journal Transactions", False)
        If bPriv = True Then

            m_frmJournalEntry = New frmLedgerJournalEntry
            With m_frmJournalEntry
                .SetConnection(m_Conn)
                .SetProperties(m_Properties)
                .CurrentUser = m_szUser
                .LogonDate = m_LogonDate
                .UpdateOnSave = m_bUpdateOnSave
                ' The journal object is optional; without one, SetJournalObject is skipped.
                If Not m_objJournal Is Nothing Then
                    .SetJournalObject(m_objJournal)
                End If
                .ShowDialog()
                ' Read after the modal dialog returns and before the form is disposed.
                m_szLastSavedTransaction = .LastSavedTransaction
                .Dispose()
            End With
            ' Clearing the field stops handling this form's Memorized event and leaves Dispose
            ' nothing to release.
            m_frmJournalEntry = Nothing
        End If
    End Sub
    Public Sub EditTransaction(ByVal TransID As String, ByVal RecallVoided As Boolean)
        Dim bPriv As Boolean

        bPriv = CheckPrivilege(m_Conn, m_szUser, "Enter Journal Transactions", False)
        If bPriv = False Then Return

        ' A local variable, not the WithEvents field, so this form's Memorized events are not
        ' forwarded and no journal object is passed.
        Dim frmJournalEntry As New frmLedgerJournalEntry
        With frmJournalEntry
            .SetConnection(m_Conn)
            .SetProperties(m_Properties)
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .UpdateOnSave = m_bUpdateOnSave
            ' Called before ShowDialog, passing TransID and RecallVoided unchanged.
            .EditTransaction(TransID, RecallVoided)
            .ShowDialog()
            m_szLastSavedTransaction = .LastSavedTransaction
            .Dispose()
        End With
    End Sub
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Properties = Prop
    End Sub
    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
    End Property
    Public Sub Dispose()
        ' The field is set only while ShowDialog's form is open, so this usually does nothing.
        If Not m_frmJournalEntry Is Nothing Then
            m_frmJournalEntry.Dispose()
            m_frmJournalEntry = Nothing
        End If

    End Sub
    Public Sub SetJournalObject(ByRef JournalObj As JournalEntry)
        m_objJournal = JournalObj

    End Sub
    ''' <summary>
    ''' Passes the form's ID unchanged to this class's own Memorized subscribers.
    ''' </summary>
    Private Sub m_frmJournalEntry_Memorized(ByVal ID As String) Handles m_frmJournalEntry.Memorized
        RaiseEvent Memorized(ID)
    End Sub

End Class
