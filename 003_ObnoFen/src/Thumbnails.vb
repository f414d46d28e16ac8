' Keeps the image files of one folder together with their small preview bitmaps and their mark and
' selection flags, and paints them through GDI+ on a device context as list rows, icon cells or a
' larger preview. TempPath must be set before AddFiles. AddFiles fills the list from disk and
' restores previews cached under TempPath from an earlier run. FilterList then builds the index
' table that filtered-index members such as Selected, Marked and DrawSingleIconHdc translate
' through. BufferThumbnails hands the same array to a clsThumbThread on its own thread, whose
' events update the Loaded and ErrorLoading flags and the loading and writing state that
' StopLoading, Save and Dispose rely on. Failures are written to a log by SendDebug rather than
' thrown.
Imports System.IO

Public Class Thumbnails
    Implements IThumbnails

    ''' <summary>
    ''' Side length in pixels of a thumbnail cell; it is passed to the loader in BufferThumbnails
    ''' and used as the fallback cell size in DrawIcon, so set it before buffering.
    ''' </summary>
    Public Property ThumbSize() As Integer Implements IThumbnails.ThumbSize
        Get
            Return m_ThumbSize
        End Get
        Set(ByVal Value As Integer)
            m_ThumbSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Directory-to-GUID table read from and rewritten to "Thumbnail Dir.txt"; the GUID names the
    ''' cache files for that directory. Like the other arrays here it keeps one spare slot at the
    ''' end, which the writing loop in AddFiles skips.
    ''' </summary>
    Private m_szDirectory() As DirStruct
    Public Structure DirStruct
        Public Directory As String
        Public GUID As String
    End Structure
    ''' <summary>
    ''' Base path of the cache pair for the current directory: TempPath, "Thumbnails " and its GUID.
    ''' ".txt" and ".tbn" are appended when reading, and the loader receives it as ThumbFile.
    ''' </summary>
    Private m_szThumbFile As String
    ''' <summary>
    ''' Number of real entries in m_Thumbnails, which is also the slot AddFile writes next.
    ''' </summary>
    Private m_Count As Integer = 0
    ''' <summary>
    ''' Every file of the current directory, unfiltered. The array always holds m_Count + 1 slots,
    ''' because New and Clear leave one empty slot and AddFile grows it by one after each write. The
    ''' last element is therefore a blank placeholder, and loops over real files stop at Length - 2.
    ''' </summary>
    Private m_Thumbnails() As clsThumbThread.ThumbStruct
    ''' <summary>
    ''' Indexes into m_Thumbnails for the entries that pass the current filters. FilterList builds
    ''' it with the same trailing spare slot, so three visible items give Length 4 and ItemCount 3.
    ''' </summary>
    Private m_FilterList() As Integer
    ''' <summary>
    ''' True from BufferThumbnails until FinishLoadingEventHandler or StopLoading runs. m_bWriting
    ''' is set only by the Writing event and cleared by FinishedLoading, and StopLoading chooses its
    ''' path by it.
    ''' </summary>
    Private m_bLoading As Boolean = False
    Private m_bWriting As Boolean = False
    ''' <summary>
    ''' Lower date bound for FilterList; the default midnight value of the type means no date
    ''' filter.
    ''' </summary>
    Private m_dDateBegin As DateTime
    Private m_bNoMarked As Boolean = False
    ''' <summary>
    ''' Folder being shown, always ending in a backslash, and prefixed to each file name for disk
    ''' access.
    ''' </summary>
    Private m_szPath As String
    Private m_TempPath As String
    Private m_ThumbSize As Integer = 70

    'the path to the image files on disk
    Public Property TempPath() As String Implements IThumbnails.TempPath
        Get
            Return m_TempPath
        End Get
        Set(ByVal Value As String)
            m_TempPath = Value
            ' Ensures a trailing backslash so cache file names can be appended directly. The value
            ' must be non-empty, since Substring(-1) throws.
            If m_TempPath.Substring(m_TempPath.Length - 1) <> "\" Then
                m_TempPath = m_TempPath & "\"
            End If
        End Set
    End Property

    Public ReadOnly Property Loading() As Boolean Implements IThumbnails.Loading
        Get
            Loading = m_bLoading
        End Get
    End Property

    Public ReadOnly Property ItemCount() As Integer Implements IThumbnails.ItemCount
        Get
            ' Subtracts the spare trailing slot of m_FilterList, giving the number of visible
            ' items.
            ItemCount = m_FilterList.Length - 1
        End Get
    End Property

    'get the filename for the given item (index takes into account filters)
    Public ReadOnly Property Filename(ByVal Item As Integer) As String
        Get
            ' Item is a position in the filtered list and is translated through m_FilterList to
            ' the underlying entry. Selected, Marked, Loaded, ErrorLoading and Rotate index the
            ' same way.
            Filename = m_Thumbnails(m_FilterList(Item)).File
        End Get
    End Property

    'get/set the selection status of the given item (index takes into account filters)
    Public Property Selected(ByVal Item As Integer) As Boolean Implements IThumbnails.Selected
        Get
            Selected = m_Thumbnails(m_FilterList(Item)).Selected
        End Get
        Set(ByVal Value As Boolean)
            m_Thumbnails(m_FilterList(Item)).Selected = Value
        End Set
    End Property

    'get/set the mark (delete) status of the given item (index takes into account filters)
    Public Property Marked(ByVal Item As Integer) As Boolean Implements IThumbnails.Marked
        Get
            Marked = m_Thumbnails(m_FilterList(Item)).Marked
        End Get
        Set(ByVal Value As Boolean)
            m_Thumbnails(m_FilterList(Item)).Marked = Value
            ' After a change of mark, sets ThumbsLoaded on the loader if one has been created, the
            ' same step MarkByFile takes.
            If Not m_LoadThread Is Nothing Then
                m_LoadThread.ThumbsLoaded = True
            End If
        End Set
    End Property

    'mark a file being drawn on the slideshow (index does not take into account filters)
    Public Sub MarkByFile(ByVal File As String) Implements IThumbnails.MarkByFile
        Dim n As Integer

        ' Stops at Length - 2 so the empty trailing slot, whose File is Nothing, is never
        ' compared. Matching ignores case, and every matching entry is marked, not only the first.
        For n = 0 To m_Thumbnails.Length - 2
            Try
                If m_Thumbnails(n).File.ToUpper = File.ToUpper Then
                    Try
                        m_Thumbnails(n).Marked = True
                        Try
                            If Not m_LoadThread Is Nothing Then
                                m_LoadThread.ThumbsLoaded = True
                            End If
                        Catch ex As Exception
                            ShowMessageBox("Error while attempting to force a save while marking file '" & File & "': " & ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "OK")
                        End Try
                    Catch ex As Exception
                        ShowMessageBox("Error while attempting to set mark flag for file '" & File & "': " & ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "OK")
                    End Try
                End If
            Catch ex As Exception
                ShowMessageBox("Error while attempting to mark file '" & File & "': " & ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "OK")
            End Try
        Next
    End Sub

    'select a file (index does not take into account filters)
    Public Sub SelectByFile(ByVal File As String) Implements IThumbnails.SelectByFile
        Dim n As Integer

        For n = 0 To m_Thumbnails.Length - 2
            ' Uses the same case-insensitive scan as MarkByFile. It only sets flags, so earlier
            ' selections stay in place.
            If m_Thumbnails(n).File.ToUpper = File.ToUpper Then
                m_Thumbnails(n).Selected = True
            End If
        Next
    End Sub

    'get the load status of the given item (index takes into account filters)
    Public ReadOnly Property Loaded(ByVal Item As Integer) As Boolean Implements IThumbnails.Loaded
        Get
            Loaded = m_Thumbnails(m_FilterList(Item)).Loaded
        End Get
    End Property

    Public ReadOnly Property ErrorLoading(ByVal item As Integer) As Boolean Implements IThumbnails.ErrorLoading
        Get
            ErrorLoading = m_Thumbnails(m_FilterList(item)).ErrorLoading
        End Get
    End Property

    'filter the files to only show files with a date greater than or equal to the begin date
    Public Property FilterDateBegin() As DateTime Implements IThumbnails.FilterDateBegin
        Get
            FilterDateBegin = m_dDateBegin
        End Get
        Set(ByVal Param As DateTime)
            m_dDateBegin = Param
            ' Setting the bound rebuilds the index at once, so Item positions held by callers
            ' change after this assignment.
            FilterList()
        End Set
    End Property

    'filter the array of files to show only files not yet marked
    Public Property FilterNoMarked() As Boolean Implements IThumbnails.FilterNoMarked
        Get
            FilterNoMarked = m_bNoMarked
        End Get
        Set(ByVal Param As Boolean)
            m_bNoMarked = Param
            ' Rebuilds the index immediately as well, shifting the positions of all items after a
            ' marked one.
            FilterList()
        End Set
    End Property

    Public Sub AddFiles(ByVal Path As String) Implements IThumbnails.AddFiles
        Dim File As String
        Dim LoadThumbnailsFiles() As String
        Dim n As Integer

        ' Keeps the normalized path for file access. The directory table below is matched against
        ' Path exactly as passed, so the same folder with and without a trailing backslash gets
        ' separate cache entries.
        m_szPath = Path
        If m_szPath.Substring(m_szPath.Length - 1) <> "\" Then
            m_szPath = m_szPath & "\"
        End If

        'clear the thumbnail list
        Clear()

        Dim sim As StreamReader
        ' Each line of the table is directory, tab, GUID. A line without a tab makes sValue(1)
        ' throw and is skipped without advancing n, so the next line overwrites that slot.
        If Dir(m_TempPath & "Thumbnail Dir.txt", vbNormal).Length > 0 Then
            sim = New StreamReader(m_TempPath & "Thumbnail Dir.txt")
            n = 0
            ReDim Preserve m_szDirectory(0)
            Dim sLine As String = sim.ReadLine
            While sLine <> vbNullString
                Try
                    Dim sValue() As String
                    sValue = sLine.Split(vbTab.ToString, 2, StringSplitOptions.None)
                    m_szDirectory(n).Directory = sValue(0)
                    m_szDirectory(n).GUID = sValue(1)
                    n = n + 1
                    ' Grows the array after every good line, which keeps the trailing spare slot.
                    ReDim Preserve m_szDirectory(n)
                Catch ex As Exception

                End Try
                sLine = sim.ReadLine
            End While
            sim.Close()

            m_szThumbFile = ""
            ' Searches the loaded entries for this directory; if it appears more than once, the
            ' last match wins.
            For n = 0 To m_szDirectory.Length - 1
                If m_szDirectory(n).Directory = Path Then
                    m_szThumbFile = m_TempPath & "Thumbnails " & m_szDirectory(n).GUID
                End If
            Next n
            ' For an unknown directory, the spare slot is reused with a fresh GUID and a new spare
            ' is added, so the next run finds its cache files again.
            If m_szThumbFile.Length = 0 Then
                n = m_szDirectory.Length - 1
                ReDim Preserve m_szDirectory(n + 1)
                m_szDirectory(n).Directory = Path
                m_szDirectory(n).GUID = Guid.NewGuid.ToString
                m_szThumbFile = m_TempPath & "Thumbnails " & m_szDirectory(n).GUID
            End If
        Else
            ' With no table yet, slot 0 gets this directory and slot 1 is the spare.
            ReDim Preserve m_szDirectory(1)
            m_szDirectory(0).Directory = Path
            m_szDirectory(0).GUID = Guid.NewGuid.ToString
            m_szThumbFile = m_TempPath & "Thumbnails " & m_szDirectory(0).GUID
        End If

        'add all files to the current thumbnail list
        Debug.WriteLine("Adding files")
        ' Dir with a pattern starts a new search, and Dir() with no argument returns the next
        ' match of that pattern. An empty string ends each loop, and there is one pass per
        ' supported extension.
        File = Dir(m_szPath & "*.jpg", vbNormal)
        While File <> vbNullString
            AddFile(File)
            File = Dir()
        End While
        File = Dir(m_szPath & "*.jpe", vbNormal)
        While File <> vbNullString
            AddFile(File)
            File = Dir()
        End While
        File = Dir(m_szPath & "*.gif", vbNormal)
        While File <> vbNullString
            AddFile(File)
            File = Dir()
        End While
        File = Dir(m_szPath & "*.bmp", vbNormal)
        While File <> vbNullString
            AddFile(File)
            File = Dir()
        End While
        File = Dir(m_szPath & "*.wmf", vbNormal)
        While File <> vbNullString
            AddFile(File)
            File = Dir()
        End While

        'sort the array by file name
        If m_Thumbnails.Length > 1 Then
            ' Sorts only the first Length - 1 entries, keyed by file name, so the empty slot stays
            ' last. Example: b.jpg then a.gif added in that order end up as a.gif, b.jpg, blank.
            ReDim LoadThumbnailsFiles(m_Thumbnails.Length - 2)
            For n = 0 To LoadThumbnailsFiles.Length - 1
                LoadThumbnailsFiles(n) = m_Thumbnails(n).File
            Next n
            Array.Sort(LoadThumbnailsFiles, m_Thumbnails, 0, LoadThumbnailsFiles.Length)
        End If

        Dim siw As StreamWriter
        ' Rewrites the whole table, skipping the spare slot and any entry with an empty directory.
        siw = New StreamWriter(m_TempPath & "Thumbnail Dir.txt")
        For n = 0 To m_szDirectory.Length - 2
            If m_szDirectory(n).Directory.Length > 0 Then
                siw.WriteLine(m_szDirectory(n).Directory & vbTab & m_szDirectory(n).GUID)
            End If
        Next n
        siw.Flush()
        siw.Close()
        siw = Nothing

        Debug.WriteLine("Load pre-compressed thumbnails")
        Dim sItems As StreamReader = Nothing
        Dim sThumbnails As StreamReader = Nothing
        Try
            ' The cache is used only when both files exist. Each .txt line is file, mark flag,
            ' byte count and an optional file date, separated by tabs. The .tbn file holds the
            ' image bytes back to back in the same order, so each entry's bytes must be consumed
            ' even when its file is gone.
            If Dir(m_szThumbFile & ".txt", vbNormal).Length > 0 And Dir(m_szThumbFile & ".tbn", vbNormal).Length > 0 Then
                Dim bsThumbnails As BufferedStream
                sItems = New StreamReader(m_szThumbFile & ".txt")
                sThumbnails = New StreamReader(m_szThumbFile & ".tbn")
                bsThumbnails = New BufferedStream(sThumbnails.BaseStream)
                Dim sLine As String = sItems.ReadLine
                While sLine <> vbNullString
                    Dim sValue() As String
                    sValue = sLine.Split(vbTab.ToString, 4, StringSplitOptions.None)
                    ' Size of this entry's image in the .tbn stream.
                    Dim lLen As Integer = CInt(sValue(2))
                    Dim bFound As Boolean = False
                    For n = 0 To m_Thumbnails.Length - 1
                        If sValue(0) = m_Thumbnails(n).File Then
                            ' Dim with upper bound lLen gives lLen + 1 bytes; only lLen of them
                            ' are read and copied into the memory stream.
                            Dim bbArray(lLen) As Byte
                            Dim msThumbnail As New MemoryStream
                            bsThumbnails.Read(bbArray, 0, lLen)
                            msThumbnail.Write(bbArray, 0, lLen)
                            m_Thumbnails(n).Thumbnail = New Bitmap(msThumbnail)
                            ' The text flag is turned into a Boolean by implicit conversion.
                            m_Thumbnails(n).Marked = sValue(1)
                            If sValue.Length > 3 Then
                                Dim dFinDate As Date = sValue(3)
                                ' The cached preview is kept only when the date and the time to
                                ' the second match FileDateTime for the file. Otherwise its mark
                                ' is cleared and it is left unloaded with no bitmap, like a file
                                ' seen for the first time.
                                If m_Thumbnails(n).FileDate.ToShortDateString <> dFinDate.ToShortDateString Or Format(m_Thumbnails(n).FileDate, "HH:mm:ss") <> Format(dFinDate, "HH:mm:ss") Then
                                    ' The file creationtime are not the same. We need to recreate it.
                                    m_Thumbnails(n).Marked = False
                                    m_Thumbnails(n).Thumbnail.Dispose()
                                    m_Thumbnails(n).Thumbnail = Nothing
                                    m_Thumbnails(n).Loaded = False
                                Else
                                    m_Thumbnails(n).Loaded = True
                                End If
                            Else
                                ' Usefull when the file creationdate has not been saved. We trust the file
                                m_Thumbnails(n).Loaded = True
                            End If

                            bFound = True
                            Exit For
                        End If
                    Next n
                    ' Reads past the bytes of an entry whose file is no longer in the folder, so
                    ' the next entry starts at the right offset.
                    If bFound = False Then
                        Dim bbArray(lLen) As Byte
                        bsThumbnails.Read(bbArray, 0, lLen)
                    End If
                    sLine = sItems.ReadLine
                End While
                sItems.Close()
                sThumbnails.Close()
            End If
        Catch ex As Exception
            ' Any read or parse failure closes both streams and deletes both cache files, so the
            ' next AddFiles for this folder does not find them.
            If sItems IsNot Nothing Then sItems.Close()
            If sThumbnails IsNot Nothing Then sThumbnails.Close()
            Kill(m_szThumbFile & ".txt")
            Kill(m_szThumbFile & ".tbn")
        End Try

        'filter the list accordingly so that the caller can draw it without any extra effort
        FilterList()
    End Sub

    Private Sub AddFile(ByVal File As String) Implements IThumbnails.AddFile
        ' Names beginning with $tmppic are left out of the list.
        If Not File.StartsWith("$tmppic") Then
            m_Thumbnails(m_Count).File = File
            m_Thumbnails(m_Count).Loaded = False
            m_Thumbnails(m_Count).ErrorLoading = False
            m_Thumbnails(m_Count).Thumbnail = Nothing
            ' FilterList filters on this date, and AddFiles compares the cached date against it.
            m_Thumbnails(m_Count).FileDate = FileDateTime(m_szPath & File)
            m_Count = m_Count + 1
            ' Grows by one so the slot at m_Count is again a blank spare.
            ReDim Preserve m_Thumbnails(m_Count)
        End If
    End Sub

    Public Sub FilterList() Implements IThumbnails.FilterList
        Try
            Dim nCount As Integer = 0
            Dim n As Integer
            Dim bInclude As Boolean

            'resize to 1 block of zero length (will resize again
            'after we have calculated how many items this will
            'have - otherwise we get an overflow error when compiled
            'to native code instead of Pcode compiling under vb6.exe)
            ReDim m_FilterList(0)

            'check each item to build the index
            For n = 0 To m_Thumbnails.Length - 1
                bInclude = True

                'filter date 'since'
                If FilterDateBegin <> #12:00:00 AM# Then
                    ' Compares calendar days only, so a file modified late on the begin day still
                    ' passes. The default date value in the enclosing test switches this check
                    ' off.
                    If m_Thumbnails(n).FileDate.Date < FilterDateBegin.Date Then
                        bInclude = False
                    End If
                End If

                'filter 'not yet marked'
                If FilterNoMarked Then
                    ' When FilterNoMarked is set, marked entries drop out; an entry must pass both
                    ' filters to be included.
                    If m_Thumbnails(n).Marked Then
                        bInclude = False
                    End If
                End If

                'only add index if item is not filtered out
                If bInclude Then
                    ' Example: with entries 0 to 3 where only 1 is marked and FilterNoMarked on,
                    ' m_FilterList becomes 0, 2, 3 plus the spare slot.
                    m_FilterList(nCount) = n
                    nCount = nCount + 1
                    ReDim Preserve m_FilterList(nCount)
                End If
            Next n
        Catch ex As Exception
            ' An exception stops the rebuild and leaves the index filled up to that point; it is
            ' logged, not thrown.
            SendDebug("Error during FilterList: " & ex.Message)
        End Try
    End Sub

    Public Sub Clear() Implements IThumbnails.Clear
        Dim n As Integer

        Try
            'release resources to prevent memory leaks
            For n = 0 To m_Thumbnails.Length - 1
                ' Only bitmaps of entries flagged Loaded are disposed here.
                If m_Thumbnails(n).Loaded Then
                    If Not (m_Thumbnails(n).Thumbnail Is Nothing) Then
                        m_Thumbnails(n).Thumbnail.Dispose()
                    End If
                End If
            Next n

            'set array to 1 block of zero length (will resize again
            'after we get to here - otherwise we get an overflow
            'error when compiled to native code instead of Pcode
            'compiling under vb6.exe)
            ReDim m_Thumbnails(0)
            ReDim m_FilterList(0)
            ' Resetting m_Count together with the arrays restores the rule that m_Thumbnails has
            ' m_Count + 1 slots.
            m_Count = 0
        Catch ex As Exception
            SendDebug("Error during Clear: " & ex.Message)
        End Try
    End Sub

    Public Sub Dispose() Implements IThumbnails.Dispose
        ' Stops a running loader first, then releases the bitmaps and drops the loader reference.
        If m_bLoading Then
            StopLoading()
        End If
        Clear()
        m_LoadThread = Nothing
    End Sub

    Public Sub BufferThumbnails() Implements IThumbnails.BufferThumbnails
        Try
            If Not m_LoadThread Is Nothing Then
                m_LoadThread = Nothing
            End If

            ' Each call builds a fresh loader from the current size, path, cache file and
            ' thumbnail array. AddFiles must therefore have run first to set m_szPath and
            ' m_szThumbFile.
            m_LoadThread = New clsThumbThread
            m_LoadThread.ThumbSize = m_ThumbSize
            m_LoadThread.Path = m_szPath
            m_LoadThread.ThumbFile = m_szThumbFile
            m_LoadThread.SetArray(m_Thumbnails)
            ' These events update per-entry flags and the loading and writing state that
            ' StopLoading relies on.
            AddHandler m_LoadThread.Status, AddressOf StatusEventHandler
            AddHandler m_LoadThread.ErrorLoading, AddressOf ErrorLoadingEventHandler
            AddHandler m_LoadThread.FinishedLoading, AddressOf FinishLoadingEventHandler
            AddHandler m_LoadThread.Writing, AddressOf WritingEventHandler

            Thread = New System.Threading.Thread(AddressOf m_LoadThread.Load)
            ' Set before Start so that StopLoading or Dispose called right away still see a load
            ' in progress.
            m_bLoading = True
            Thread.Start()
        Catch ex As Exception
            SendDebug("Error during BufferThumbnails: " & ex.Message)
        End Try
    End Sub

    Private Thread As System.Threading.Thread
    Private m_LoadThread As clsThumbThread

    Public Sub StatusEventHandler(ByVal ArrayRef As Integer)
        ' ArrayRef is a raw m_Thumbnails position, not a filtered index.
        m_Thumbnails(ArrayRef).Loaded = True
    End Sub

    Public Sub ErrorLoadingEventHandler(ByVal ArrayRef As Integer, ByVal ErrorMessage As String)
        Try
            ' A value of -1 reports an error not tied to one entry; any other value flags that
            ' entry for ErrorLoading. Both cases are logged, and any exception here is ignored.
            If ArrayRef <> -1 Then
                m_Thumbnails(ArrayRef).ErrorLoading = True
                SendDebug("Error saving Thumbnail: " & ErrorMessage)
            Else
                SendDebug("Error saving Thumbnails: " & ErrorMessage)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub FinishLoadingEventHandler()
        ' Ends both the loading and the writing state, which releases the wait loop in
        ' StopLoading.
        m_bLoading = False
        m_bWriting = False
    End Sub

    Public Sub WritingEventHandler()
        m_bWriting = True
    End Sub

    Public Sub StopLoading() Implements IThumbnails.StopLoading
        Try
            ' While the loader writes the cache, waits in 100 ms steps until
            ' FinishLoadingEventHandler clears m_bLoading, then aborts. This wait has no time
            ' limit.
            If m_bWriting Then
                'don't want to abort while writing thumbnails to disk during a quit sequence
                Do While m_bLoading
                    System.Threading.Thread.Sleep(100)
                Loop
                Thread.Abort()
            Else
                ' Otherwise aborts at once and asks the loader to write what it has through
                ' SaveThumbnails; a failure there is logged separately.
                Thread.Abort()
                Try
                    m_LoadThread.SaveThumbnails()
                Catch ex As Exception
                    SendDebug("Error saving thumbnails - " & ex.Message)
                End Try
            End If
        Catch ex As Exception
            SendDebug("Error during stop loading - " & ex.Message)
        Finally
            ' Cleared whatever happened, so a later Dispose does not try to stop again.
            m_bLoading = False
        End Try
    End Sub

    Public Sub DrawFileImageHdc(ByVal Index As Integer, ByRef hdc As IntPtr, ByVal x As Integer, ByVal width As Integer, ByVal height As Integer) Implements IThumbnails.DrawFileImageHdc
        Try
            ' Wraps the caller's device context for one call. The Graphics is disposed afterwards,
            ' but the hdc stays with the caller.
            Dim gr As Graphics = Graphics.FromHdc(hdc)
            DrawFileImage(Index, gr, x, width, height)
            gr.Dispose()
        Catch ex As Exception
            SendDebug("Error during DrawFileImageHdc: " & ex.Message)
        End Try
    End Sub
    'draw the image for the given item (index takes into account filters)
    Public Sub DrawFileImage(ByVal Index As Integer, ByRef gr As Graphics, ByVal x As Integer, ByVal width As Integer, ByVal height As Integer)
        Dim bm As Bitmap
        Dim nHeight As Integer
        Dim nTop As Integer
        Dim srcRect As Rectangle
        Dim dstRect As Rectangle

        Try
            ' Only visible positions are drawn; the spare slot and anything past it draw nothing.
            If Index < m_FilterList.Length - 1 Then
                If m_Thumbnails(m_FilterList(Index)).File <> Nothing Then
                    If m_Thumbnails(m_FilterList(Index)).File.Length > 0 Then
                        ' Loads the full image from disk on every call instead of using the cached
                        ' preview.
                        bm = New Bitmap(m_szPath & m_Thumbnails(m_FilterList(Index)).File)

                        'work out the height ratio and the top in order to centre the image
                        nHeight = (width - 2) * (bm.Height / bm.Width)
                        nTop = (height - nHeight) / 2

                        'draw the image
                        dstRect = New Rectangle(x + 1, nTop, width - 2, nHeight)
                        srcRect = New Rectangle(0, 0, bm.Width, bm.Height)
                        gr.DrawImage(bm, dstRect, srcRect, GraphicsUnit.Pixel)
                        bm.Dispose()
                    End If
                End If
            End If
        Catch ex As Exception
            SendDebug("Error during DrawFileImage: " & ex.Message)
        End Try
    End Sub
    Public Sub DrawFileImagePaneHdc(ByRef hdc As IntPtr, ByVal x As Integer, ByVal width As Integer, ByVal height As Integer) Implements IThumbnails.DrawFileImagePaneHdc
        Try
            Dim gr As Graphics = Graphics.FromHdc(hdc)
            DrawFileImagePane(gr, x, width, height)
            gr.Dispose()
        Catch ex As Exception
            SendDebug("Error during DrawFileImagePaneHdc: " & ex.Message)
        End Try
    End Sub
    'draw the background for the draw image pane
    Public Sub DrawFileImagePane(ByVal gr As Graphics, ByVal x As Integer, ByVal width As Integer, ByVal height As Integer)
        Try
            ' Background behind the large preview, painted from the top of the surface across the
            ' given column.
            gr.FillRectangle(Brushes.WhiteSmoke, x, 0, width, height)
        Catch ex As Exception
            SendDebug("Error during DrawFileImagePane: " & ex.Message)
        End Try
    End Sub

    Public Sub DrawSingleFileHdc(ByVal index As Integer, ByRef hdc As IntPtr, ByVal y As Integer, ByVal width As Integer) Implements IThumbnails.DrawSingleFileHdc
        Try
            Dim gr As Graphics = Graphics.FromHdc(hdc)
            ' Positions at or past ItemCount are painted as a blank 13-pixel row, so a list can be
            ' redrawn beyond its last item.
            If index < m_FilterList.Length - 1 Then
                DrawFile(m_FilterList(index), gr, y, width)
            Else
                'empty list item
                gr.FillRectangle(Brushes.White, 0, y, width, 13)
            End If
            gr.Dispose()
        Catch ex As Exception
            SendDebug("Error during DrawSingleFileHdc: " & ex.Message)
        End Try
    End Sub
    Public Sub DrawSingleFile(ByVal index As Integer, ByVal gr As Graphics, ByVal y As Integer, ByVal width As Integer)
        ' index must be below ItemCount here, because no range check is done before the
        ' m_FilterList lookup.
        DrawFile(m_FilterList(index), gr, y, width)
    End Sub

    Private Sub DrawFile(ByVal index As Integer, ByVal gr As Graphics, ByVal y As Integer, ByVal width As Integer)
        Dim fnt As Font
        Dim rct As RectangleF
        Dim fgRGB As SolidBrush
        Dim bgRGB As SolidBrush

        Try
            ' index here is already a raw m_Thumbnails position.
            If index >= m_Thumbnails.Length Then
                'empty list item
                gr.FillRectangle(Brushes.White, 0, y, width, 13)
            Else
                ' Marked entries are drawn bold. Selected rows use the system highlight colours
                ' and the others black on white, each row 13 pixels high.
                If m_Thumbnails(index).Marked Then
                    fnt = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
                Else
                    fnt = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
                End If

                'paint list item
                rct = New RectangleF(1, y, width - 1, 13)
                If m_Thumbnails(index).Selected Then
                    fgRGB = New SolidBrush(Color.FromKnownColor(KnownColor.HighlightText))
                    bgRGB = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
                    gr.FillRectangle(bgRGB, rct)
                    gr.DrawString(m_Thumbnails(index).File, fnt, fgRGB, rct)
                Else
                    fgRGB = New SolidBrush(Color.Black)
                    bgRGB = New SolidBrush(Color.White)
                    gr.FillRectangle(bgRGB, rct)
                    gr.DrawString(m_Thumbnails(index).File, fnt, fgRGB, rct)
                End If
                fnt.Dispose()
            End If
        Catch ex As Exception
            SendDebug("Error during DrawFile: " & ex.Message)
        End Try
    End Sub

    'draw the icon for thumbnail nth item (index includes filters)
    Public Sub DrawSingleIconHdc(ByVal index As Integer, ByRef hDC As IntPtr, ByVal x As Integer, ByVal y As Integer) Implements IThumbnails.DrawSingleIconHdc
        Try
            Dim gr As Graphics = Graphics.FromHdc(hDC)
            ' Out-of-range positions clear a full cell: a ThumbSize + 2 square plus 27 pixels for
            ' the label, which is 72 by 99 for the default size of 70.
            If index < m_FilterList.Length - 1 Then
                DrawIcon(m_FilterList(index), gr, x, y)
            Else
                'empty list item
                gr.FillRectangle(Brushes.White, x, y, m_ThumbSize + 2, m_ThumbSize + 2 + 27)
            End If
            gr.Dispose()
        Catch ex As Exception
            SendDebug("Error during DrawSingleIconHdc: " & ex.Message)
        End Try
    End Sub
    Public Sub DrawSingleIcon(ByVal index As Integer, ByRef gr As Graphics, ByVal x As Integer, ByVal y As Integer)
        DrawIcon(m_FilterList(index), gr, x, y)
    End Sub

    Private Sub DrawIcon(ByVal index As Integer, ByRef gr As Graphics, ByVal x As Integer, ByVal y As Integer)
        Dim j As Integer
        Dim k As Integer
        Dim nLeft As Integer
        Dim nTop As Integer
        Dim inHeight As Integer
        Dim inWidth As Integer
        Dim nNewHeight As Integer
        Dim nNewWidth As Integer

        Try
            'dim objects
            Dim pn As New Pen(Color.LightGray)

            'paint white background if item is not in the list
            If index >= m_Thumbnails.Length Then
                Try
                    gr.FillRectangle(Brushes.White, x, y, m_ThumbSize + 2, m_ThumbSize + 2 + 27)
                Catch ex As Exception
                    SendDebug("Error during DrawIcon when clearing unused area: " & ex.Message)
                End Try
            Else
                'if thumbnail is loaded then work out the ratio
                If m_Thumbnails(index).Loaded And Not m_Thumbnails(index).Thumbnail Is Nothing Then
                    Try
                        ' The drawn box comes from the bitmap's horizontal and vertical
                        ' resolution, not its pixel size. Example: a 70 by 70 preview at 96 and 72
                        ' dpi takes the first branch, with nNewWidth = 70 * 72 / 96 = 52.5 stored
                        ' as 52 and nLeft = (70 - 52) / 2 = 9.
                        j = m_Thumbnails(index).Thumbnail.HorizontalResolution
                        k = m_Thumbnails(index).Thumbnail.VerticalResolution
                        inWidth = m_Thumbnails(index).Thumbnail.Width
                        inHeight = m_Thumbnails(index).Thumbnail.Height
                        If j > k Then
                            nNewHeight = inHeight
                            nNewWidth = (nNewHeight * (k / j))
                            nLeft = (inHeight - nNewWidth) / 2
                            nTop = 0
                        ElseIf j < k Then
                            nNewWidth = inWidth
                            nNewHeight = (nNewWidth * (j / k))
                            nLeft = 0
                            nTop = (inWidth - nNewHeight) / 2
                        Else
                            nNewWidth = inWidth
                            nNewHeight = inHeight
                            nLeft = 0
                            nTop = 0
                        End If
                    Catch ex As Exception
                        ' If the bitmap cannot be read, falls back to a plain ThumbSize square
                        ' like an unloaded entry.
                        SendDebug("Error during DrawIcon when calculating thumbnail ratio: " & ex.Message)
                        inWidth = m_ThumbSize
                        inHeight = m_ThumbSize
                        nNewWidth = m_ThumbSize
                        nNewHeight = m_ThumbSize
                        nLeft = 0
                        nTop = 0
                    End Try
                Else
                    ' Entries without a preview get a ThumbSize square with no padding.
                    inWidth = m_ThumbSize
                    inHeight = m_ThumbSize
                    nNewWidth = m_ThumbSize
                    nNewHeight = m_ThumbSize
                    nLeft = 0
                    nTop = 0
                End If

                'clear jagged edges
                Try
                    Dim br As Brush
                    ' The fill colour shows state, with selection taking precedence over mark:
                    ' highlight, sky blue, or the pane's WhiteSmoke.
                    If m_Thumbnails(index).Selected Then
                        br = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
                    ElseIf m_Thumbnails(index).Marked Then
                        br = New SolidBrush(Color.SkyBlue)
                    Else
                        br = New SolidBrush(Color.WhiteSmoke)
                    End If
                    ' Paints the side or top and bottom strips left by the narrowed image.
                    ' Continuing the example, strips at x (9 wide) and at x + 61 (10 wide) cover
                    ' the 70-pixel cell plus the border column.
                    If nLeft > 0 Then
                        gr.FillRectangle(br, x, y, nLeft, inHeight)
                        gr.FillRectangle(br, x + nLeft + nNewWidth, y, nLeft + 1, inHeight)
                    ElseIf nTop > 0 Then
                        gr.FillRectangle(br, x, y, inWidth, nTop)
                        gr.FillRectangle(br, x, y + nTop + nNewHeight, inWidth, nTop + 1)
                    End If

                    'draw the thumbnail
                    If m_Thumbnails(index).Loaded And Not m_Thumbnails(index).Thumbnail Is Nothing Then
                        gr.DrawImage(m_Thumbnails(index).Thumbnail, x + nLeft, y + nTop, nNewWidth, nNewHeight)
                    Else
                        ' An entry that is loaded but has no bitmap is drawn as a red cross; one
                        ' not yet loaded is a plain filled square.
                        If m_Thumbnails(index).Loaded Then
                            'the item could not be loaded
                            gr.FillRectangle(br, x, y, inWidth, inHeight)
                            gr.DrawLine(Pens.Red, x, y, x + inWidth, y + inHeight)
                            gr.DrawLine(Pens.Red, x, y + inHeight, x + inWidth, y)
                        Else
                            gr.FillRectangle(br, x, y, inWidth, inHeight)
                        End If
                    End If

                    ' Black frame for a selected entry and light gray otherwise; DrawRectangle
                    ' includes the right and bottom edges, so the frame is one pixel larger than
                    ' the cell.
                    If m_Thumbnails(index).Selected Then
                        gr.DrawRectangle(Pens.Black, x, y, inWidth, inHeight)
                    Else
                        gr.DrawRectangle(pn, x, y, inWidth, inHeight)
                    End If

                    pn.Dispose()
                    br.Dispose()
                Catch ex As Exception
                    SendDebug("Error during DrawIcon when drawing areas around the image: " & ex.Message)
                End Try

                If bShowFilenames Then
                    'paint icon label
                    Try
                        Dim fnt As Font
                        If m_Thumbnails(index).Marked Then
                            fnt = New Font("Arial", 8, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            fnt = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                        ' The label is drawn into a 29-pixel-high off-screen bitmap one pixel
                        ' wider than the cell, with a 24-pixel text area, then copied just under
                        ' the frame.
                        Dim oBm As New System.Drawing.Bitmap(inWidth + 1, 29)
                        Dim oGr As Graphics = Graphics.FromImage(oBm)
                        Dim rctBorder As RectangleF
                        Dim rctText As RectangleF
                        Dim RGB As SolidBrush
                        Dim FGB As SolidBrush
                        rctBorder = New RectangleF(0, 0, oBm.Width, oBm.Height)
                        rctText = New RectangleF(0, 0, oBm.Width, oBm.Height - 5)
                        RGB = New SolidBrush(Color.Black)
                        FGB = New SolidBrush(Color.White)
                        oGr.FillRectangle(FGB, rctBorder)
                        ' Drops the last four characters, the dot and the three-letter extension
                        ' of the patterns AddFiles scans. Shorter names throw and are logged.
                        oGr.DrawString(m_Thumbnails(index).File.Substring(0, m_Thumbnails(index).File.Length - 4), fnt, RGB, rctText)
                        gr.DrawImage(oBm, x, y + inHeight + 1)
                        oGr.Dispose()
                        oBm.Dispose()
                        fnt.Dispose()
                    Catch ex As Exception
                        SendDebug("Error during DrawIcon when drawing the icon text: " & ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception
            SendDebug("Error during DrawIcon: " & ex.Message)
        End Try
    End Sub

    Public Sub Save() Implements IThumbnails.Save
        ' Save needs a loader, which only BufferThumbnails creates; without one it shows a message
        ' and returns.
        If m_LoadThread Is Nothing Then
            ShowMessageBox("Save thumbnails - the load thread is not initialized.", vbCritical, "Error")
            Exit Sub
        End If

        'do this in case there is a load thread running instead of closing the program
        'it will look like it is being ignored
        StopLoading()
        m_LoadThread.SaveThumbnails()
    End Sub

    Private m_bError As Boolean = False
    Public ReadOnly Property ErrorOccurred As Boolean Implements IThumbnails.ErrorOccurred
        Get
            Return m_bError
        End Get
    End Property
    Public Sub SendDebug(ByVal szLog As String)
        Try
            Dim oLog As StreamWriter
            ' Appends a timestamped line to Supp3DNet.log, a relative path resolved against the
            ' process's current directory.
            oLog = New StreamWriter("Supp3DNet.log", True)
            oLog.WriteLine(Now.ToShortDateString & " " & Now.ToShortTimeString & " " & szLog)
            oLog.Close()
            ' Set only after a successful write and never cleared in this class, so ErrorOccurred
            ' reports whether any error has been logged since construction.
            m_bError = True
        Catch ex As Exception

        End Try
    End Sub

    'Create a thumbnail list
    Public Sub New()
        ' Starts m_Thumbnails with its one spare slot, so AddFile can write at index 0 and the
        ' Length - 2 loops see no entries.
        ReDim m_Thumbnails(0)
    End Sub

    Private bShowFilenames As Boolean = True
    Public Property ShowFilenames() As Boolean Implements IThumbnails.ShowFilenames
        Get
            ShowFilenames = bShowFilenames
        End Get
        Set(ByVal Param As Boolean)
            bShowFilenames = Param
        End Set
    End Property

    ''' <summary>
    ''' Rotates only the cached preview bitmap in memory by 90 degrees clockwise; the image file is
    ''' untouched. Errors, such as an out-of-range Item, are ignored.
    ''' </summary>
    Public Sub Rotate(ByVal Item As Integer) Implements IThumbnails.Rotate
        Try
            If Not m_Thumbnails(m_FilterList(Item)).Thumbnail Is Nothing Then
                m_Thumbnails(m_FilterList(Item)).Thumbnail.RotateFlip(RotateFlipType.Rotate90FlipNone)
            End If
        Catch e As Exception

        End Try
    End Sub
End Class
