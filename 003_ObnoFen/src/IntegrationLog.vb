''' <summary>
''' The integration log (IIntegrationLog): messages from the posting, merge and server links, kept in
''' the IntegrationLog table with their date, source and whether they are errors. Messages that are
''' not errors are kept only when Verbose is on. frmIntegrationLogDisplay lists CurrentEntries.
''' </summary>
Public Class IntegrationLog
    Implements IIntegrationLog

    ''' <summary>Entries older than this many days are removed by Purge.</summary>
    Private Const KEEP_DAYS As Integer = 30
    ''' <summary>RecentErrors looks back this many hours.</summary>
    Private Const RECENT_HOURS As Integer = 24

    ''' <summary>
    ''' Assigned only by SetConnection. Log, Purge, CurrentEntries, SaveLogToFile and RecentErrors
    ''' all run their SQL on it, so SetConnection has to be called before any of them. Only Log
    ''' catches database failures; the others let the exception reach the caller.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Stamped on every row Log writes, and used to filter CurrentEntries. It defaults to
    ''' SourceAll, so a log whose Source is never set writes rows tagged with SourceAll's value and
    ''' lists every source's rows.
    ''' </summary>
    Private m_Source As IIntegrationLog.LogSource = IIntegrationLog.LogSource.SourceAll
    Private m_bVerbose As Boolean = False
    ''' <summary>
    ''' Holds the message of the last failed insert. Each successful Log clears it; a Log that
    ''' returns early without writing leaves it as it was.
    ''' </summary>
    Private m_szError As String = ""

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IIntegrationLog.SetConnection
        m_objConn = Conn
    End Sub

    Public Property Source() As IIntegrationLog.LogSource Implements IIntegrationLog.Source
        Get
            Return m_Source
        End Get
        Set(ByVal value As IIntegrationLog.LogSource)
            m_Source = value
        End Set
    End Property

    Public Property Verbose() As Boolean Implements IIntegrationLog.Verbose
        Get
            Return m_bVerbose
        End Get
        Set(ByVal value As Boolean)
            m_bVerbose = value
        End Set
    End Property

    Public ReadOnly Property ErrorDescription() As String Implements IIntegrationLog.ErrorDescription
        Get
            Return m_szError
        End Get
    End Property

    Public Function Log(ByVal Message As String, Optional ByVal ErrorCondition As Boolean = True) As Boolean Implements IIntegrationLog.Log
        ' With Verbose off, a message with ErrorCondition False is dropped and True is still
        ' returned. True therefore means nothing failed, not that a row was written.
        If Not ErrorCondition And Not m_bVerbose Then Return True
        Try
            ' ErrorCondition is stored as -1 or 0 and Source as its integer. The time is the local
            ' clock, which Purge and RecentErrors also compare against.
            ParamExecute(m_objConn, "INSERT INTO IntegrationLog (DateAdded, Source, Message, ErrorCondition) VALUES (?, ?, ?, ?)", Now, CInt(m_Source), Message, If(ErrorCondition, -1, 0))
            m_szError = ""
            Return True
        Catch ex As Exception
            ' Failures are recorded here and reported only through the False result and
            ' ErrorDescription, never raised.
            m_szError = ex.Message
            Return False
        End Try
    End Function

    Public Function Log(ByVal Code As IIntegrationLog.ErrorCode, Optional ByVal ErrorCondition As Boolean = True) As Boolean Implements IIntegrationLog.Log
        ' The text from ErrorMessage passes through the same Verbose filter as any other message.
        Return Log(ErrorMessage(Code), ErrorCondition)
    End Function

    Public Function ErrorMessage(ByVal Code As IIntegrationLog.ErrorCode) As String Implements IIntegrationLog.ErrorMessage
        Select Case Code
            Case IIntegrationLog.ErrorCode.eInvalidRequestReceived
                Return "An invalid request was received"
            Case IIntegrationLog.ErrorCode.eNoLatitudeLongitudeResults
                Return "No latitude and longitude were found for the address"
        End Select
        ' Codes without a case fall through to a numbered text, e.g. code 7 gives "Error 7", so a
        ' new code still logs something.
        Return "Error " & CInt(Code)
    End Function

    ''' <summary>Removes the entries older than KEEP_DAYS days.</summary>
    Public Sub Purge() Implements IIntegrationLog.Purge
        ' The cutoff keeps the time of day: a purge run at 10:00 keeps rows from 10:00 thirty days
        ' earlier onward.
        ParamExecute(m_objConn, "DELETE FROM IntegrationLog WHERE DateAdded < ?", Now.AddDays(-KEEP_DAYS))
    End Sub

    ''' <summary>This source's entries (every source's for SourceAll), newest first.</summary>
    Public Function CurrentEntries() As IntegrationLogEntries Implements IIntegrationLog.CurrentEntries
        Dim list As New IntegrationLogEntries
        Dim rs As SolveTia.Recordset
        ' SourceAll means no filter; it is never matched against the stored Source.
        If m_Source = IIntegrationLog.LogSource.SourceAll Then
            rs = ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT * FROM IntegrationLog ORDER BY DateAdded DESC")
        Else
            rs = ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT * FROM IntegrationLog WHERE Source = ? ORDER BY DateAdded DESC", CInt(m_Source))
        End If
        Do While Not rs.EOF
            ' CBool turns the stored -1 or 0 back into True or False; any nonzero value reads as
            ' True.
            list.Add(New IntegrationLogEntry(CType(CInt(rs.Fields("Source").Value), IIntegrationLog.LogSource), CDate(rs.Fields("DateAdded").Value), rs.Fields("Message").Value.ToString, CBool(rs.Fields("ErrorCondition").Value)))
            rs.MoveNext()
        Loop
        rs.Close()
        Return list
    End Function

    Public Sub SaveLogToFile(ByVal szFilename As String) Implements IIntegrationLog.SaveLogToFile
        ' StreamWriter replaces an existing file, and Using closes it even if reading the entries
        ' throws.
        Using w As New IO.StreamWriter(szFilename)
            For Each e As IntegrationLogEntry In CurrentEntries()
                ' Every line has three tab-separated fields: a sortable 24-hour timestamp, "Error"
                ' or an empty field, then the message. Lines come newest first and follow the
                ' Source filter of CurrentEntries.
                w.WriteLine(e.DateAdded.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & If(e.ErrorCondition, "Error", "") & vbTab & e.Message)
            Next
        End Using
    End Sub

    ''' <summary>True when an error was logged in the last RECENT_HOURS hours.</summary>
    Public ReadOnly Property RecentErrors() As Boolean Implements IIntegrationLog.RecentErrors
        Get
            ' Counts errors from every source, whatever Source is set to. Checked at 09:00, an
            ' error from 09:30 the day before counts; one from 08:59 the day before does not.
            With ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT COUNT(*) AS N FROM IntegrationLog WHERE ErrorCondition <> 0 AND DateAdded >= ?", Now.AddHours(-RECENT_HOURS))
                RecentErrors = CInt(.Fields("N").Value) > 0
                .Close()
            End With
        End Get
    End Property

End Class
