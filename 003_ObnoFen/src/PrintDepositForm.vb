' Fills a deposit-ticket layout, loaded from a stored form design, with one deposit's header
' values and per-check slots, then draws it and an itemized list of the deposit's selected items
' onto pages sent to a printer or a PDF file. Callers set the properties object and the Deposit,
' then call LoadForm to load the "Deposit" design into m_Inv, Begin to create the page builder and
' choose the output, Print to draw, and Commit to send the pages. m_Inv is shared state: its
' Selected index decides which layout field FieldName, Text, Visible, position and font refer to.
' Print, Begin and Commit catch exceptions, return False and leave the message in
' ErrorDescription.
Imports SolveTia.Models

Public Class PrintDepositForm

    Private m_Deposit As DepositHeaderModel
    Private m_objProperties As ESCProperties = Nothing
    Private m_szLogonName As String = ""
    Private m_Err As String = ""
    Private m_PDFFilename As String = ""
    Private m_Device As String = ""
    Private m_Copies As Integer = 0
    Private m_ShowPrinterSelectDialog As Boolean = False
    Private m_PageBuild As IDocumentPageBuild
    ''' <summary>
    ''' Holds the loaded layout. Any loop that moves Selected leaves it on the last field visited,
    ''' so code that reads field members must select its field first.
    ''' </summary>
    Private m_Inv As New DesignForm

    Public Property Deposit() As DepositHeaderModel
        Get
            Return m_Deposit
        End Get
        Set(ByVal Value As DepositHeaderModel)
            m_Deposit = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts the visible layout fields whose names begin with "Chk Amt", which is the number of
    ''' check slots the printed ticket offers. It needs a loaded layout and moves m_Inv.Selected as
    ''' a side effect.
    ''' </summary>
    Private ReadOnly Property TotalChecksAllowed As Integer
        Get
            Dim cnt As Integer = 0

            For lcv As Integer = 0 To m_Inv.ItemCount - 1

                m_Inv.Selected = lcv

                If m_Inv.Visible And Left(m_Inv.FieldName, 7) = "Chk Amt" Then
                    cnt = cnt + 1
                End If

            Next lcv

            Return cnt

        End Get
    End Property

    ''' <summary>
    ''' Compares the selected non-cash items with the ticket's check slots. For example, 20 checks
    ''' against 18 visible slots returns False, and the message names both counts.
    ''' </summary>
    Public Function ValidateNumberOfChecks() As Boolean

        Dim nChecks As Integer = TotalChecks()
        Dim nAllowed As Integer = TotalChecksAllowed

        If nChecks > nAllowed Then
            m_Inv.Dispose()
            m_Err = "There are too many checks selected.  Your deposit ticket allows for " + nAllowed.ToString + ".  You currently have " + nChecks.ToString + " selected."

            Return False
        End If

        Return True

    End Function

    Private Function TotalDeposit() As Decimal
        Return m_Deposit.Total
    End Function

    Private Function TotalCash() As Decimal
        Return m_Deposit.TotalCash
    End Function

    ''' <summary>
    ''' Each check counts as one entry, but all cash items together count as one. For example, 3
    ''' checks and 2 cash items give 4.
    ''' </summary>
    Private Function TotalEntries() As Integer
        Dim nEntries As Integer = 0
        Dim nHasCash As Integer = 0

        For Each Item As DepositItemModel In m_Deposit.SelectedItems
            If Item.IsCash = True Then
                nHasCash = 1
            Else
                nEntries += 1
            End If
        Next

        Return nEntries + nHasCash
    End Function

    Private Function TotalChecks() As Integer
        Dim nChecks As Integer = 0

        For Each Item As DepositItemModel In m_Deposit.SelectedItems
            If Item.IsCash = False Then
                nChecks += 1
            End If
        Next

        Return nChecks
    End Function

    ''' <summary>
    ''' Index is 1-based and counts checks only, skipping cash items. For items [check A, cash,
    ''' check B], Index 2 returns B's number. An Index past the last check returns "", so unused
    ''' slots print blank.
    ''' </summary>
    Private Function CkNo(ByVal Index As Integer) As String
        Dim chkNum As Integer = 1

        For Each Item As DepositItemModel In m_Deposit.SelectedItems
            If Item.IsCash = False Then
                If chkNum = Index Then
                    Return Item.CkNo
                End If
                chkNum += 1
            End If
        Next

        Return ""

    End Function

    ''' <summary>
    ''' Uses the same 1-based check numbering as CkNo, so slot N's number and amount come from the
    ''' same item. The format turns 1234.5 into "1,234.50".
    ''' </summary>
    Private Function CkAmount(ByVal Index As Integer) As String
        Dim chkNum As Integer = 1

        For Each Item As DepositItemModel In m_Deposit.SelectedItems
            If Item.IsCash = False Then
                If chkNum = Index Then
                    Return Format(Item.Amount, "#,###,##0.00")
                End If
                chkNum += 1
            End If
        Next

        Return ""

    End Function

    Public Sub SetLogonName(ByVal szName As String)
        m_szLogonName = szName
    End Sub

    Public Sub SetPropertiesObject(ByVal obj As ESCProperties)
        m_objProperties = obj
    End Sub

    ''' <summary>
    ''' Works in two passes. First it sets every layout field's Text by field name and draws the
    ''' whole layout once. Then, if the Body field is visible, it writes one line per selected item
    ''' into Body's columns, starting a new page when room runs out, and adds a total line.
    ''' </summary>
    Private Sub PrintTicket(ByRef objPageBuild As IDocumentPageBuild, ByRef g As System.Drawing.Graphics)

        Dim i As Integer
        Dim yAmount As Long
        Dim yTop As Long
        Dim yBottom As Long
        Dim XLeft As Long
        Dim LineHeight As Long
        Dim szOldFont As String
        Dim nOldSize As Integer
        Dim bOldBold As Boolean
        Dim bOldItalic As Boolean
        Dim bOldUnderline As Boolean
        Dim lOldColor As Long
        Dim szCkAmt As Decimal
        Dim lCol As Integer
        Dim szMemo2 As String
        Dim cField As Integer

        With m_objProperties

            ' Builds a multi-line company block from the properties, leaving out the second
            ' address line and the Fax line when those properties are empty.
            szMemo2 = .Value(ESCPropertiesBase.eProperties.propCompanyName) + vbNewLine + .Value(ESCPropertiesBase.eProperties.propCompanyAddr1)
            If Len(.Value(ESCPropertiesBase.eProperties.propCompanyAddr2)) > 0 Then
                szMemo2 = szMemo2 + vbNewLine + .Value(ESCPropertiesBase.eProperties.propCompanyAddr2)
            End If
            szMemo2 = szMemo2 + vbNewLine + .Value(ESCPropertiesBase.eProperties.propCompanyCity) + ", " + .Value(ESCPropertiesBase.eProperties.propCompanyState) + "  " + .Value(ESCPropertiesBase.eProperties.propCompanyZip)
            szMemo2 = szMemo2 + vbNewLine + "Phone: " + .Value(ESCPropertiesBase.eProperties.propCompanyPhone)
            If Len(.Value(ESCPropertiesBase.eProperties.propCompanyFax)) > 0 Then
                szMemo2 = szMemo2 + vbNewLine + "Fax: " + .Value(ESCPropertiesBase.eProperties.propCompanyFax)
            End If

        End With
        For i = 0 To m_Inv.ItemCount - 1
            'Just so we can use the same email custom richtext form, we'll trick it and build an invoice structure.
            'We're using the rich text module, so I don't need to build the entire form.  Header and body are good
            'enough.

            m_Inv.Selected = i
            Select Case m_Inv.FieldName
                Case "Date", "Date2", "Date3"
                    m_Inv.Text = m_Deposit.DepositDate.ToShortDateString
                Case "Subtotal"
                    m_Inv.Text = Format(TotalDeposit, "#,###,##0.00")
                Case "Total"
                    m_Inv.Text = Format(TotalDeposit, "#,###,##0.00")
                Case "Cash Amt"
                    szCkAmt = TotalCash()
                    ' Leaves the cash slot blank when the deposit has no cash, rather than
                    ' printing 0.00.
                    If szCkAmt = 0.0 Then
                        m_Inv.Text = ""
                    Else
                        m_Inv.Text = Format(szCkAmt, "#,###,##0.00")
                    End If
                Case "Cash Back"
                    m_Inv.Text = ""
                Case "Total Items"
                    ' The "00" format pads to two digits, so 7 entries print as "07".
                    m_Inv.Text = Format(TotalEntries(), "00")
                Case "Deposit No"
                    m_Inv.Text = m_Deposit.DepositNo
                Case "Memo"
                    m_Inv.Text = m_Deposit.Memo
                Case Else
                    ' Slot field names carry their check index after a space, e.g. "Chk No 3" and
                    ' "Chk Amt 3". Mid from position 8 or 9 takes the text after that space,
                    ' giving 3. A non-numeric suffix makes CInt throw, which Print catches and
                    ' reports.
                    If Left(m_Inv.FieldName, 6) = "Chk No" Then
                        lCol = CInt(Mid(m_Inv.FieldName, 8))
                        m_Inv.Text = CkNo(lCol)
                    ElseIf Left(m_Inv.FieldName, 7) = "Chk Amt" Then
                        lCol = CInt(Mid(m_Inv.FieldName, 9))
                        m_Inv.Text = CkAmount(lCol)
                    End If
            End Select


        Next i

        ' Draws every field with the values just set. The same call is repeated after each page
        ' break below, so the fixed fields appear on every page.
        m_Inv.Draw(objPageBuild, g, False, False, "")
        ' Selects Body so that X, y, Height, Visible and the font members read next describe the
        ' body area.
        m_Inv.Selected = m_Inv.FieldByName("Body")

        'Get the vertical printing marks
        XLeft = m_Inv.X
        ' Coordinates are in pixels because Print switches the graphics unit. Item lines start 10
        ' pixels below Body's top edge and must stay above its bottom edge.
        yTop = m_Inv.y + 10
        yBottom = m_Inv.y + m_Inv.Height
        yAmount = yTop
        LineHeight = m_Inv.LineHeight("Body", g)
        ' Captures Body's font once and passes it to every OutputText call, so all item lines
        ' share it.
        szOldFont = m_Inv.FontName
        nOldSize = m_Inv.FontSize
        bOldBold = m_Inv.FontBold
        bOldItalic = m_Inv.FontItalic
        bOldUnderline = m_Inv.FontUnderline
        lOldColor = m_Inv.FontColor

        If m_Inv.Visible Then

            For Each Item As DepositItemModel In m_Deposit.SelectedItems
                ' Starts a new page when fewer than three line heights remain. With yTop 110,
                ' LineHeight 20 and yBottom 300, lines print at 110 through 230. At 250,
                ' 250+60=310 exceeds 300, so a new page starts.
                If (yAmount + LineHeight * 3) > yBottom Then
                    objPageBuild.NewPage()
                    m_Inv.Draw(objPageBuild, g, False, False, "")
                    yAmount = yTop
                End If

                ' A missing column comes back as -1, and the Check Number column is skipped in
                ' that case.
                cField = m_Inv.ColumnByName("Body", "Check Number")
                If Not cField = -1 Then
                    If m_Inv.ColumnVisible("Body", cField) Then
                        m_Inv.OutputText(objPageBuild, g, DesignInvAlign.DesignInvAlignLeft, m_Inv.ColumnX("Body", cField), yAmount, m_Inv.ColumnWidth("Body", cField), szOldFont, nOldSize, bOldBold, bOldItalic, bOldUnderline, lOldColor, Item.CkNo, 0, 0)
                    End If
                End If

                cField = m_Inv.ColumnByName("Body", "Payment Method")
                If m_Inv.ColumnVisible("Body", cField) Then
                    m_Inv.OutputText(objPageBuild, g, DesignInvAlign.DesignInvAlignLeft, m_Inv.ColumnX("Body", cField), yAmount, m_Inv.ColumnWidth("Body", cField), szOldFont, nOldSize, bOldBold, bOldItalic, bOldUnderline, lOldColor, Item.PaymentMethod, 0, 0)
                End If

                cField = m_Inv.ColumnByName("Body", "Received From")
                If m_Inv.ColumnVisible("Body", cField) Then
                    m_Inv.OutputText(objPageBuild, g, DesignInvAlign.DesignInvAlignLeft, m_Inv.ColumnX("Body", cField), yAmount, m_Inv.ColumnWidth("Body", cField), szOldFont, nOldSize, bOldBold, bOldItalic, bOldUnderline, lOldColor, Item.CustomerName, 0, 0)
                End If

                cField = m_Inv.ColumnByName("Body", "Memo")
                If m_Inv.ColumnVisible("Body", cField) Then
                    m_Inv.OutputText(objPageBuild, g, DesignInvAlign.DesignInvAlignLeft, m_Inv.ColumnX("Body", cField), yAmount, m_Inv.ColumnWidth("Body", cField), szOldFont, nOldSize, bOldBold, bOldItalic, bOldUnderline, lOldColor, Item.TransDesc, 0, 0)
                End If

                cField = m_Inv.ColumnByName("Body", "Amount")
                If m_Inv.ColumnVisible("Body", cField) Then

                    ' Amounts are right-aligned, with the width reduced by 3 so the digits sit
                    ' slightly inside the column's right edge.
                    m_Inv.OutputText(objPageBuild, g, DesignInvAlign.DesignInvAlignRight, m_Inv.ColumnX("Body", cField), yAmount, m_Inv.ColumnWidth("Body", cField) - 3, szOldFont, nOldSize, bOldBold, bOldItalic, bOldUnderline, lOldColor, Format(Item.Amount, "#,###,##0.00"), 0, 0)

                End If

                yAmount += LineHeight
            Next Item

            ' Leaves two blank line heights between the last item and the total line.
            yAmount += LineHeight
            yAmount += LineHeight

            'Output the total
            cField = m_Inv.ColumnByName("Body", "Memo")
            m_Inv.OutputText(objPageBuild, g, DesignInvAlign.DesignInvAlignLeft, m_Inv.ColumnX("Body", cField), yAmount, m_Inv.ColumnWidth("Body", cField), szOldFont, nOldSize, bOldBold, bOldItalic, bOldUnderline, lOldColor, "Deposit Total:", 0, 0)
            cField = m_Inv.ColumnByName("Body", "Amount")
            m_Inv.OutputText(objPageBuild, g, DesignInvAlign.DesignInvAlignRight, m_Inv.ColumnX("Body", cField), yAmount, m_Inv.ColumnWidth("Body", cField), szOldFont, nOldSize, bOldBold, bOldItalic, bOldUnderline, lOldColor, Format(TotalDeposit(), "#,###,##0.00"), 0, 0)

        End If

        objPageBuild.NewPage()

    End Sub

    Public Function Print() As Boolean

        Try
            ' Uses the C1 preview engine's measurement graphics and switches it to pixels so
            ' layout coordinates match. The previous unit is restored after a successful draw.
            Dim graph As Drawing.Graphics = C1.C1Preview.C1PrintDocument.MeasurementGraphics
            Dim nOldUnit As GraphicsUnit = graph.PageUnit
            'Set the units to pixel
            graph.PageUnit = GraphicsUnit.Pixel

            PrintTicket(m_PageBuild, graph)

            graph.PageUnit = nOldUnit
            Return True

        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try


    End Function

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>
    ''' Loads the layout named "Deposit" from the application data folder, using the connection from
    ''' the properties object, so SetPropertiesObject must be called first. Returns Load's result
    ''' and copies the layout's error text.
    ''' </summary>
    Public Function LoadForm() As Boolean

        LoadForm = False

        With m_Inv
            .SetConnection(m_objProperties.ConnectionObject)
            .FormName = "Deposit"
            .WorkingFolder = ApplicationDataPath()

            LoadForm = .Load()
            m_Err = .ErrorDescription
        End With
    End Function

    ''' <summary>
    ''' A device name of "Default" becomes "". When a PDF filename is given, any existing file of
    ''' that name is deleted and no printer is selected. Otherwise Begin returns False if
    ''' SelectPrinter does.
    ''' </summary>
    Public Function Begin(ByRef szDevice As String, ByVal Copies As Integer, ByVal bShowPrinterSelectDialog As Boolean, ByVal PDFFilename As String) As Boolean
        Try
            m_Copies = Copies
            m_PDFFilename = PDFFilename
            m_ShowPrinterSelectDialog = bShowPrinterSelectDialog
            m_Device = szDevice
            If m_Device = "Default" Then
                m_Device = ""
            End If

            m_PageBuild = New DocumentPageBuild

            'Make sure that the user selects a printer.
            If PDFFilename.Trim() <> "" Then
                If Not PDFFilename.Trim() = "" Then
                    If Len(Dir(PDFFilename)) > 0 Then
                        Kill(PDFFilename)
                    End If
                End If
            Else
                If Not m_PageBuild.SelectPrinter(m_Device, m_Copies, m_ShowPrinterSelectDialog) Then Return False
            End If

            Return True
        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the built pages to the PDF file named in Begin if there is one, otherwise to the
    ''' selected printer. It then disposes of the layout and releases it.
    ''' </summary>
    Public Function Commit() As Boolean

        Commit = True
        Try
            If m_PDFFilename.Trim() <> "" Then
                Commit = m_PageBuild.PrintPDF(m_PDFFilename)
            Else
                Commit = m_PageBuild.PrintDocument()
            End If
            m_Inv.Dispose()
            m_Inv = Nothing

        Catch ex As Exception
            m_Err = ex.Message
            Commit = False
        End Try

        ' The page builder is released whether or not the output succeeded.
        m_PageBuild = Nothing

    End Function
End Class
