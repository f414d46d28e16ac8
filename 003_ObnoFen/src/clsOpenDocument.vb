' Opens a file through the shell on a worker thread and reports through events when it started,
' when the user is done with it and whether it changed. StartRun captures the file's last write
' time. ThreadProc then either waits for the launched process to exit or, when Process.Start
' returns no process, polls until the file can be opened exclusively. RunComplete compares the
' write time again, and AbortRun ends the wait early with the same event. Events are raised on the
' worker thread, so handlers run there.
Imports System.Threading

Public Class clsOpenDocument
    Implements IDisposable

#Region " Fields "

    Private m_objThread As Thread = Nothing
    Private m_szFilename As String = ""
    Private m_szID As String = ""
    ''' <summary>
    ''' Holds the last write time captured by StartRun, not an access time; HasBeenModified compares
    ''' it with the current one.
    ''' </summary>
    Private m_dtLastAccessedDate As Object

#End Region


#Region " Events "

    Public Event RunStarted(ByRef obj As clsOpenDocument)
    Public Event RunComplete(ByRef obj As clsOpenDocument, ByVal bModified As Boolean)
    Public Event RunError(ByRef obj As clsOpenDocument, ByVal szMessage As String)

#End Region

#Region " Properties "

    Public Property ID() As String
        Get
            Return m_szID
        End Get
        Set(ByVal Value As String)
            m_szID = Value
        End Set
    End Property

    Public Property Filename() As String
        Get
            Return m_szFilename
        End Get
        Set(ByVal Value As String)
            m_szFilename = Value
        End Set
    End Property

    Public ReadOnly Property Running() As Boolean
        Get
            If m_objThread Is Nothing Then Return False
            Return m_objThread.IsAlive
        End Get
    End Property

#End Region

#Region " Methods "

    Public Sub New()

    End Sub

    Public Sub New(ByVal szFilename As String, ByVal szID As String)
        m_szFilename = szFilename
        m_szID = szID
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_objThread Is Nothing Then Exit Sub
        If m_objThread.IsAlive Then AbortRun()
        m_objThread = Nothing
    End Sub

    ''' <summary>
    ''' A second start throws while the thread field is set. ThreadProc clears it when it finishes
    ''' normally, but its error path returns without clearing it.
    ''' </summary>
    Public Sub StartRun()
        If Not m_objThread Is Nothing Then
            Throw New Exception("Attempted to open a document when the document is already open")
        End If
        m_dtLastAccessedDate = IO.File.GetLastWriteTime(m_szFilename)
        m_objThread = New Thread(AddressOf ThreadProc)
        m_objThread.Start()
    End Sub

    Public Sub AbortRun()
        If m_objThread Is Nothing Then Exit Sub
        If m_objThread.IsAlive Then m_objThread.Abort()
        m_objThread = Nothing
        RaiseEvent RunComplete(Me, HasBeenModified())
    End Sub

    Private Sub ThreadProc()
        Dim objProcess As Process = Nothing
        Try
            objProcess = Process.Start(m_szFilename)
        Catch ex As Exception
            RaiseRunError(ex.Message)
            Exit Sub
        End Try
        RaiseRunStarted()
        If objProcess Is Nothing Then
            ' With no process to wait on, there is no exit to observe. After an initial 2 second
            ' pause the loop retries every 500 ms and ends only when the file opens with
            ' FileShare.None, meaning no other handle holds it.
            Thread.Sleep(2000)
            While True
                Dim objStream As IO.FileStream
                Try
                    Thread.Sleep(500)
                    objStream = New IO.FileStream(m_szFilename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
                    objStream.Close()
                    objStream = Nothing
                    Exit While
                Catch ex As Exception
                    objStream = Nothing
                End Try
            End While
        Else
            Try
                objProcess.WaitForExit()
                objProcess = Nothing
            Catch ex As Exception

            End Try
        End If
        ' Cleared before RunComplete is raised, so Running reports false and a handler can call
        ' StartRun again.
        m_objThread = Nothing
        RaiseRunComplete()
    End Sub

    Private Sub RaiseRunStarted()
        RaiseEvent RunStarted(Me)
    End Sub

    Private Sub RaiseRunError(ByVal szMsg As String)
        RaiseEvent RunError(Me, szMsg)
        Debug.WriteLine(szMsg)
    End Sub

    Private Sub RaiseRunComplete()
        RaiseEvent RunComplete(Me, HasBeenModified())
    End Sub

    Private Function HasBeenModified() As Boolean
        If m_dtLastAccessedDate = IO.File.GetLastWriteTime(m_szFilename) Then
            Return False
        Else
            Return True
        End If
    End Function

#End Region

End Class
