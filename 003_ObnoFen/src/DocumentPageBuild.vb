' Records drawing calls onto a current DocumentPage, closes pages into an ordered list with
' NewPage, and sends the closed pages to a PDF file, to a printer through a C1PrintDocument, or to
' a printer directly through System.Drawing.Printing events. SplitDocument can run after a tall
' page has been drawn to push whatever overflows the page height onto further pages, repeating the
' header band on each. Every output path draws each page in pixel units through DocumentPage.Draw.
' SelectPrinter fills the printer settings used by PrintDocument and, when no name is given, by
' PrintDocumentDirect, and it also sets C1's shared measurement device.
Imports SolveTia.ClassMember
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Collections.Generic
Imports System.Windows.Forms


Public Class DocumentPageBuild
    Implements IDocumentPageBuild

    ''' <summary>
    ''' Counts pages already sent during direct printing; PrintPage uses it as the 1-based number of
    ''' the page to draw.
    ''' </summary>
    Private m_PageCount As Integer = 0
    Private m_Pages As New List(Of DocumentPage)
    ''' <summary>
    ''' The page that the Draw methods add to; it is not part of m_Pages until NewPage moves it
    ''' there.
    ''' </summary>
    Private m_Page As New DocumentPage
    Private m_Printing As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so the EndPrint, PrintPage and QueryPageSettings handlers below run for
    ''' whichever PrintDocument is assigned here.
    ''' </summary>
    Private WithEvents m_Print As System.Drawing.Printing.PrintDocument
    Private m_Landscape As Boolean = False
    Private m_PageNumber As Integer = 0
    ''' <summary>
    ''' Used by SelectPrinter, PrintDocument, PrintDocumentDirect, DeviceName and
    ''' PrinterSettingsObject, so a change made through any of them affects later printing.
    ''' </summary>
    Private m_PrinterSettings As New PrinterSettings
    ''' <summary>
    ''' Holds the message of the last exception caught by PrintPDF or PrintDocument; it is only set
    ''' on failure, so an older message stays after a later success.
    ''' </summary>
    Private m_Err As String = ""

    Public Function ErrorDescription() As String Implements IDocumentPageBuild.ErrorDescription
        Return m_Err
    End Function


    'Split a document to the next page
    Public Sub SplitDocument(ByVal HeaderPosition As Integer, ByVal PageHeight As Integer) Implements IDocumentPageBuild.SplitDocument
        ' Each pass closes one page and moves the overflow onto a new current page; the loop stops
        ' once a pass finds nothing ending past PageHeight.
        Do While SplitPage(HeaderPosition, PageHeight)
        Loop
    End Sub

    ''' <summary>
    ''' Works on the current page: finds objects starting at or below HeaderPosition that end past
    ''' PageHeight, closes the page, and builds a new current page from the header objects plus the
    ''' overflowing ones shifted up. Example with HeaderPosition 100 and PageHeight 1000: an object
    ''' at top 950 with height 100 ends at 1050, so AdjustTop is 950 and every overflowing object is
    ''' shifted up by 850, putting that one at 100; an object at 1200 lands at 350. Returns True
    ''' when it split.
    ''' </summary>
    Private Function SplitPage(ByVal HeaderPosition As Integer, ByVal PageHeight As Integer) As Boolean

        Dim AdjustPage As Boolean = False
        Dim iTop As Integer = 0
        Dim iHeight As Integer = 0
        Dim AdjustTop As Integer = 0

        For Each obj In m_Page.Objects
            ReturnYAndHeight(obj, iTop, iHeight)
            ' Objects above HeaderPosition form the header and never trigger a split.
            If iTop >= HeaderPosition Then
                If (iTop + iHeight) > PageHeight Then
                    ' An AdjustTop of 0 means none found yet, so the first overflowing object sets
                    ' it and later ones only lower it; the smallest top decides the shift for all.
                    If iTop < AdjustTop Or AdjustTop = 0 Then
                        AdjustTop = iTop
                    End If
                    AdjustPage = True
                End If
            End If
        Next

        If AdjustPage Then
            Dim AdjustUpAmount As Integer
            AdjustUpAmount = (AdjustTop - HeaderPosition) 'Pixels
            Dim pg As DocumentPage

            ' NewPage pushes the current page onto m_Pages and starts an empty one, so pg below is
            ' the page just closed and m_Page is the fresh page.
            NewPage()
            pg = m_Pages(m_Pages.Count - 1)

            'Move things on different pages to the newpage
            For Each obj In pg.Objects
                ReturnYAndHeight(obj, iTop, iHeight)
                ' Header objects are copied so they repeat on the new page, and overflowing
                ' objects are copied so they can be moved up; an object matching both tests is
                ' added once.
                If iTop < HeaderPosition Or (iTop + iHeight) > PageHeight Then
                    m_Page.Objects.Add(obj)
                End If
            Next

            'Delete the objects not allowed on the first page
            For i As Integer = pg.Objects.Count - 1 To 0 Step -1
                ' Walks backwards so RemoveAt does not shift the indices still to be visited;
                ' header objects stay on the closed page.
                Dim obj As Object = pg.Objects(i)
                ReturnYAndHeight(obj, iTop, iHeight)
                If (iTop + iHeight) > PageHeight Then
                    'delete
                    pg.Objects.RemoveAt(i)
                End If
            Next

            For Each obj In m_Page.Objects
                ReturnYAndHeight(obj, iTop, iHeight)
                ' Only the overflow is shifted, and header objects copied in keep their positions.
                ' Anything still ending past PageHeight after the shift is handled by the next
                ' pass of SplitDocument.
                If (iTop + iHeight) > PageHeight Then
                    MoveObjectUpByN(obj, AdjustUpAmount)
                End If
            Next

        End If

        Return AdjustPage

    End Function

    ''' <summary>
    ''' Subtracts AdjustUpAmount from each vertical coordinate of the recognised object types; a
    ''' line has both ends moved, and other types are left as they are.
    ''' </summary>
    Private Sub MoveObjectUpByN(ByRef obj As Object, ByVal AdjustUpAmount As Integer)
        If TypeOf obj Is DocumentPage.ImageObjectStruct Then
            Dim objImage As DocumentPage.ImageObjectStruct = CType(obj, DocumentPage.ImageObjectStruct)
            objImage.Top = objImage.Top - AdjustUpAmount
        ElseIf TypeOf obj Is DocumentPage.BarcodeObjectStruct Then
            Dim objBarcode As DocumentPage.BarcodeObjectStruct = CType(obj, DocumentPage.BarcodeObjectStruct)
            objBarcode.Y = objBarcode.Y - AdjustUpAmount
        ElseIf TypeOf obj Is DocumentPage.LineObjectStruct Then
            Dim objLine As DocumentPage.LineObjectStruct = CType(obj, DocumentPage.LineObjectStruct)
            objLine.y = objLine.y - AdjustUpAmount
            objLine.Y2 = objLine.Y2 - AdjustUpAmount
        ElseIf TypeOf obj Is DocumentPage.RectObjectStruct Then
            Dim objRect As DocumentPage.RectObjectStruct = CType(obj, DocumentPage.RectObjectStruct)
            objRect.y = objRect.y - AdjustUpAmount
        ElseIf TypeOf obj Is DocumentPage.TextObjectStruct Then
            Dim objText As DocumentPage.TextObjectStruct = CType(obj, DocumentPage.TextObjectStruct)
            objText.Top = objText.Top - AdjustUpAmount
        End If
    End Sub

    ''' <summary>
    ''' Gives the vertical extent SplitPage tests against. A line is normalised so iTop is its upper
    ''' end and iHeight the distance between its ends, 0 for a horizontal line; for an unrecognised
    ''' type, iTop and iHeight keep the values passed in.
    ''' </summary>
    Private Sub ReturnYAndHeight(ByRef obj As Object, ByRef iTop As Integer, ByRef iHeight As Integer)
        'Return the top position and the height of each of the objects in pixels
        If TypeOf obj Is DocumentPage.ImageObjectStruct Then
            Dim objImage As DocumentPage.ImageObjectStruct = CType(obj, DocumentPage.ImageObjectStruct)
            iTop = objImage.Top
            iHeight = objImage.height
        ElseIf TypeOf obj Is DocumentPage.BarcodeObjectStruct Then
            Dim objBarcode As DocumentPage.BarcodeObjectStruct = CType(obj, DocumentPage.BarcodeObjectStruct)
            iTop = objBarcode.Y
            iHeight = objBarcode.H
        ElseIf TypeOf obj Is DocumentPage.LineObjectStruct Then
            Dim objLine As DocumentPage.LineObjectStruct = CType(obj, DocumentPage.LineObjectStruct)
            If objLine.y < objLine.Y2 Then
                iTop = objLine.y
                iHeight = (objLine.Y2 - objLine.y)
            ElseIf objLine.y > objLine.Y2 Then
                iTop = objLine.Y2
                iHeight = (objLine.y - objLine.Y2)
            Else
                iTop = objLine.y
                iHeight = 0
            End If
        ElseIf TypeOf obj Is DocumentPage.RectObjectStruct Then
            Dim objRect As DocumentPage.RectObjectStruct = CType(obj, DocumentPage.RectObjectStruct)
            iTop = objRect.y
            iHeight = objRect.height
        ElseIf TypeOf obj Is DocumentPage.TextObjectStruct Then
            Dim objText As DocumentPage.TextObjectStruct = CType(obj, DocumentPage.TextObjectStruct)
            iTop = objText.Top
            iHeight = objText.height
        End If

    End Sub

    ''' <summary>
    ''' The Draw methods forward their arguments unchanged to the current page.
    ''' </summary>
    Public Sub DrawImage(ByRef ImageObj As System.Drawing.Image, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single, ByRef trimLeft As Single, ByRef trimTop As Single, ByRef trimWidth As Single, ByRef trimHeight As Single) Implements IDocumentPageBuild.DrawImage
        m_Page.DrawImage(ImageObj, Left, Top, width, height, trimLeft, trimTop, trimWidth, trimHeight)
    End Sub

    Public Sub DrawLine(ByRef Clr As Integer, ByRef x As Single, ByRef y As Single, ByRef X2 As Single, ByRef Y2 As Single, ByRef width As Single) Implements IDocumentPageBuild.DrawLine
        m_Page.DrawLine(Clr, x, y, X2, Y2, width)
    End Sub

    Public Sub DrawRectangle(ByRef BorderClr As Integer, ByRef BackClr As Integer, ByRef x As Single, ByRef y As Single, ByRef width As Single, ByRef height As Single, ByRef LineWidth As Single, ByRef IncludeFrame As Boolean) Implements IDocumentPageBuild.DrawRectangle
        m_Page.DrawRectangle(BorderClr, BackClr, x, y, width, height, LineWidth, IncludeFrame)
    End Sub

    Public Sub DrawRoundRectangle(ByRef BorderClr As Integer, ByRef BackClr As Integer, ByRef x As Single, ByRef y As Single, ByRef width As Single, ByRef height As Single, ByRef LineWidth As Single) Implements IDocumentPageBuild.DrawRoundRectangle
        m_Page.DrawRoundRectangle(BorderClr, BackClr, x, y, width, height, LineWidth)
    End Sub

    Public Sub DrawText(ByRef TextString As String, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single, ByRef Clr As Integer, ByRef Size As Single, ByRef FontName As String, ByRef Bold As Boolean, ByRef Italic As Boolean, ByRef Underline As Boolean, ByRef Align As IDocumentPageBuild.FontAlign, ByRef LineAlign As IDocumentPageBuild.VerticalAlign, ByRef WrapText As Boolean) Implements IDocumentPageBuild.DrawText
        m_Page.DrawText(TextString, Left, Top, width, height, Clr, Size, FontName, Bold, Italic, Underline, Align, LineAlign, WrapText)
    End Sub

    Public Sub DrawBarcode(ByVal [Text] As String, ByVal X As Single, ByVal y As Single, ByVal h As Single) Implements IDocumentPageBuild.DrawBarcode
        m_Page.DrawBarcode([Text], X, y, h)
    End Sub

    Public Sub DrawQRCode(ByVal [Text] As String, ByVal X As Single, ByVal y As Single, ByVal h As Single) Implements IDocumentPageBuild.DrawQRCode
        m_Page.DrawQRcode([Text], X, y, h)
    End Sub

    ''' <summary>
    ''' After this call m_Page is a new empty page; the closed one is only reachable through
    ''' m_Pages, Item or Page.
    ''' </summary>
    Public Sub NewPage() Implements IDocumentPageBuild.NewPage
        m_Pages.Add(m_Page)
        m_Page = New DocumentPage
    End Sub

    ''' <summary>
    ''' Only pages closed by NewPage are counted. The page currently being drawn on is not printed
    ''' or exported until NewPage is called.
    ''' </summary>
    ''' <summary>
    ''' The page with this 1-based number.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Page As Integer) As DocumentPage Implements IDocumentPageBuild.Item
        Get
            Return m_Pages(Page - 1)
        End Get
    End Property

    ''' <summary>
    ''' Number of closed pages, not including the page being drawn. Declared without a type, so it
    ''' returns Object.
    ''' </summary>
    Public ReadOnly Property Count() Implements IDocumentPageBuild.Count
        Get
            Return (m_Pages.Count)
        End Get
    End Property

    ''' <summary>
    ''' Same 1-based lookup as Item, used internally by RenderPages and PrintPage; 0 or a number
    ''' above Count throws from the list.
    ''' </summary>
    Public ReadOnly Property Page(ByVal Index As Integer) As DocumentPage
        Get
            Return (m_Pages(Index - 1))
        End Get
    End Property

    ''' <summary>
    ''' Disposes all pages through Clear; the PrintDocument in m_Print is disposed separately by
    ''' EndPrint.
    ''' </summary>
    Public Sub Dispose() Implements IDocumentPageBuild.Dispose
        Me.Clear()
    End Sub

    Public Sub Draw(ByVal gr As Graphics, ByVal Page As Integer) Implements IDocumentPageBuild.Draw
        Dim pg As DocumentPage
        ' Page is 1-based, so page 1 is m_Pages(0).
        pg = m_Pages(Page - 1)
        pg.Draw(gr, Page)
    End Sub

    ''' <summary>
    ''' Builds a C1PrintDocument from the closed pages and writes it to Filename as compressed PDF,
    ''' with no options dialog or preview. Returns False and stores the exception message if
    ''' rendering or exporting fails; the document is disposed on both paths.
    ''' </summary>
    Public Function PrintPDF(ByVal Filename As String) As Boolean Implements IDocumentPageBuild.PrintPDF
        ' create document to render report
        Dim doc As New C1.C1Preview.C1PrintDocument()
        Try
            'Set up the pages
            RenderPages(doc)

            ' export to PDF using C1.C1Preview.Export.PdfExporter class
            With New C1.C1Preview.Export.PdfExporter
                .Document = doc
                .ShowOptions = False
                .Preview = False
                .UseCompression = True
                .Export(Filename)
            End With

            doc.Dispose()

            Return True
        Catch ex As Exception
            m_Err = ex.Message
            doc.Dispose()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the C1 document from scratch: quarter-inch margins on every side, then one
    ''' RenderGraphics per closed page, with a page break after every page except the last.
    ''' </summary>
    Private Sub RenderPages(ByRef objPrintDocument As C1.C1Preview.C1PrintDocument)
        'Render each page
        objPrintDocument.Clear()
        With objPrintDocument.PageLayout.PageSettings
            .TopMargin = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)
            .BottomMargin = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)
            .LeftMargin = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)
            .RightMargin = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)
        End With


        For i As Integer = 1 To m_Pages.Count
            Dim pg As DocumentPage = Page(i)
            Dim lrg As New C1.C1Preview.RenderGraphics
            objPrintDocument.Body.Children.Add(lrg)
            Dim pageUnit As GraphicsUnit = lrg.Graphics.PageUnit
            ' DocumentPage coordinates are drawn in pixels; the original unit is restored
            ' afterwards.
            lrg.Graphics.PageUnit = GraphicsUnit.Pixel
            lrg.Graphics.FillRectangle(Brushes.Transparent, New RectangleF(0, 0, 1, 1))
            pg.Draw(lrg.Graphics, i)
            lrg.Graphics.PageUnit = pageUnit
            If i < m_Pages.Count Then lrg.BreakAfter = C1.C1Preview.BreakEnum.Page
        Next

        ' Reflow lays out the added RenderGraphics items into pages before the document is printed
        ' or exported.
        objPrintDocument.Reflow()

    End Sub

    ''' <summary>
    ''' Returns False when the dialog is cancelled or an exception occurs, otherwise True. With the
    ''' dialog, the given name and a positive copy count preselect its settings, and the user's
    ''' choice is written back, including to the ByRef iCopies. Afterwards the name, if one is
    ''' given, and the copy count are stored in m_PrinterSettings.
    ''' </summary>
    Public Function SelectPrinter(Optional ByVal PrinterName As String = "", Optional ByRef iCopies As Integer = 1, Optional ByVal bShowPrinterSelectDialog As Boolean = False) As Boolean Implements IDocumentPageBuild.SelectPrinter
        Dim bProceed As Boolean = True

        SelectPrinter = True
        Try
            If bShowPrinterSelectDialog = True Then

                Dim prtSelect As New PrintDialog()


                If Len(PrinterName) > 0 Then
                    m_PrinterSettings.PrinterName = PrinterName
                End If

                If iCopies > 0 Then
                    m_PrinterSettings.Copies = iCopies
                End If

                With prtSelect
                    .PrinterSettings = m_PrinterSettings
                    If .ShowDialog() = DialogResult.OK Then
                        PrinterName = m_PrinterSettings.PrinterName
                        iCopies = m_PrinterSettings.Copies
                    Else
                        bProceed = False
                    End If
                    .Dispose()
                End With

            End If

            If bProceed = True Then

                With m_PrinterSettings
                    If PrinterName.Length > 0 Then .PrinterName = PrinterName
                    .Copies = iCopies
                    ' C1's measurement device is a shared setting. A printer of 300 DPI or more
                    ' becomes the measuring device for layout; anything lower, or a printer that
                    ' cannot be queried and so gives DPI 0, falls back to the screen.
                    If GetPrinterDPI(.PrinterName) >= 300 Then
                        C1.C1Preview.C1PrintDocument.MeasurementDevice = C1.C1Preview.MeasurementDeviceEnum.Printer
                        C1.C1Preview.C1PrintDocument.MeasurementPrinterName = .PrinterName
                    Else
                        C1.C1Preview.C1PrintDocument.MeasurementDevice = C1.C1Preview.MeasurementDeviceEnum.Screen
                    End If
                End With

            Else

                SelectPrinter = False

            End If
        Catch ex As Exception
            SelectPrinter = False
        End Try

    End Function

    ''' <summary>
    ''' Reads DpiX from a measurement Graphics for the named printer; any exception, such as an
    ''' unknown name, gives 0.
    ''' </summary>
    Private Function GetPrinterDPI(ByVal PrinterName As String) As Integer
        'Get the DPI of the printer
        Try
            Dim objprint As New PrinterSettings
            objprint.PrinterName = PrinterName
            Dim gr As Graphics = objprint.CreateMeasurementGraphics
            Dim DPI As Integer = CInt(gr.DpiX)
            gr.Dispose()
            Return DPI
        Catch ex As Exception
            ' printer not found
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Renders the closed pages and prints them on m_PrinterSettings, so SelectPrinter or
    ''' DeviceName should be set first. On success the shared measurement device is put back to the
    ''' screen; on failure the message goes to ErrorDescription and False is returned.
    ''' </summary>
    Public Function PrintDocument() As Boolean Implements IDocumentPageBuild.PrintDocument

        Dim doc As New C1.C1Preview.C1PrintDocument()
        Dim ret As Boolean = False

        Try

            'print the document
            ' render each page on a RenderGraphics 
            RenderPages(doc)

            doc.Print(m_PrinterSettings, False)

            C1.C1Preview.C1PrintDocument.MeasurementDevice = C1.C1Preview.MeasurementDeviceEnum.Screen

            ret = True

        Catch ex As Exception
            m_Err = ex.Message
            ret = False
        End Try

        doc.Dispose()

        Return ret

    End Function

    ''' <summary>
    ''' Prints without C1: a new WithEvents PrintDocument raises PrintPage once per page, with
    ''' orientation taken from Landscape in QueryPageSettings. An empty PrinterName falls back to
    ''' the stored printer name.
    ''' </summary>
    Public Function PrintDocumentDirect(ByVal PrinterName As String, ByVal Landscape As Boolean) As Boolean Implements IDocumentPageBuild.PrintDocumentDirect
        Try
            m_Print = New System.Drawing.Printing.PrintDocument
            m_Landscape = Landscape
            m_PageNumber = 0

            If PrinterName.Length > 0 Then
                m_Print.PrinterSettings.PrinterName = PrinterName
            Else
                m_Print.PrinterSettings.PrinterName = m_PrinterSettings.PrinterName
            End If

            ' Print runs the PrintPage handler for each page; when the job ends, EndPrint disposes
            ' every page, so the page list is empty afterwards.
            m_Print.Print()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Prints through a PrintDocument supplied by the caller and uses its settings, except that
    ''' QueryPageSettings still zeroes the margins and applies the last m_Landscape value. EndPrint
    ''' disposes this object too.
    ''' </summary>
    Public Function PrintDocumentDirect(ByRef objPrint As System.Drawing.Printing.PrintDocument) As Boolean Implements IDocumentPageBuild.PrintDocumentDirect
        Try
            m_Print = objPrint
            m_PageNumber = 0
            m_Print.Print()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Sub m_Print_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles m_Print.EndPrint
        ' Dispose clears all pages here, so a document can be printed directly only once.
        Dispose()
        m_Print.Dispose()
        m_Print = Nothing
    End Sub

    Private Sub m_Print_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_Print.PrintPage
        ' Example with three pages: the counter becomes 1, 2, 3; the first two calls set
        ' HasMorePages True and the third sets it False, ending the job.
        m_PageCount += 1

        ' Guards against a counter past the end of the page list, such as with an empty list, in
        ' which case nothing is drawn and the job ends.
        If m_PageCount <= m_Pages.Count Then
            Dim pg As DocumentPage
            pg = Page(m_PageCount)
            Dim pageUnit As GraphicsUnit = e.Graphics.PageUnit
            e.Graphics.PageUnit = GraphicsUnit.Pixel
            pg.Draw(e.Graphics, m_PageCount)
            e.Graphics.PageUnit = pageUnit
        End If

        If m_PageCount >= m_Pages.Count Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If

    End Sub

    Private Sub m_Print_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles m_Print.QueryPageSettings
        ' Runs before each page, so zero margins and the stored orientation are applied every
        ' time.
        With e.PageSettings
            .Margins.Left = 0
            .Margins.Top = 0
            .Margins.Right = 0
            .Margins.Bottom = 0
            .Landscape = m_Landscape
        End With
    End Sub


    Public ReadOnly Property PrinterSettingsObject() As System.Drawing.Printing.PrinterSettings Implements IDocumentPageBuild.PrinterSettingsObject
        Get
            ' Returns the settings object itself, so changes the caller makes to it are used by
            ' later printing.
            PrinterSettingsObject = m_PrinterSettings
        End Get
    End Property

    Public Sub Clear() Implements IDocumentPageBuild.Clear
        ' Disposes the current page as well as every closed page, then empties the list, so Count
        ' becomes 0.
        m_Page.Dispose()
        Dim pg As New DocumentPage
        For Each pg In m_Pages
            pg.Dispose()
        Next
        m_Pages.Clear()
    End Sub

    ''' <summary>
    ''' Reads and writes the printer name in m_PrinterSettings, which PrintDocument uses and
    ''' PrintDocumentDirect falls back to.
    ''' </summary>
    Public Property DeviceName() As String Implements IDocumentPageBuild.DeviceName
        Get
            Return m_PrinterSettings.PrinterName
        End Get
        Set(ByVal Value As String)
            m_PrinterSettings.PrinterName = Value
        End Set
    End Property

End Class
