''' <summary>
''' Thumbnail list. Selected, Marked, Loaded and ErrorLoading take an Integer item index. Loading
''' runs in the background through BufferThumbnails and is tracked by Loading and ended by
''' StopLoading. The Draw methods paint to a device context handle passed as IntPtr.
''' </summary>
Public Interface IThumbnails


    'Thumbnail size property
    Property ThumbSize() As Integer
	
	'Total show (not filtered out) thumbnails?
    ReadOnly Property ItemCount() As Integer
	
    'Selected
    Property Selected(ByVal Item As Integer) As Boolean

    'Marked
    Property Marked(ByVal Item As Integer) As Boolean

    'Select files or remove them matching those the same as the given file
    Sub MarkByFile(ByVal File As String)
    ''' <summary>
    ''' MarkByFile and SelectByFile act on every item matching the given file, not on a single
    ''' index.
    ''' </summary>
    Sub SelectByFile(ByVal File As String)

    'Is the file loaded
    ReadOnly Property Loaded(ByVal Item As Integer) As Boolean

    'Has a error occured while loading the file, and is it unrecoverable?
	ReadOnly Property ErrorLoading(ByVal item As Integer) As Boolean

    'Filter by date
    Property FilterDateBegin() As Date
	
    'Filter by files that are not marked
	Property FilterNoMarked() As Boolean	
	
    'Temp path on disk to use for these files
    Property TempPath() As String

    ''' <summary>
    ''' Busy loading?
    ''' </summary>
    ReadOnly Property Loading() As Boolean

    ''' <summary>
    ''' Add files from the given path recursively.  Can include wildcards.
    ''' </summary>
    ''' <param name="Path"></param>
    Sub AddFiles(ByVal Path As String)
	
    'Add a file
    Sub AddFile(ByVal File As String)

	'Reload and refilter according to filters
	Sub FilterList()

    'Clears the entire list
    Sub Clear()

    'Disposes of the object
    Sub Dispose()

    'Buffers the thumbnails in the background
    Sub BufferThumbnails()

    'Stops loading of thumbnails
    Sub StopLoading()

    'Draw the image in a cell
    Sub DrawFileImageHdc(ByVal Index As Integer, ByRef hdc As System.IntPtr, ByVal x As Integer, ByVal width As Integer, ByVal height As Integer)

    'Draw the image in a cell, as all panes
    Sub DrawFileImagePaneHdc(ByRef hdc As System.IntPtr, ByVal x As Integer, ByVal width As Integer, ByVal height As Integer)

    'Draw the single file grid in the specified section
    Sub DrawSingleFileHdc(ByVal index As Integer, ByRef hdc As System.IntPtr, ByVal y As Integer, ByVal width As Integer)
	
	''' <summary>
	''' hDC is passed ByRef as IntPtr like the other Draw methods, and x and y place the icon.
	''' </summary>
	Sub DrawSingleIconHdc(ByVal index As Integer, ByRef hDC As System.IntPtr, ByVal x As Integer, ByVal y As Integer)
	
    'Save data
	Sub Save()
	
    'Is there an error occurring while loading the initial file
	ReadOnly Property ErrorOccurred() As Boolean
	
    'Show the filenames in the view
	Property ShowFilenames() As Boolean
	
    'Rotates the image 90 degrees to the left.
	Sub Rotate(ByVal Item As Integer)
End Interface
