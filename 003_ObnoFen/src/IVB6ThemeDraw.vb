''' <summary>
''' hDC is an Integer here, while IThumbnails passes it as IntPtr.
''' </summary>
Public Interface IVB6ThemeDraw


    'Draw a grid header
    Sub GridHeader(ByVal hDC As Integer, ByVal CaptionText As String, ByVal X As Integer, ByVal Y As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal TextAlign As Integer)

    'Dispose of things
    Sub Dispose()
	
	
End Interface
