' Declares the Win32 drawing calls, structures and constants this program uses to draw text,
' lines, boxes and fonts on device contexts, and to hit-test polygons. Most of it is P/Invoke into
' gdi32 and user32, passing handles as Integer. GetClientRect, SetParent and LockWindowUpdate are
' instead built over Windows Forms controls found with Control.FromHandle. ExtractIconFromExe
' pulls one icon out of a file through shell32 and returns a managed copy, destroying every native
' icon handle it was given.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Module modAPI
	
	''' <summary>
	''' Same layout as the Win32 POINT, two 32-bit integers, so it can be passed ByRef to MoveToEx,
	''' LPtoDP, DPtoLP and CreatePolygonRgn.
	''' </summary>
	Public Structure POINTAPI
		Dim x As Integer
		Dim y As Integer
	End Structure
	
	'*************************************************************************
	'*************************************************************************
	'* API Declares:
	'*************************************************************************
	'*************************************************************************
	'* Misc constants::
	'*************************************************************************
	Public Const DT_BOTTOM As Short = &H8s
	''' <summary>
	''' Flags for the wFormat argument of DrawText, combined with Or; DT_LEFT and DT_TOP are zero,
	''' so they hold whenever no other horizontal or vertical flag is given.
	''' </summary>
	Public Const DT_CENTER As Short = &H1s
	Public Const DT_EXPANDTABS As Short = &H40s
	Public Const DT_LEFT As Short = &H0s
	Public Const DT_NOCLIP As Short = &H100s
	Public Const DT_NOPREFIX As Short = &H800s
	Public Const DT_RIGHT As Short = &H2s
	Public Const DT_SINGLELINE As Short = &H20s
	Public Const DT_TABSTOP As Short = &H80s
	Public Const DT_TOP As Short = &H0s
	Public Const DT_VCENTER As Short = &H4s
	Public Const DT_WORDBREAK As Short = &H10s
	
	
	'*************************************************************************
	'* Mapping function constants::
	'*************************************************************************
	Public Const MM_ANISOTROPIC As Short = 8
	''' <summary>
	''' Modes for SetMapMode and GetMapMode; LPtoDP and DPtoLP convert points between the logical
	''' units of the current mode and device pixels.
	''' </summary>
	Public Const MM_HIENGLISH As Short = 5
	Public Const MM_HIMETRIC As Short = 3
	Public Const MM_ISOTROPIC As Short = 7
	Public Const MM_LOENGLISH As Short = 4
	Public Const MM_LOMETRIC As Short = 2
	Public Const MM_TWIPS As Short = 6
	Public Const MM_TEXT As Short = 1
	
	'*************************************************************************
	'* Drawing Related Constants:
	'*************************************************************************
	Public Const OPAQUE As Short = 2
	''' <summary>
	''' Values for SetBkMode; TRANSPARENT lets text drawn with DrawText leave the background behind
	''' it untouched.
	''' </summary>
	Public Const TRANSPARENT As Short = 1
	
	'*************************************************************************
	'* Font related Constants::
	'*************************************************************************
	Public Const LF_FACESIZE As Short = 32
	
	''' <summary>
	''' Values for the LOGFONT precision and quality byte fields; a pitch value is combined with Or
	''' with a family value such as FF_DONTCARE to fill lfPitchAndFamily.
	''' </summary>
	Public Const OUT_DEFAULT_PRECIS As Short = 0
	Public Const OUT_STRING_PRECIS As Short = 1
	Public Const OUT_CHARACTER_PRECIS As Short = 2
	Public Const OUT_STROKE_PRECIS As Short = 3
	Public Const OUT_TT_PRECIS As Short = 4
	Public Const OUT_DEVICE_PRECIS As Short = 5
	Public Const OUT_RASTER_PRECIS As Short = 6
	Public Const OUT_TT_ONLY_PRECIS As Short = 7
	
	Public Const DEFAULT_QUALITY As Short = 0
	Public Const DRAFT_QUALITY As Short = 1
	Public Const PROOF_QUALITY As Short = 2
	
	Public Const DEFAULT_PITCH As Short = 0
	Public Const FIXED_PITCH As Short = 1
	Public Const VARIABLE_PITCH As Short = 2
	
	Public Const FF_DONTCARE As Short = 0
	Public Const DEFAULT_CHARSET As Short = 1
	
	''' <summary>
	''' Field order and sizes follow the ANSI LOGFONT that CreateFontIndirectA reads: five 32-bit
	''' integers, then eight single bytes, then the face name.
	''' </summary>
	Public Structure LOGFONT
		Dim lfHeight As Integer
		Dim lfWidth As Integer
		Dim lfEscapement As Integer
		Dim lfOrientation As Integer
		Dim lfWeight As Integer
		Dim lfItalic As Byte
		Dim lfUnderline As Byte
		Dim lfStrikeOut As Byte
		Dim lfCharSet As Byte
		Dim lfOutPrecision As Byte
		Dim lfClipPrecision As Byte
		Dim lfQuality As Byte
		Dim lfPitchAndFamily As Byte
		''' <summary>
		''' A Byte array field is Nothing until Initialize runs; Initialize must be called before
		''' the face name is filled in, and ReDim with LF_FACESIZE gives indices 0 to 32.
		''' </summary>
		<VBFixedArray(LF_FACESIZE)> Dim lfFaceName() As Byte
		
		Public Sub Initialize()
			ReDim lfFaceName(LF_FACESIZE)
		End Sub
	End Structure
	
	''' <summary>
	''' Receives the width (cx) and height (cy) of a string from GetTextExtentPoint32, in logical
	''' units of the current mapping mode.
	''' </summary>
	Public Structure APISize
		Dim cx As Integer
		Dim cy As Integer
	End Structure
	
	
	'*************************************************************************
	'* Line/Border styling constants ( Border around boxes, drawing lines ):
	'*************************************************************************
	Public Const PS_SOLID As Short = 0
	''' <summary>
	''' Pen styles for CreatePen.
	''' </summary>
	Public Const PS_DASH As Short = 1 'Dash
	Public Const PS_DOT As Short = 2 'Dot
	Public Const PS_DASHDOT As Short = 3
	Public Const PS_DASHDOTDOT As Short = 4
	
	''' <summary>
	''' BS_NULL and BS_HOLLOW share the value 1, so either gives a brush that fills nothing.
	''' </summary>
	Public Const BS_NULL As Short = 1 'Transparent... or Hollow
	Public Const BS_HATCHED As Short = 2
	Public Const BS_HOLLOW As Short = 1
	Public Const BS_PATTERN As Short = 3
	Public Const BS_SOLID As Short = 0
	Public Const BS_PATTERN8X8 As Short = 7
	
	Public Structure LOGBRUSH
		Dim lbStyle As Integer
		Dim lbColor As Integer
		Dim lbHatch As Integer
	End Structure
	
	''' <summary>
	''' With SetROP2 set to this mode, each pixel drawn takes the inverse of the pixel under it, so
	''' drawing the same shape a second time restores the picture; GetROP2 reads the mode in force
	''' so it can be put back.
	''' </summary>
	Public Const R2_NOT As Short = 6 'Invert Color
	
	'    Add any random API, used for drawing, here
	
	Public Structure RECT
		Dim Left As Integer
		Dim Top As Integer
		Dim Right As Integer
		Dim Bottom As Integer
	End Structure
		
	''' <summary>Win32's GetClientRect over the window's control (user32 isn't there under Mono).</summary>
	Public Function GetClientRect(ByVal hwnd As IntPtr, ByRef lpRect As RECT) As Integer
		' Left and Top are always 0, so Right and Bottom carry the client width and height; if the
		' handle does not belong to a control in this process, FromHandle returns Nothing and this
		' line throws.
		Dim r As Rectangle = Control.FromHandle(hwnd).ClientRectangle
		lpRect.Left = 0 : lpRect.Top = 0 : lpRect.Right = r.Width : lpRect.Bottom = r.Height
		' A nonzero result stands for success, as the Win32 function reports it.
		Return 1
	End Function
	Public Declare Function GetDC Lib "user32" (ByVal hwnd As IntPtr) As IntPtr
	Public Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Long, ByVal hdc As Long) As Long
	Public Declare Function WindowFromDC Lib "user32" (ByVal hdc As IntPtr) As IntPtr
	''' <summary>Win32's SetParent over the windows' controls: the child (a form stops being top-level; in an MDI client, it becomes an MDI child) moves into the parent.</summary>
	Public Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Integer
		' Both handles must map to controls of this process; otherwise nothing moves and 0 comes
		' back.
		Dim c As Control = Control.FromHandle(hWndChild)
		Dim p As Control = Control.FromHandle(hWndNewParent)
		If c Is Nothing OrElse p Is Nothing Then Return 0
		' A form placed in an MdiClient becomes an MDI child of the form that owns that client
		' instead of a plain child control.
		If TypeOf c Is Form AndAlso TypeOf p Is MdiClient Then
			CType(c, Form).MdiParent = p.FindForm() ' an MDI client holds only MDI children here
			Return 1
		End If
		' A top-level form cannot be given a parent control, so TopLevel is cleared first.
		If TypeOf c Is Form Then CType(c, Form).TopLevel = False
		c.Parent = p
		Return 1
	End Function
	Public Declare Function GetParent Lib "user32" (ByVal hwnd As IntPtr) As IntPtr
	
	''' <summary>Win32's LockWindowUpdate stands for drawing held back while a window is refilled; under Mono (no user32) the window simply draws as it goes.</summary>
	Public Function LockWindowUpdate(ByVal hwndLock As Integer) As Long
		' Does nothing and reports success, so callers that bracket a refill with it run
		' unchanged.
		Return 1
	End Function
	
	Public Declare Function SetMapMode Lib "gdi32" (ByVal hdc As Integer, ByVal nMapMode As Integer) As Integer
	Public Declare Function DrawText Lib "user32"  Alias "DrawTextA"(ByVal hdc As Integer, ByVal lpStr As String, ByVal nCount As Integer, ByRef lpRect As RECT, ByVal wFormat As Integer) As Integer
	Public Declare Function MoveToEx Lib "gdi32" (ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByRef lpPoint As POINTAPI) As Integer
	Public Declare Function LineTo Lib "gdi32" (ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
	Public Declare Function MoveWindow Lib "user32" (ByVal hwnd As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer
	
	Public Declare Function LPtoDP Lib "gdi32" (ByVal hdc As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer
	Public Declare Function SetBkColor Lib "gdi32" (ByVal hdc As Integer, ByVal crColor As Integer) As Integer
	''' <summary>
	''' Builds a font from a filled LOGFONT and returns its GDI handle, which is put into a device
	''' context with SelectObject and freed with DeleteObject.
	''' </summary>
	Public Declare Function CreateFontIndirect Lib "gdi32" Alias "CreateFontIndirectA"(ByRef lpLogFont As LOGFONT) As Integer
	Public Declare Function SelectObject Lib "gdi32" (ByVal hdc As Integer, ByVal hObject As Integer) As Integer
	Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer
	Public Declare Function GetTextExtentPoint32 Lib "gdi32" Alias "GetTextExtentPoint32A"(ByVal hdc As Integer, ByVal lpsz As String, ByVal cbString As Integer, ByRef lpSize As APISize) As Integer
	Public Declare Function CreatePen Lib "gdi32" (ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
	Public Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer
	Public Declare Function RoundRect Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer) As Integer
	Public Declare Function Rectangle Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
	Public Declare Function CreateBrushIndirect Lib "gdi32" (ByRef lpLogBrush As LOGBRUSH) As Integer
	Public Declare Function SetTextColor Lib "gdi32" (ByVal hdc As Integer, ByVal crColor As Integer) As Integer
	Public Declare Function SetBkMode Lib "gdi32" (ByVal hdc As Integer, ByVal nBkMode As Integer) As Integer
	Public Declare Function DPtoLP Lib "gdi32" (ByVal hdc As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer
	Public Declare Function GetROP2 Lib "gdi32" (ByVal hdc As Integer) As Integer
	Public Declare Function SetROP2 Lib "gdi32" (ByVal hdc As Integer, ByVal nDrawMode As Integer) As Integer

	
	''' <summary>
	''' CreatePolygonRgn builds a region from nCount consecutive points, and PtInRegion returns
	''' nonzero when a point lies inside it, which gives a hit test for arbitrary shapes.
	''' </summary>
	Public Declare Function CreatePolygonRgn Lib "gdi32" (ByRef lpPoint As POINTAPI, ByVal nCount As Integer, ByVal nPolyFillMode As Integer) As Integer
	Public Declare Function PtInRegion Lib "gdi32" (ByVal hRgn As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
	Public Declare Function GetMapMode Lib "gdi32" (ByVal hdc As Integer) As Integer
	
	''' <summary>
	''' Returns a new hollow brush handle; once selected, RoundRect and Rectangle draw only the
	''' outline in the current pen and leave the inside untouched, and the caller owns the handle
	''' until DeleteObject.
	''' </summary>
	Public Function CreateTransparentBrush() As Integer
		
		'    Haven't been able to get an outlined box, using rounded-corners,
		'    to draw with a transparent inside... so instead, create a
		'    transparent brush.
		'
		'    Make sure to delete the brush when finished, or ensure that it
		'    is recorded, so that it can be deleted in the Unload() event
		Dim brush As LOGBRUSH
		
		' A BS_NULL brush ignores its color and hatch, so zeros suffice here.
		brush.lbColor = 0
		brush.lbHatch = 0
		brush.lbStyle = BS_NULL
		CreateTransparentBrush = CreateBrushIndirect(brush)
		
	End Function
	
	''' <summary>
	''' The empty bodies are filled in by DllImport; calls go straight to the shell32 export.
	''' </summary>
	<DllImport("shell32.dll", EntryPoint:="ExtractIconEx", CharSet:=CharSet.Auto)> _
	Public Function ExtractIconEx(ByVal szFileName As String, ByVal nIconIndex As Integer, ByVal phiconLarge() As IntPtr, ByVal phiconSmall() As IntPtr, ByVal nIcons As Integer) As Integer
	End Function

	<DllImport("user32.dll", SetLastError:=True)> _
	Public Function DestroyIcon(ByVal hIcon As IntPtr) As Integer
	End Function
	
	
	''' <summary>
	''' Requests exactly one icon at IconIndex; when large is False the two arrays are swapped in
	''' the call, so the requested small icon lands in phiconLarge(0) and the single read below
	''' serves both sizes.
	''' </summary>
	Public Function ExtractIconFromExe(ByVal f As String, ByVal large As Boolean, ByVal IconIndex As Integer) As System.Drawing.Icon
		Dim totalNumberIcons As Integer = 0
        Dim phiconSmall() As IntPtr = New IntPtr() {System.IntPtr.Zero}
        Dim phiconLarge() As IntPtr = New IntPtr() {System.IntPtr.Zero}
		
		Try
			If large = True Then
				' With a single icon asked for, the result is the number of icons actually
				' extracted; 0 leads to Nothing below.
				totalNumberIcons = ExtractIconEx(f, IconIndex, phiconLarge, phiconSmall, 1)
			Else
				totalNumberIcons = ExtractIconEx(f, IconIndex, phiconSmall, phiconLarge, 1)
			End If
			
			If totalNumberIcons > 0 Then
				If Not (phiconLarge(0) = IntPtr.Zero) Then
					' The clone gives the returned Icon its own copy, so it stays usable after the
					' Finally block destroys the native handle it came from.
					Dim Icon1 As System.Drawing.Icon = CType(System.Drawing.Icon.FromHandle(phiconLarge(0)).Clone, System.Drawing.Icon)
					ExtractIconFromExe = Icon1
					'Be sure to release the icon from memory.
					
					
				Else
					ExtractIconFromExe = Nothing
				End If
			Else
				ExtractIconFromExe = Nothing
			End If
			
		Catch ex As Exception
			
			' Any failure reaches the caller as an ApplicationException, with the original
			' exception kept as the inner exception.
			Throw New ApplicationException("Could not extract icon", ex)
		Finally
            ' Runs on success and failure alike; every nonzero handle in both arrays, including
            ' the size that was not requested, is destroyed.
            For Each ptr As IntPtr In phiconLarge
                If Not ptr.Equals(IntPtr.Zero) Then
                    DestroyIcon(ptr)
                End If
            Next
            For Each ptr As IntPtr In phiconSmall
                If Not ptr.Equals(IntPtr.Zero) Then
                    DestroyIcon(ptr)
                End If
            Next
        End Try
    End Function
	
End Module
