' Draws a scrollable, owner-drawn list grid into an off-screen bitmap and copies it onto a Panel
' or onto the window behind a device context. Rows are kept as tab-separated strings. They are
' added directly with AddRow or read lazily from a recordset or DataView in batches sized to the
' screen. Draw and the key handler pull more rows through CheckReadRecords as the view nears the
' loaded end. SetScroll must run before anything that calls Clear, and SetControl or SetHDC must
' run before binding data, because line height is measured on the bitmap's Graphics. Initialize
' performs these calls in that order.
Imports System.Drawing.Drawing2D

Public Class clsBrowseList
	
	''' <summary>
	''' The column arrays run in parallel and always hold one spare trailing slot, so UBound equals
	''' the number of columns added. AddColumn fills the spare slot and then grows each array by
	''' one.
	''' </summary>
	Private varColumn() As String
	Private varColName() As String
	Private varColFormat() As String
	Private varWidth() As Long
	''' <summary>
	''' Each row is one tab-separated string with one field per entry of varColName, in the same
	''' order. varRowStyle holds the matching index into varStyles, or -1 for the default text
	''' brush.
	''' </summary>
	Private varRows() As String
	Private varRowStyle() As Integer
	Private varStyles() As StyleStruct
	''' <summary>
	''' Pixel height of one row, and also of the header band; CalcLineHeight sets it.
	''' </summary>
	Private varLH As Integer
	''' <summary>
	''' Absolute index into varRows of the selected row, not an offset within the visible window.
	''' </summary>
	Private varCurrent As Integer
	Private varRowsPerScreen As Integer
	''' <summary>
	''' All painting goes to this Graphics over bmp, and RenderBitmapToControl then copies the
	''' finished bitmap to the screen in one step.
	''' </summary>
	Private objGraphics As Graphics = Nothing
	Private bmp As Bitmap = Nothing
	Private objCtl As Panel = Nothing
	Private ptrCtl As IntPtr = Nothing
	''' <summary>
	''' Late-bound scroll bar. Its Value is the index of the first visible row, and its Maximum is
	''' set to the loaded row count by FormatBrowse.
	''' </summary>
	Private objScroll As Object = Nothing
	Private fontHeader As Font = Nothing
	Private brushBack As Brush = Nothing
	Private brushSelBack As Brush = Nothing
	Private brushHeaderBack As Brush = Nothing
	Private fontDetailFont As Font = Nothing
	Private fontSelDetail As Font = Nothing
    Private penGridline As Pen = Nothing
    Private brushDetailText As Brush = Nothing
    Private brushHeaderText As Brush = Nothing
    Private brushSelText As Brush = Nothing
    Private pHeadDarkDark As Pen
    Private pHeadDark As Pen
    Private pHeadLight As Pen
    Private pHeadLightLight As Pen
    Private bUseGridlines As Boolean = False
	Private objDataView As DataView = Nothing
	Private objRS As SolveTia.Recordset = Nothing
	Private varCB As Int64
	Private varCBRV As Integer
	''' <summary>
	''' Index of the next DataView row that ReadRecord will read.
	''' </summary>
	Private iDataViewRec As Integer
	Private objImages As clsImages

	''' <summary>
	''' Values of varMode, which ReadRecordGroup and ReadRecord switch on to pick the data source.
	''' </summary>
	Public Const C_UNBOUND As Integer = 0
	Public Const C_RECORDSET As Integer = 1
	Public Const C_CODEBASE As Integer = 2
	Public Const C_DATAVIEW As Integer = 3

	Private varMode As Integer
	Public Property ImageResourceObj() As clsImages
		Get
			Return objImages
		End Get
		Set(ByVal Value As clsImages)
			objImages = Value
		End Set
	End Property
	Public Property UseGridlines() As Boolean
		Get
			Return bUseGridlines
		End Get
		Set(ByVal Value As Boolean)
			bUseGridlines = Value
		End Set
	End Property

	''' <summary>
	''' With no pen assigned, gridlines reuse the mid-tone header pen, which Dispose releases.
	''' </summary>
	Public Property GridlinePen() As Pen
		Get
			If penGridline Is Nothing Then penGridline = pHeadDark
			Return penGridline
		End Get
		Set(ByVal Value As Pen)
			penGridline = Value
		End Set
	End Property
	Public Property HeaderBackBrush() As Brush
		Get
			' Each brush and font getter below creates its default on first read and keeps it
			' until a setter replaces it.
			If brushHeaderBack Is Nothing Then
				brushHeaderBack = New SolidBrush(Color.FromArgb(235, 234, 219))
            End If
            Return brushHeaderBack
		End Get
		Set(ByVal Value As Brush)
			brushHeaderBack = Value
		End Set
	End Property
	Public Property SelBackBrush() As Brush
		Get
			If brushSelBack Is Nothing Then
                brushSelBack = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
            End If
            Return brushSelBack
		End Get
		Set(ByVal Value As Brush)
			brushSelBack = Value
		End Set
	End Property

	Public Property BackBrush() As Brush
		Get
			If brushBack Is Nothing Then
                brushBack = New SolidBrush(Color.White)
            End If
            Return brushBack
		End Get
		Set(ByVal Value As Brush)
			brushBack = Value
		End Set
	End Property

	Public Property TextBrush() As Brush
		Get
            If brushDetailText Is Nothing Then brushDetailText = New SolidBrush(Color.Black)
            Return brushDetailText
        End Get
		Set(ByVal Value As Brush)
			brushDetailText = Value
		End Set
	End Property

	Public Property HeaderTextBrush() As Brush
		Get
            If brushHeaderText Is Nothing Then brushHeaderText = New SolidBrush(Color.Black)
            Return brushHeaderText
        End Get
		Set(ByVal Value As Brush)
			brushHeaderText = Value
		End Set
	End Property

	Public Property SelTextBrush() As Brush
		Get
            If brushSelText Is Nothing Then brushSelText = New SolidBrush(Color.FromKnownColor(KnownColor.HighlightText))
            Return brushSelText
        End Get
        Set(ByVal value As Brush)
            brushSelText = value
        End Set
    End Property

	Public Property [Font]() As Font
		Get
            If fontDetailFont Is Nothing Then
                fontDetailFont = New Font("Arial", 8.0!, FontStyle.Regular)
            End If
            Return fontDetailFont
		End Get
		Set(ByVal Value As Font)
			fontDetailFont = Value
		End Set
	End Property

	Public Property SelFont() As Font
		Get
			' The first read caches the detail font at that moment, so a later change to Font does
			' not affect SelFont after that read.
			If fontSelDetail Is Nothing Then fontSelDetail = Font
			Return fontSelDetail
		End Get
		Set(ByVal Value As Font)
			fontSelDetail = Value
		End Set
	End Property

	Public Property HeaderFont() As Font
		Get
            If fontHeader Is Nothing Then fontHeader = New Font("Arial", 8.0!, FontStyle.Regular)
            Return fontHeader
        End Get
		Set(ByVal Value As Font)
			fontHeader = Value
		End Set
    End Property

    ''' <summary>
    ''' Fills the spare last slot of each column array and then grows all four arrays by one.
    ''' Columns must be added before a source is bound, because ReadRecord reads exactly the names
    ''' in varColName.
    ''' </summary>
    Public Sub AddColumn(ByVal ColName As String, ByVal ColCaption As String, ByVal ColWidth As Long, Optional ByVal ColFormat As String = "")

        Dim iOfs As Integer = UBound(varColumn)
        varColName(iOfs) = ColName
        varColumn(iOfs) = ColCaption

        ' These four date patterns are stored as "short date", which Draw renders through CDate
        ' and ToShortDateString. Any other format string is kept as given and interpreted in Draw.
        If ColFormat = "mm/dd/yyyy" Or ColFormat = "MM/dd/yyyy" Or ColFormat = "mm/dd/yy" Or ColFormat = "MM/dd/yy" Then
            varColFormat(iOfs) = "short date"
        Else
            varColFormat(iOfs) = ColFormat
        End If

        varWidth(iOfs) = ColWidth
        ReDim Preserve varColName(iOfs + 1)
        ReDim Preserve varColumn(iOfs + 1)
        ReDim Preserve varColFormat(iOfs + 1)
        ReDim Preserve varWidth(iOfs + 1)

    End Sub

	''' <summary>
	''' Uses the same spare-slot scheme as AddColumn. After two calls varRows has three elements, so
	''' UBound is 2, which equals the row count.
	''' </summary>
	Public Sub AddRow(ByVal RowData As String, ByVal Style As Integer)

		Dim iOfs As Integer = UBound(varRows)
		varRows(iOfs) = RowData
		varRowStyle(iOfs) = Style
        ReDim Preserve varRows(iOfs + 1)
        ReDim Preserve varRowStyle(iOfs + 1)

    End Sub

	''' <summary>
	''' Sets the scroll range to the number of loaded rows (50 rows gives Maximum 50) and makes one
	''' page click move by a screenful.
	''' </summary>
	Public Sub FormatBrowse()
		CalcRowsPerScreen()
        If UBound(varRows) > 0 Then
            objScroll.Maximum = UBound(varRows)
        Else
            objScroll.Maximum = 0
        End If
        objScroll.LargeChange = varRowsPerScreen
    End Sub

	Private Sub CalcRowsPerScreen()
		CalcLineHeight()
		' Subtracts one row for the header band. For example, a height of 200 with varLH 20 gives
		' 200/20 - 1 = 9 rows.
		varRowsPerScreen = CInt(ControlHeight() / varLH - 1)
	End Sub

	Private Sub CalcLineHeight()
		' Requires objGraphics, so this fails if neither SetControl nor SetHDC has run. A measured
		' text height of 14 gives varLH 20.
		Dim tsize As SizeF = objGraphics.MeasureString("X", [Font])
		varLH = CInt(tsize.Height + 6)
	End Sub

	Public Sub New()
		' Each array starts with one empty slot, which means zero items under the spare-slot rule.
		ReDim varColName(0)
		ReDim varColFormat(0)
		ReDim varColumn(0)
		ReDim varWidth(0)
		ReDim varRows(0)
		ReDim varStyles(0)
		ReDim varRowStyle(0)
		varMode = C_UNBOUND
		varCurrent = 0
		pHeadDarkDark = New Pen(Color.FromArgb(203, 199, 184))
		pHeadDark = New Pen(Color.FromArgb(214, 210, 194))
		pHeadLight = New Pen(Color.FromArgb(226, 222, 205))
        pHeadLightLight = New Pen(Color.White)
    End Sub

	Public Sub SetScroll(ByVal ScrollObj As Object)
		objScroll = ScrollObj
		objScroll.Maximum = 0
	End Sub
    Public Sub SetControl(ByVal CtlObj As Panel)
        objCtl = CtlObj
        CreateGraphicsObject()
    End Sub

    Public Sub SetHDC(ByVal hDC As IntPtr)
        ptrCtl = hDC
        CreateGraphicsObject()
    End Sub

    ''' <summary>
    ''' The bitmap is fixed at the control's size when it is created, so SetControl or SetHDC must
    ''' be called again after a resize for the whole area to be painted.
    ''' </summary>
    Private Sub CreateGraphicsObject()

        If Not bmp Is Nothing Then
            bmp.Dispose()
            bmp = Nothing
        End If
        bmp = New Bitmap(ControlWidth(), ControlHeight())
        If Not objGraphics Is Nothing Then
            objGraphics.Dispose()
            objGraphics = Nothing
        End If
        objGraphics = Graphics.FromImage(bmp)
    End Sub

    Public Sub Draw()

        ' Without a drawing surface, Draw does nothing.
        If objGraphics Is Nothing Then Return
        Dim iField As Integer
        Dim iOffset As Integer
        Dim iString As Integer
        ' May load more rows before painting, so that the visible window is filled when the user
        ' has scrolled near the loaded end.
        CheckReadRecords()
        Dim tY As Long
        Dim tX As Long
        Dim tRow As Long
        Dim tH As Long = ControlHeight()
        Dim tW As Long = ControlWidth()
        ' Paints the header band: a fill, an outer box, and three bevel lines stacked upward from
        ' the bottom edge.
        objGraphics.FillRectangle(HeaderBackBrush, 0, 0, tW, varLH - 4)
        objGraphics.DrawRectangle(pHeadDarkDark, 0, 0, tW, varLH - 1)
        objGraphics.DrawLine(Pens.Black, 1, varLH - 1, tW - 2, varLH - 1)
        objGraphics.DrawLine(pHeadDarkDark, 1, varLH - 2, tW - 2, varLH - 2)
        objGraphics.DrawLine(pHeadDark, 1, varLH - 3, tW - 2, varLH - 3)
        objGraphics.DrawLine(pHeadLight, 1, varLH - 4, tW - 2, varLH - 4)
        tX = 0
        ' Centres each caption in its column. A column starting at x 100 with width 80 and a
        ' caption 30 wide draws the caption at 100 + 40 - 15 = 125. Columns of zero or negative
        ' width get no header and do not advance tX here.
        For iField = 0 To UBound(varColumn) - 1 Step 1
            If varWidth(iField) > 0 Then
                objGraphics.DrawString(varColumn(iField), HeaderFont, HeaderTextBrush, tX + varWidth(iField) / 2 - objGraphics.MeasureString(varColumn(iField), HeaderFont).Width / 2, tY + 1)
                ' Each column after the first gets a light and a dark separator pair at its left
                ' edge.
                If iField > 0 Then
                    objGraphics.DrawLine(pHeadLightLight, tX + 1, 2, tX + 1, varLH - 6)
                    objGraphics.DrawLine(pHeadDarkDark, tX, 2, tX, varLH - 6)
                End If
                tX = tX + varWidth(iField)
            End If

        Next

		' Detail rows start just below the header, beginning with the record at the scroll
		' position.
		tY = varLH
		tRow = objScroll.Value
		Dim tBK As Brush
		Dim tFX As Brush
		Dim tFT As Font

		' Stops after the last loaded row or once a row starts below the bottom edge, so a partly
		' visible last row is still drawn.
		Do Until tRow > UBound(varRows) - 1 Or tY > tH
            ' The selected row always uses the selection colours. Other rows use the default text
            ' brush when their style is -1, or otherwise a new brush in the style's colour, which
            ' is disposed after the row.
            If tRow = varCurrent Then
                tBK = SelBackBrush
                tFX = SelTextBrush
                tFT = SelFont
            Else
                tBK = BackBrush
                If varRowStyle(CInt(tRow)) = -1 Then
                    tFX = TextBrush
                Else
                    tFX = New SolidBrush(varStyles(varRowStyle(CInt(tRow))).Color)
                End If
                tFT = [Font]
            End If

            ' A 1-based character position, matching InStr and Mid.
            iString = 1

			tX = 0
			iField = 0

            Dim sTextData As String
            ' Splits the row at tabs, one field per column, and stops at the end of the string or
            ' when the columns run out.
            Do Until iString > Len(varRows(CInt(tRow))) Or iField > UBound(varColumn) - 1

                iOffset = InStr(iString, varRows(CInt(tRow)), vbTab)
                ' With no further tab, the field runs to the end of the string.
                If iOffset = 0 Then iOffset = Len(varRows(CInt(tRow))) + 1
                Try

                    If Len(varColFormat(iField)) = 0 Then
                        ' Unformatted text gets one leading space as left padding.
                        sTextData = " " & Mid(varRows(CInt(tRow)), iString, iOffset - iString)
                    Else
                        If varColFormat(iField).StartsWith("Translate:") Then

                            Try
                                'TRANSLATION: We are assuming that the data is DATA|TEXT|DATA|TEXT etc.
                                'so find the data after "Translate:", locate the value in column data.

                                Dim sCurData As String = Mid(varRows(CInt(tRow)), iString, iOffset - iString)
                                ' Searches from position 11, the first character after
                                ' "Translate:". With the format "Translate:A|Apple|B|Banana|" and
                                ' data "B", the match is at 19, the text starts at 21, the next
                                ' "|" is at 27, and the cell shows "Banana". A matched value whose
                                ' text has no "|" after it shows "(not found)".
                                Dim iInStr As Integer = InStr(11, varColFormat(iField), sCurData)
                                If iInStr > 0 Then
                                    iInStr = iInStr + sCurData.Length + 1
                                    Dim iEndInStr As Integer = InStr(iInStr, varColFormat(iField), "|")
                                    If iEndInStr > 0 Then
                                        sTextData = varColFormat(iField).Substring(iInStr - 1, iEndInStr - iInStr)
                                    Else
                                        sTextData = "(not found)"
                                    End If
                                Else
                                    sTextData = "(not found)"
                                End If
                            Catch ex As Exception
                                sTextData = "(error)"
                            End Try
                        ElseIf varColFormat(iField).StartsWith("HourFormat") 'HourFormat="minutes" Decimal Format="###0.00"
                            Dim sTimeData As String
                            sTimeData = Mid(varRows(CInt(tRow)), iString, iOffset - iString)
                            ' Treats the field as minutes, so "90" shows as "1.50". Text that Val
                            ' cannot read becomes 0 and shows "0.00".
                            sTextData = Format(Val(sTimeData) / 60, "###0.00")
                        ElseIf varColFormat(iField) = "short date" Then
                            Try
                                ' A value CDate cannot parse shows as an empty cell.
                                sTextData = CDate(Mid(varRows(CInt(tRow)), iString, iOffset - iString)).ToShortDateString()
                            Catch exa As Exception
                                sTextData = ""
                            End Try
                        Else
                            Try
                                Dim sData As String
                                sData = Mid(varRows(CInt(tRow)), iString, iOffset - iString)

                                Dim sFormat As String
                                sFormat = varColFormat(iField)
                                ' Val turns the text into a number before Format applies the
                                ' column's pattern, so non-numeric text is formatted as 0.
                                sTextData = " " & Format(Val(sData), sFormat)

                            Catch exa As Exception
                                sTextData = "(error)"
                            End Try
                        End If
                    End If
                Catch ex As Exception

                    sTextData = "(error)"

                End Try

                Try
                        ' Fills the whole cell first so that no earlier content shows through.
                        objGraphics.FillRectangle(tBK, tX, tY, varWidth(iField), varLH)

                        ' The marker ".T." draws the checkmark image offset 8 pixels left of the
                        ' cell's centre. ".F." leaves only the background.
                        If sTextData = ".T." Then
                            objGraphics.DrawImageUnscaled(objImages.Image(clsImages.eImage.eImageIconCheckmark), CInt(tX + varWidth(iField) / 2 - 8), CInt(tY))
                        ElseIf sTextData = ".F." Then

                        Else


                            ' The text is clipped to the cell without wrapping, and LineLimit
                            ' shows only lines that fit entirely within the cell height.
                            Dim tSF As StringFormat = New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.LineLimit)
                            Dim tRF As RectangleF = New RectangleF(tX, tY + 2, varWidth(iField), varLH - 4)
                            objGraphics.DrawString(sTextData, tFT, tFX, tRF, tSF)
                        End If
                        If UseGridlines Then
                            ' Vertical gridlines are drawn at the left edge of each cell after the
                            ' first.
                            If iField > 0 Then objGraphics.DrawLine(GridlinePen, tX, tY, tX, tY + varLH)
                        End If
                        tX = tX + varWidth(iField)
                        iField = iField + 1

                        iString = iOffset + 1
                    Catch Ex As Exception
                        ' Still advances to the next column after a failure, so the remaining
                        ' cells stay aligned with their headers.
                        tX = tX + varWidth(iField)
                        iField = iField + 1
                        iString = iOffset + 1

                        ShowMessageBox(Ex.Message, MsgBoxStyle.Critical, "Error while drawing: " + Ex.Message)
                End Try
			Loop
			' The horizontal row separator is drawn whether or not UseGridlines is set.
			objGraphics.DrawLine(GridlinePen, 0, tY + varLH - 1, tW, tY + varLH - 1)
			' Disposes only the per-row style brush created above and never a shared property
			' brush.
			If Not varRowStyle(CInt(tRow)) = -1 And Not tRow = varCurrent Then
				tFX.Dispose()
			End If
            tRow = tRow + 1
            tY = tY + varLH
        Loop
        ' Clears the area below the last drawn row so that rows from an earlier, longer list do
        ' not remain visible.
        If tY < tH Then
            objGraphics.FillRectangle(BackBrush, 0, tY, ControlWidth(), ControlHeight() - tY)
        End If
        RenderBitmapToControl(bmp)
    End Sub


	Public Sub KeyDown(ByVal KeyCode As Integer, ByVal Shift As Integer)
        ' The selected row's offset within the visible window, reset to 0 when the selection is
        ' off screen. Page down uses it to keep the selection at the same screen position.
        Dim tOfs As Integer = varCurrent - objScroll.Value
        If tOfs < 0 Or tOfs > varRowsPerScreen Then tOfs = 0
		' With any modifier pressed, no key moves the selection, but the list is still redrawn.
		If Shift = 0 Then
			Select Case KeyCode

				' Moves the selection one row down. A selection above the view first jumps to the
				' top visible row. The view scrolls by one when the selection passes the bottom
				' row and the scroll bar is not yet at its Maximum.
				Case 40
					KeyCode = 0
                    If varCurrent < objScroll.Value Then
                        varCurrent = CInt(objScroll.Value)
                    Else
                        If varCurrent < UBound(varRows) - 1 Then
                            varCurrent = varCurrent + 1
                            If varCurrent > objScroll.Value + varRowsPerScreen - 1 And objScroll.Value < objScroll.Maximum Then objScroll.Value = objScroll.Value + 1
                        End If
                    End If

				' The reverse of the case above: a selection below the view jumps to the bottom
				' visible row; otherwise the selection moves up one row and the view follows when
				' it passes the top.
				Case 38
					KeyCode = 0
                    If varCurrent > objScroll.Value + varRowsPerScreen - 1 Then
                        varCurrent = CInt(objScroll.Value + varRowsPerScreen - 1)
                    Else
                        If varCurrent > 0 Then
                            varCurrent = varCurrent - 1
                            If varCurrent < objScroll.Value Then objScroll.Value = objScroll.Value - 1
                        End If
                    End If

				' Loads more rows first, then jumps one screen down. If that would pass the loaded
				' count, the last row is selected instead. The scroll value becomes current minus
				' tOfs. For example, with current 12, 9 rows per screen, scroll 10 and Maximum 50,
				' the selection becomes 21 and the scroll becomes 19.
				Case 34
					KeyCode = 0

                    CheckReadRecords()
                    Dim iOfs As Long
                    If varCurrent + varRowsPerScreen > objScroll.Maximum Then
                        varCurrent = UBound(varRows) - 1
                        iOfs = varCurrent - tOfs
                        If iOfs < 0 Then
                            If objScroll.Value <> varCurrent Then objScroll.Value = varCurrent
                        Else
                            If objScroll.Value <> iOfs Then objScroll.Value = iOfs
                        End If
                    Else
                        varCurrent = varCurrent + varRowsPerScreen
                        iOfs = varCurrent - tOfs
                        If iOfs < 0 Then
                            If objScroll.Value <> varCurrent Then objScroll.Value = varCurrent
                        Else
                            If objScroll.Value <> iOfs Then objScroll.Value = iOfs
                        End If
                    End If

                Case 33 'PAGEUP

                    KeyCode = 0
                    ' Moves back one screen and puts the selection on the top row, or goes to row
                    ' 0 when fewer than a screen of rows lie above.
                    If varCurrent - varRowsPerScreen < 0 Then
                        varCurrent = 0
                        If objScroll.Value <> 0 Then objScroll.Value = 0
                    Else
                        varCurrent = varCurrent - varRowsPerScreen
                        objScroll.Value = varCurrent
                    End If
            End Select
		End If
		Draw()
	End Sub

	Public Sub MouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal X As Single, ByVal Y As Single)

		Dim tRow As Long
		' The first line band is the header. With Y 45 and varLH 20, Int(2.25) - 1 gives 1, the
		' second visible row. Clicks on the header give -1 and are ignored.
		tRow = CLng(Int(Y / varLH) - 1)
		If tRow >= 0 And tRow < varRowsPerScreen Then
            Dim tRecNo As Long = objScroll.Value + tRow
            ' Clicks below the last loaded row leave the selection unchanged.
            If tRecNo < UBound(varRows) Then
                varCurrent = CInt(tRecNo)
                Draw()
            End If
        End If

	End Sub


	Public Property CodeBaseTable() As Int64
		Get
			Return varCB
		End Get
		Set(ByVal Value As Int64)
			' Switching to this source clears the rows, resets the read flag, and then loads the
			' first batch.
			varCB = Value
			varCBRV = 0
			varMode = C_CODEBASE
			Clear()
			CalcRowsPerScreen()
			ReadRecordGroup()
			FormatBrowse()
		End Set
	End Property


    Public Property DataView() As DataView
        Get
            Return Me.objDataView
        End Get
        Set(ByVal Value As DataView)
            Me.objDataView = Value
            ' Restarts reading at the first DataView row. Clear touches the scroll bar, so
            ' SetScroll must have run.
            iDataViewRec = 0
            Clear()
            ' Assigning Nothing only clears the list and leaves varMode unchanged.
            If Me.objDataView Is Nothing = True Then Return
            varMode = C_DATAVIEW

            'improvement: set the column name automatically:
            'just in case column names are empty:

            If UBound(Me.varColumn) > 0 Then
                Dim i As Integer
                ' Any blank column name takes the name of the table column at the same position,
                ' so columns added with empty names still bind by position.
                For i = 0 To UBound(Me.varColName) - 1
                    
                    If Len(Me.varColName(i)) = 0 Then
                        If i < Me.objDataView.Table.Columns.Count Then
                            Me.varColName(i) = Me.objDataView.Table.Columns(i).ColumnName
                        End If
                    End If
                Next
            End If

            CalcRowsPerScreen()
            Me.ReadRecordGroup()
            Me.FormatBrowse()
        End Set
    End Property

    Public Property DataSource() As SolveTia.Recordset
        Get
            Return objRS
        End Get
        Set(ByVal Value As SolveTia.Recordset)

            objRS = Value
            Clear()
            ' A missing or closed recordset leaves the list empty and the mode unchanged.
            If objRS Is Nothing = True Then Return

            If objRS.State = SolveTia.ADODB_DotNet.ObjectStateEnum.adStateClosed Then
                Return
            End If
            varMode = C_RECORDSET

            'improvement: set the column name automatically:
            'just in case column names are empty:

            If UBound(Me.varColumn) > 0 Then
                Dim i As Integer
                ' Blank column names take the recordset field name at the same position.
                For i = 0 To UBound(Me.varColName) - 1
                    If Len(Me.varColName(i)) = 0 And i < Me.objRS.Fields.Count Then
                        Me.varColName(i) = Me.objRS.Fields(i).Name
                    End If
                Next
            End If

            CalcRowsPerScreen()
            ReadRecordGroup()

            FormatBrowse()

        End Set
    End Property

    Public Sub Clear()
        ReDim varRows(0)
        ReDim varRowStyle(0)
        varCurrent = 0
        ' Also resets the scroll bar, which must already be set through SetScroll.
        objScroll.Value = 0
    End Sub

    Private Sub CheckReadRecords()
        Try
            ' Fires when the top visible row is within one screen of the loaded end. With 20 rows
            ' loaded and 9 per screen, any scroll value of 11 or more triggers it. Once the scroll
            ' value is past 500, every remaining row is loaded at once rather than in batches.
            If objScroll.Value >= UBound(varRows) - varRowsPerScreen Then
                If objScroll.value > 500 Then
                    Fill()
                Else
                    ReadRecordGroup()
                End If

            End If
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads rows until the DataView counter reaches its Count or the recordset reaches EOF, then
    ''' resets the scroll range to the new total.
    ''' </summary>
    Public Sub Fill()
        If Me.objDataView Is Nothing = False Then
            Do While iDataViewRec < Me.objDataView.Count
                ReadRecord()
            Loop
        End If
        If Not objRS Is Nothing Then
            If Not objRS.EOF Then
                Do While Not objRS.EOF
                    ReadRecord()
                Loop
            End If
        End If
        Me.FormatBrowse()
    End Sub

    Private Sub ReadRecordGroup()
        Try
            Dim iRec As Integer
            Select Case varMode
                Case C_RECORDSET
                    If objRS Is Nothing = False Then
                        If Not objRS.EOF Then

                            ' Each batch is two screens plus two rows; 9 rows per screen gives 20
                            ' reads. ReadRecord adds nothing once the source is exhausted, so any
                            ' surplus iterations are harmless.
                            For iRec = 1 To varRowsPerScreen * 2 + 2
                                ReadRecord()
                            Next

                        End If
                    End If

                Case C_DATAVIEW
                    If Me.objDataView Is Nothing = False Then
                        If iDataViewRec < Me.objDataView.Count Then

                            For iRec = 1 To varRowsPerScreen * 2 + 2
                                ReadRecord()
                            Next

                        End If
                    End If

                Case C_CODEBASE
                    If varCB Then
                        If varCBRV = 0 Then
                            For iRec = 1 To varRowsPerScreen * 2 + 2
                                ReadRecord()
                            Next
                        End If
                    End If
            End Select
            FormatBrowse()
        Catch e As Exception
            ' Errors are only written to debug output, and the rows read before the failure are
            ' kept.
            Debug.WriteLine("EXCEPTION! clsBrowseList.ReadRecordGroup:" + e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one line with a tab after every field, so three columns give
    ''' "a&lt;tab&gt;b&lt;tab&gt;c&lt;tab&gt;". Draw and ColValue both split lines in that format.
    ''' </summary>
    Private Sub ReadRecord()

        Dim iField As Integer
        Dim sRow As String
        Dim iStyle As Integer = -1
        Dim sb As New System.Text.StringBuilder

    Select Case varMode

        Case C_RECORDSET
            If Not objRS Is Nothing Then
                If Not objRS.EOF Then
                    sb.Length = 0
                    For iField = 0 To UBound(varColName) - 1
                        If Not objRS.Fields(varColName(iField)).Value Is Nothing Then
                            Try
                                ' Tabs inside values are removed so that they cannot split a
                                ' field. A value whose conversion throws becomes an empty field,
                                ' but its tab is still written.
                                sb.Append(objRS.Fields(varColName(iField)).Value.ToString().Replace(vbTab, ""))
                            Catch ex As Exception
                            End Try
                        End If
                        sb.Append(vbTab)
                    Next
                    ' The first style, in the order the styles were added, whose field value
                    ' matches as a string sets the row colour. With no match the style stays -1.
                    If UBound(varStyles) > 0 Then
                        For iField = 0 To UBound(varStyles) - 1
                            If CStr(objRS.Fields(varStyles(iField).field).Value) = varStyles(iField).Value Then
                                iStyle = iField
                                Exit For
                            End If
                        Next
                    End If
                    sRow = sb.ToString()
                    Me.AddRow(sRow, iStyle)
                    ' Advances the cursor only after the row is stored, so the next call reads the
                    ' following record.
                    objRS.MoveNext()
                End If
            End If
        Case C_DATAVIEW
            If Me.objDataView Is Nothing = False Then
                If Me.iDataViewRec < Me.objDataView.Count Then
                    ' iDataViewRec walks the view in its sorted and filtered order. Looking up a
                    ' column name the table lacks throws here, which ends the current batch in
                    ' ReadRecordGroup.
                    Dim currentRow As DataRow = Me.objDataView.Item(iDataViewRec).Row
                    sb.Length = 0
                    For iField = 0 To UBound(varColName) - 1
                        'NOTE: We accept only them columnNames that we know they exist in dataset:

                        If Not CObj(currentRow(varColName(iField))) Is Nothing Then
                            Try
                                sb.Append(currentRow(varColName(iField).ToString()))
                            Catch ex As Exception
                            End Try
                        End If
                        sb.Append(vbTab)
                    Next
                    If UBound(varStyles) > 0 Then
                        For iField = 0 To UBound(varStyles) - 1
                            If CStr(currentRow(varStyles(iField).field)) = varStyles(iField).Value Then
                                iStyle = iField
                                Exit For
                            End If
                        Next
                    End If
                    sRow = sb.ToString()
                    Me.AddRow(sRow, iStyle)
                    ' Increments the counter that Fill, ReadRecordGroup and CheckReadRecords use
                    ' to know how far reading has got.
                    iDataViewRec += 1
                End If
            End If

        Case C_CODEBASE

    End Select

  End Sub

  ''' <summary>
  ''' Matches column names without regard to case and returns that field of the selected row. An
  ''' unknown name or any error gives "".
  ''' </summary>
  Public Function ColByName(ByVal ColName As String) As String
    Try
      ColByName = ""
      Dim iCol As Integer
      For iCol = 0 To UBound(varColName) - 1
        If UCase(varColName(iCol)) = UCase(ColName) Then
          ColByName = ColValue(iCol)
          Exit Function
        End If
      Next
    Catch e As Exception
      ColByName = ""
      Err.Number = 0
    End Try
  End Function

  ''' <summary>
  ''' Walks the tab-separated fields of the selected row; col is 0-based. For the row
  ''' "7&lt;tab&gt;Smith&lt;tab&gt;", col 1 gives "Smith". An index past the last field, or a
  ''' selection outside the loaded rows, gives "".
  ''' </summary>
  Public Function ColValue(ByVal col As Integer) As String

    ColValue = ""
    If varCurrent >= 0 And varCurrent < UBound(varRows) Then
      Dim iString As Integer
      Dim iOfs As Integer
      Dim sRow As String = varRows(varCurrent)
      Dim iCol As Integer = 0
      iString = 1
      Do Until iString > Len(sRow)
        iOfs = InStr(iString, sRow, vbTab)
        If iOfs = 0 Then iOfs = Len(sRow) + 1
        If iCol = col Then
          ColValue = Mid(sRow, iString, iOfs - iString)
          Exit Function
        End If
        iCol = iCol + 1
        iString = iOfs + 1
      Loop

    End If

  End Function

  Public Property ListIndex() As Int64
    Get
      ListIndex = varCurrent
    End Get

    Set(ByVal Value As Int64)
      ' Values outside the loaded rows are ignored. The setter neither scrolls nor redraws.
      If Value >= 0 And Value < UBound(varRows) Then
        varCurrent = CInt(Value)
      End If
    End Set

  End Property
  Public ReadOnly Property ListCount() As Int64
    Get
      ' Counts only rows loaded so far, which can be fewer than the source holds because reading
      ' is lazy.
      Return UBound(varRows)
    End Get

  End Property

  ''' <summary>
  ''' Widens the last column to fill the control. Widths 100 and 80 in a 400-pixel control give the
  ''' last column 220, or 219 with gridlines so that the final line stays inside.
  ''' </summary>
  Public Sub ExtendRightColumn()
    If UBound(varColumn) > 0 Then
      Dim iCol As Integer
      Dim lOfs As Long
      lOfs = 0
      For iCol = 0 To UBound(varColumn) - 2
        lOfs = lOfs + varWidth(iCol)
      Next
      varWidth(UBound(varColumn) - 1) = ControlWidth() - lOfs
      If Me.UseGridlines = True Then
        varWidth(UBound(varColumn) - 1) = varWidth(UBound(varColumn) - 1) - 1
      End If

    End If
  End Sub


  ''' <summary>
  ''' Rows whose field value, as a string, equals FieldValue are drawn in Color. Styles are tested
  ''' in the order added, and the first match wins.
  ''' </summary>
  Public Sub AddStyle(ByVal Color As Color, ByVal field As String, ByVal FieldValue As String)
    Dim iOfs As Integer = UBound(varStyles)
    varStyles(iOfs).Color = Color
    varStyles(iOfs).field = field
    varStyles(iOfs).Value = FieldValue
    iOfs = iOfs + 1
    ReDim Preserve varStyles(iOfs)
  End Sub
    Private Structure StyleStruct
        Dim Color As Color
        Dim field As String
        Dim Value As String
    End Structure
    ''' <summary>
    ''' Disposes the bitmap, its Graphics and the four header pens. The default gridline pen is one
    ''' of those header pens. Other brushes and fonts are only released, since callers may have
    ''' supplied them through the setters. After this call Draw returns at once.
    ''' </summary>
    Public Sub Dispose()
        If objGraphics IsNot Nothing Then
            objGraphics.Dispose()
            objGraphics = Nothing
        End If
        If bmp IsNot Nothing Then
            bmp.Dispose()
            bmp = Nothing
        End If
        objScroll = Nothing
        objCtl = Nothing
        penGridline = Nothing
        brushSelBack = Nothing
        fontDetailFont = Nothing
        fontHeader = Nothing
        brushBack = Nothing
        brushHeaderBack = Nothing
        brushDetailText = Nothing
        brushHeaderText = Nothing
        brushSelText = Nothing
        fontSelDetail = Nothing

        pHeadDarkDark.Dispose()
        pHeadDark.Dispose()
        pHeadLight.Dispose()
        pHeadLightLight.Dispose()


    End Sub

    ''' <summary>
    ''' The order matters: the scroll bar must be set before DataSource calls Clear, and the control
    ''' must be set before line height is measured. ExtendRightColumn uses columns added before this
    ''' call. With no table, FormatBrowse still computes rows per screen and the scroll range.
    ''' </summary>
    Public Sub Initialize(ByRef scroll As VScrollBar, ByRef ctl As Panel, Optional ByRef tbl As SolveTia.Recordset = Nothing)
        SetScroll(scroll)
        SetControl(ctl)
        DataSource = tbl
        FormatBrowse()
        ExtendRightColumn()
    End Sub

    ''' <summary>
    ''' Uses the Panel's size when one is set. Otherwise it finds the window that owns the device
    ''' context and returns the bottom of its client rectangle.
    ''' </summary>
    Private Function ControlHeight() As Integer
        If objCtl IsNot Nothing Then

            Return objCtl.Size.Height

        Else
            Dim thWnd As IntPtr = WindowFromDC(ptrCtl)
			Dim tRect As RECT
			GetClientRect(thWnd, tRect)
			Return tRect.Bottom
		End If
	End Function

    Private Function ControlWidth() As Integer
        If objCtl IsNot Nothing Then

            Return objCtl.Size.Width

        Else
            Dim thWnd As IntPtr = WindowFromDC(ptrCtl)
            Dim tRect As RECT
            GetClientRect(thWnd, tRect)
            Return tRect.Right
        End If
    End Function

    ''' <summary>
    ''' Copies the finished bitmap to the origin through a temporary Graphics that is disposed on
    ''' every call.
    ''' </summary>
    Private Sub RenderBitmapToControl(ByRef bmp As Bitmap)

        If objCtl IsNot Nothing Then
            Dim tempGFX As Graphics = objCtl.CreateGraphics
            tempGFX.DrawImage(bmp, 0, 0)
            tempGFX.Dispose()
        Else
            Dim tempGFX As Graphics = Graphics.FromHdc(ptrCtl)
            tempGFX.DrawImage(bmp, 0, 0)
            tempGFX.Dispose()
        End If

    End Sub
End Class
