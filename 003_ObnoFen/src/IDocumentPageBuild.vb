' Page-building contract that draws text, images, lines, rectangles, barcodes and QR codes onto
' pages started with NewPage. It renders those pages to a Graphics object, a printer or a PDF
' file.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Public Interface IDocumentPageBuild

    ''' <summary>
    ''' Every argument is ByRef, so passing a variable lets the implementation overwrite it, while a
    ''' literal or expression passes a temporary copy.
    ''' </summary>
    Sub DrawImage(ByRef ImageObj As System.Drawing.Image, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single, ByRef trimLeft As Single, ByRef trimTop As Single, ByRef trimWidth As Single, ByRef trimHeight As Single)

    Sub DrawLine(ByRef Clr As Integer, ByRef x As Single, ByRef y As Single, ByRef X2 As Single, ByRef Y2 As Single, ByRef width As Single)

    Sub DrawRectangle(ByRef BorderClr As Integer, ByRef BackClr As Integer, ByRef x As Single, ByRef y As Single, ByRef width As Single, ByRef height As Single, ByRef LineWidth As Single, ByRef IncludeFrame As Boolean)

    ''' <summary>
    ''' This enum is declared after DrawRectangle but used by DrawText, and declaration order inside
    ''' an interface doesn't matter; the values 0 to 2 are explicit.
    ''' </summary>
    Enum FontAlign
        eLeft = 0
        eCenter = 1
        eRight = 2
    End Enum

    Enum VerticalAlign
        eTop = 0
        eCenter = 1
        eBottom = 2
    End Enum

    Sub DrawText(ByRef TextString As String, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single, ByRef Clr As Integer, ByRef Size As Single, ByRef FontName As String, ByRef Bold As Boolean, ByRef Italic As Boolean, ByRef Underline As Boolean, ByRef Align As FontAlign, ByRef LineAlign As VerticalAlign, ByRef WrapText As Boolean)

    Sub DrawBarcode(ByVal Text As String, ByVal X As Single, ByVal y As Single, ByVal h As Single)
    Sub DrawQRCode(ByVal Text As String, ByVal X As Single, ByVal y As Single, ByVal h As Single)
    Sub DrawRoundRectangle(ByRef BorderClr As Integer, ByRef BackClr As Integer, ByRef x As Single, ByRef y As Single, ByRef width As Single, ByRef height As Single, ByRef LineWidth As Single)
    Sub NewPage()
    ''' <summary>
    ''' Count is typed Object, so callers get late binding under Option Strict Off.
    ''' </summary>
    ReadOnly Property Count() As Object
    ''' <summary>
    ''' As the Default property, it lets callers write pages(i) instead of pages.Item(i).
    ''' </summary>
    Default ReadOnly Property Item(ByVal Page As Integer) As DocumentPage
    Sub Dispose()
    Sub Clear()

    Sub Draw(ByVal gr As System.Drawing.Graphics, ByVal Page As Integer)

    Function PrintDocument() As Boolean

    Function PrintPDF(ByVal Filename As String) As Boolean

    Function PrintDocumentDirect(ByVal PrinterName As String, ByVal Landscape As Boolean) As Boolean

    ''' <summary>
    ''' This overload takes a PrintDocument instead of a printer name and orientation.
    ''' </summary>
    Function PrintDocumentDirect(ByRef objPrint As System.Drawing.Printing.PrintDocument) As Boolean

    ''' <summary>
    ''' iCopies is both Optional and ByRef, so an implementation can hand a copy count back to a
    ''' variable the caller passes.
    ''' </summary>
    Function SelectPrinter(Optional ByVal PrinterName As String = "", Optional ByRef iCopies As Integer = 1, Optional ByVal bShowPrinterSelectDialog As Boolean = False) As Boolean

    ReadOnly Property PrinterSettingsObject() As PrinterSettings

    Property DeviceName() As String

    Function ErrorDescription() As String

    Sub SplitDocument(ByVal HeaderPosition As Integer, ByVal PageHeight As Integer)

End Interface
