''' <summary>
''' Queues label content and renders it onto pages that hold a fixed grid of labels. PrintTo,
''' PrintBarCodeTo and PrintQRCodeTo append entries placed relative to the current label, and
''' NextLabel appends a marker that advances to the next label; nothing is drawn until Print. Print
''' lets the user pick a printer, then replays the queue in order through PrintItem. PrintItem keeps
''' the current label origin in m_sngX/m_sngY and the grid position in m_iXCount/m_iYCount, filling
''' each column top to bottom, then moving one column right, then starting a new page. The geometry
''' properties must be set before Print runs.
''' </summary>
Public Class PrintLabels

    ''' <summary>
    ''' Entries are kept in the order added; order matters because each NextLabel marker moves every
    ''' later entry to the next label position.
    ''' </summary>
    Private m_arrayLabels As New Collection

    Private m_bLandscape As Boolean = False
    Private m_sngLeftMargin As Single = 0
    Private m_sngTopMargin As Single = 0
    Private m_iLabelsDown As Short = 0
    Private m_iLabelsAcross As Short = 0
    Private m_sngLabelHeight As Single = 0
    Private m_sngLabelWidth As Single = 0

    Private m_bStarted As Boolean = False
    Private m_bNewPage As Boolean = False
    Private m_szError As String = ""

    ''' <summary>
    ''' MoveNext marks an advance, and Barcode or QRCode picks a code image; otherwise the entry is
    ''' text. x and y are inch offsets from the current label origin.
    ''' </summary>
    Private Structure StructLabel
        Public MoveNext As Boolean
        Public Barcode As Boolean
        Public QRCode As Boolean
        Public LabelText As String
        Public x As Single
        Public y As Single
        Public Height As Single
        Public FontName As String
        Public FontSize As Short
        Public FontBold As Boolean
    End Structure

    ''' <summary>
    ''' Run state shared by Print and PrintItem. m_bPrintingOnLastPage is True once anything has
    ''' been drawn since the last page break.
    ''' </summary>
    Dim m_bPrintingOnLastPage As Boolean = False
    Dim m_sngX As Single = 0
    Dim m_sngY As Single = 0
    Dim m_iXCount As Integer = 0
    Dim m_iYCount As Integer = 0

    Public Property Landscape() As Boolean
        Get
            Landscape = m_bLandscape
        End Get

        Set(value As Boolean)
            m_bLandscape = value
        End Set
    End Property

    Public Property LeftMargin() As Single
        Get
            LeftMargin = m_sngLeftMargin
        End Get

        Set(value As Single)
            m_sngLeftMargin = value
        End Set
    End Property

    Public Property TopMargin() As Single
        Get
            TopMargin = m_sngTopMargin
        End Get

        Set(value As Single)
            m_sngTopMargin = value
        End Set
    End Property

    Public Property LabelsDown() As Short
        Get
            LabelsDown = m_iLabelsDown
        End Get

        Set(value As Short)
            m_iLabelsDown = value
        End Set
    End Property

    Public Property LabelsAcross() As Short
        Get
            LabelsAcross = m_iLabelsAcross
        End Get

        Set(value As Short)
            m_iLabelsAcross = value
        End Set
    End Property

    Public Property LabelHeight() As Single
        Get
            LabelHeight = m_sngLabelHeight
        End Get

        Set(value As Single)
            m_sngLabelHeight = value
        End Set
    End Property

    Public Property LabelWidth() As Single
        Get
            LabelWidth = m_sngLabelWidth
        End Get

        Set(value As Single)
            m_sngLabelWidth = value
        End Set
    End Property

    ''' <summary>
    ''' For example, 3 across by 10 down gives 30.
    ''' </summary>
    Public ReadOnly Property LabelsPerSheet() As Short
        Get
            LabelsPerSheet = m_iLabelsAcross * m_iLabelsDown
        End Get
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            ErrorDescription = m_szError
        End Get
    End Property

    ''' <summary>
    ''' The arguments are ByRef but are only copied into the entry, so literals can be passed.
    ''' </summary>
    Public Sub PrintTo(ByRef LabelText As String, ByRef x As Single, ByRef y As Single, ByRef FontName As String, ByRef FontSize As Short, ByRef FontBold As Boolean)

        Dim obj As New StructLabel

        obj.LabelText = LabelText
        obj.x = x
        obj.y = y
        obj.FontName = FontName
        obj.FontBold = FontBold
        obj.Barcode = False
        obj.FontSize = FontSize

        m_arrayLabels.Add(obj)

    End Sub

    Public Sub PrintBarCodeTo(LabelText As String, X As Single, y As Single, Height As Single)

        Dim obj As New StructLabel

        obj.LabelText = LabelText
        obj.x = X
        obj.y = y
        obj.Barcode = True
        obj.Height = Height

        m_arrayLabels.Add(obj)

    End Sub

    Public Sub PrintQRCodeTo(LabelText As String, X As Single, y As Single, Height As Single)
        Dim obj As New StructLabel

        obj.LabelText = LabelText
        obj.x = X
        obj.y = y
        obj.QRCode = True
        obj.Height = Height

        m_arrayLabels.Add(obj)

    End Sub

    Private Sub PrintItem(ByRef objPageBuild As IDocumentPageBuild, ByRef objGraphics As Drawing.Graphics, obj As StructLabel)

        ' Moves down one label height. After LabelsDown labels the column is full, so it returns
        ' to the top margin and moves one label width right. After LabelsAcross columns it starts
        ' a new page at the left margin. With 2 across and 3 down, the sixth advance opens a new
        ' page.
        If obj.MoveNext Then
            m_sngY = m_sngY + m_sngLabelHeight
            m_iYCount = m_iYCount + 1

            If m_iYCount >= m_iLabelsDown Then
                m_sngY = m_sngTopMargin

                m_iYCount = 0

                m_sngX = m_sngX + m_sngLabelWidth
                m_iXCount = m_iXCount + 1

                If m_iXCount >= m_iLabelsAcross Then
                    m_iXCount = 0
                    objPageBuild.NewPage()
                    m_sngX = m_sngLeftMargin
                    m_bPrintingOnLastPage = False
                End If
            End If

        Else
            If obj.Barcode Then

                ' Inch positions are scaled by the measurement graphics' DPI into device units.
                ' For example, an origin of 0.5 in plus an offset of 0.15 in at 300 dpi gives 195.
                Dim x As Single = (m_sngX + obj.x) * objGraphics.DpiX
                Dim y As Single = (m_sngY + obj.y) * objGraphics.DpiY
                Dim H As Single = obj.Height * objGraphics.DpiY
                objPageBuild.DrawBarcode(obj.LabelText, x, y, H)
                m_bPrintingOnLastPage = True
            ElseIf obj.QRCode Then
                Dim x As Single = (m_sngX + obj.x) * objGraphics.DpiX
                Dim y As Single = (m_sngY + obj.y) * objGraphics.DpiY
                Dim H As Single = obj.Height * objGraphics.DpiY
                objPageBuild.DrawQRCode(obj.LabelText, x, y, H)
                m_bPrintingOnLastPage = True
            Else
                Dim szText As String = obj.LabelText
                Dim objFont As New Font(obj.FontName, obj.FontSize, FontStyle.Regular, GraphicsUnit.Point)
                ' Trims characters from the end until the text fits between its x offset and the
                ' label's right edge less 0.15 in. MeasureString returns inches because Print sets
                ' PageUnit to Inch. For example, a 2.0 in label with x at 0.6 leaves 1.25 in. One
                ' character is always kept, even if it is too wide.
                Do Until objGraphics.MeasureString(szText, objFont).Width <= m_sngLabelWidth - obj.x - 0.15
                    If Len(szText) <= 1 Then Exit Do
                    szText = Left(szText, Len(szText) - 1)
                Loop
                Dim sizeText As SizeF = objGraphics.MeasureString(szText, objFont)
                objFont.Dispose()
                objFont = Nothing
                Dim sx As Single = (m_sngX + obj.x) * objGraphics.DpiX
                Dim sy As Single = (m_sngY + obj.y) * objGraphics.DpiY
                objPageBuild.DrawText(szText, sx, sy, m_sngLabelWidth * objGraphics.DpiX, sizeText.Height * objGraphics.DpiY, 0,
                        obj.FontSize, obj.FontName, obj.FontBold, False, False, IDocumentPageBuild.FontAlign.eLeft, IDocumentPageBuild.VerticalAlign.eTop, False)
                m_bPrintingOnLastPage = True
            End If
        End If

    End Sub


    Public Sub NextLabel()

        Dim obj As New StructLabel

        obj.MoveNext = True

        m_arrayLabels.Add(obj)

    End Sub


    Public Function Print() As Boolean

        m_sngX = m_sngLeftMargin
        m_sngY = m_sngTopMargin
        m_bStarted = True
        m_iXCount = 0
        m_iYCount = 0

        Try


            Dim printer As String = ""

            ' The last chosen printer is read from the application settings; a stored "Default"
            ' becomes an empty name before the dialog is shown.
            printer = GetSetting("Coastal", "Options", "Label Printer", "")
            If printer = "Default" Then printer = ""
            Dim pd As New System.Windows.Forms.PrintDialog
            Dim ps As New Printing.PrinterSettings()
            ps.PrinterName = printer
            pd.PrinterSettings = ps
            ' Cancelling leaves without drawing or printing, and the queue is kept.
            If pd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                pd.Dispose()
                Return -1
            End If

            ' The user's choice is stored only when it differs from the saved name.
            If printer <> pd.PrinterSettings.PrinterName Then
                SaveSetting("Coastal", "Options", "Label Printer", pd.PrinterSettings.PrinterName)
            End If
            printer = pd.PrinterSettings.PrinterName

            Dim g As Drawing.Graphics
            ' The measurement graphics is switched to inches below, so text widths can be compared
            ' with the label sizes.
            g = ps.CreateMeasurementGraphics()

            Dim objPageBuild As IDocumentPageBuild = New DocumentPageBuild
            g.PageUnit = Drawing.GraphicsUnit.Inch
            For Each obj As StructLabel In m_arrayLabels
                Call PrintItem(objPageBuild, g, obj)

            Next

            ' A final NewPage is called only if something was drawn after the last page break, so
            ' a grid that just rolled over adds no extra call.
            If m_bPrintingOnLastPage Then
                objPageBuild.NewPage()
            End If

            g.Dispose()
            pd.Dispose()
            pd = Nothing

            ' Printing goes to the printer name confirmed in the dialog, with the layout's
            ' Landscape setting.
            objPageBuild.PrintDocumentDirect(printer, Landscape)
            objPageBuild = Nothing
            EndWaitCursor()
            Return True

        Catch ex As Exception
            ' On failure the message is kept for ErrorDescription and False is returned; the queue
            ' is not cleared.
            EndWaitCursor()
            m_szError = ex.Message
            Return False
        End Try

    End Function

End Class
