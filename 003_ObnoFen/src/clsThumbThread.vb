''' <summary>
''' Builds square thumbnails for a caller-owned array of ThumbStruct entries and saves them to a
''' pair of cache files. The caller passes the array with SetArray and sets Path and ThumbFile
''' before calling Load; because the array is shared by reference, changes to its elements are
''' visible to the caller. Load walks the entries and reports progress and per-entry failures
''' through events. It calls SaveThumbnails when at least one thumbnail was produced and always ends
''' by raising FinishedLoading. SaveThumbnails writes the images back-to-back into a .tbn file and
''' writes one tab-separated line per saved image into a .txt index.
''' </summary>
Class clsThumbThread

    Private m_Thumbnails() As ThumbStruct
    ''' <summary>
    ''' One entry per source file; Loaded and Thumbnail together decide what SaveThumbnails writes,
    ''' and Length receives the byte count of the saved JPEG.
    ''' </summary>
    Public Structure ThumbStruct
        Dim File As String
        Dim Thumbnail As Drawing.Image
        Dim Length As Integer
        Dim Loaded As Boolean
        Dim ErrorLoading As Boolean
        Dim Marked As Boolean
        Dim Selected As Boolean
        Dim FileDate As System.DateTime
    End Structure

    ''' <summary>
    ''' ArrayRef is the index into the shared array; ErrorLoading passes -1 for a failure while
    ''' saving rather than for a single entry.
    ''' </summary>
    Public Event Status(ByVal ArrayRef As Integer)
    Public Event ErrorLoading(ByVal ArrayRef As Integer, ByVal ErrorMessage As String)
    Public Event FinishedLoading()
    Public Event Writing()

    Private m_szThumbFile As String
    Private m_szPath As String
    Private m_bThumbsLoaded As Boolean
    ''' <summary>
    ''' Edge length in pixels used for both width and height, so thumbnails are square whatever the
    ''' source aspect ratio.
    ''' </summary>
    Private m_ThumbSize As Integer = 70

    Public Property ThumbSize() As Integer
        Get
            Return m_ThumbSize
        End Get
        Set(ByVal Value As Integer)
            m_ThumbSize = Value
        End Set
    End Property
    Public Property ThumbsLoaded() As Boolean
        Get
            Return m_bThumbsLoaded
        End Get
        Set(ByVal Value As Boolean)
            m_bThumbsLoaded = Value
        End Set
    End Property
    Public WriteOnly Property Path() As String
        Set(ByVal Value As String)
            m_szPath = Value
        End Set
    End Property
    Public Sub SetArray(ByRef Thumbnails() As ThumbStruct)
        m_Thumbnails = Thumbnails
    End Sub
    Public WriteOnly Property ThumbFile() As String
        Set(ByVal Value As String)
            m_szThumbFile = Value
        End Set
    End Property

    Public Sub Load()

        Dim iPtr As Integer
        Dim oImage As Drawing.Bitmap

        ' An alpha of 1 out of 255 makes this fill almost invisible over the thumbnail.
        Dim MyBrush As New Drawing.SolidBrush(Color.FromArgb(1, Color.White))

        ' Reset so it ends True only if this pass produced at least one thumbnail.
        m_bThumbsLoaded = False

        For iPtr = 0 To m_Thumbnails.Length - 1
            Try
                ' Entries already marked Loaded, and entries with no file name, are skipped.
                If m_Thumbnails(iPtr).Loaded = False Then
                    If m_Thumbnails(iPtr).File <> Nothing Then
                        If m_Thumbnails(iPtr).File.Length > 0 Then
                            ' The file name is appended directly to m_szPath, so Path must end
                            ' with a directory separator.
                            oImage = New Drawing.Bitmap(m_szPath & m_Thumbnails(iPtr).File)
                            Dim Width As Int32 = m_ThumbSize
                            Dim Height As Int32 = m_ThumbSize

                            m_Thumbnails(iPtr).Thumbnail = oImage.GetThumbnailImage(Width, Height, Nothing, Nothing)
                            Dim oGraphics As System.Drawing.Graphics = Drawing.Graphics.FromImage(m_Thumbnails(iPtr).Thumbnail)

                            oGraphics.FillRectangle(MyBrush, 0, 0, _
                                                     m_Thumbnails(iPtr).Thumbnail.Width, _
                                                     m_Thumbnails(iPtr).Thumbnail.Height)
                            oGraphics.Dispose()

                            oImage.Dispose()
                            oImage = Nothing

                            m_bThumbsLoaded = True
                            RaiseEvent Status(iPtr)
                        End If
                    End If
                End If
            Catch ex As Exception
                RaiseEvent ErrorLoading(iPtr, ex.Message)
                ' A failed entry is marked Loaded so later passes do not retry it; its Thumbnail
                ' may still be Nothing, which SaveThumbnails filters out.
                m_Thumbnails(iPtr).Loaded = True
            End Try
        Next
        ' Nothing is written when no new thumbnail was made, which leaves the existing cache files
        ' untouched.
        If m_bThumbsLoaded Then
            RaiseEvent Writing()
            Try
                SaveThumbnails()
            Catch ex As Exception
                RaiseEvent ErrorLoading(-1, ex.Message)
            End Try
        End If
        MyBrush.Dispose()
        RaiseEvent FinishedLoading()
    End Sub

    Public Sub SaveThumbnails()
        Dim iPtr As Integer
        ' When called directly, it writes nothing unless a preceding Load produced a thumbnail.
        If m_bThumbsLoaded = False Then Exit Sub
        Try
            ' Errors from deleting are ignored, so missing cache files are not treated as a
            ' failure.
            Kill(m_szThumbFile & ".tbn")
            Kill(m_szThumbFile & ".txt")
        Catch ex As Exception

        End Try
        Try
            Dim objWriter As New System.IO.StreamWriter(m_szThumbFile & ".tbn")
            Dim textWriter As New System.IO.StreamWriter(m_szThumbFile & ".txt")

            For iPtr = 0 To m_Thumbnails.Length - 1
                If m_Thumbnails(iPtr).Loaded And m_Thumbnails(iPtr).Thumbnail IsNot Nothing Then
                    ' The stream position before and after each save gives the JPEG's byte length;
                    ' for example, images of 2,000 and 1,500 bytes occupy bytes 0 to 1,999 and
                    ' 2,000 to 3,499 of the .tbn file.
                    Dim oLong As Integer = CInt(objWriter.BaseStream.Position)
                    Try
                        m_Thumbnails(iPtr).Thumbnail.Save(objWriter.BaseStream, Imaging.ImageFormat.Jpeg)
                        m_Thumbnails(iPtr).Length = CInt(objWriter.BaseStream.Position - oLong)
                    Catch ex As Exception
                        ' A failed save clears Loaded so that entry is left out of the index.
                        m_Thumbnails(iPtr).Loaded = False
                    End Try
                End If
            Next
            objWriter.Flush()
            objWriter.Close()
            objWriter = Nothing

            ' The index is written in a second pass, once every Length is known, using the same
            ' filter and array order as the image data.
            For iPtr = 0 To m_Thumbnails.Length - 1
                If m_Thumbnails(iPtr).Loaded And m_Thumbnails(iPtr).Thumbnail IsNot Nothing Then
                    ' Each line holds the file name, Marked, Length and FileDate separated by
                    ' tabs; the date text follows the current culture.
                    textWriter.WriteLine(m_Thumbnails(iPtr).File & vbTab & m_Thumbnails(iPtr).Marked.ToString & vbTab & m_Thumbnails(iPtr).Length.ToString & vbTab & m_Thumbnails(iPtr).FileDate.ToString)
                End If
            Next
            textWriter.Flush()
            textWriter.Close()
            textWriter = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
