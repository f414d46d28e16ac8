''' <summary>
''' Renders customer account statements onto pages held by a page builder, then sends the batch to a
''' printer or to a PDF file. Callers first supply the database connection and company properties.
''' They then call Begin to load the form layout and choose the output, Print once for each
''' customer, and Commit to emit the result. PrintStatement fills the layout's named fields from the
''' company properties, the customer row and the aging totals. It then writes the transaction rows
''' into the "Body" field's columns and starts a new page whenever the body area fills.
''' </summary>
Public Class PrintStatForm
    Implements IPrintStatForm
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private m_objProperties As ESCProperties = Nothing
    Private m_szLogonName As String = ""
    Private m_szFormName As String = ""
    Private m_Err As String = ""
    Private m_PDFFilename As String = ""
    Private m_Device As String = ""
    Private m_Copies As Integer = 0
    Private m_ShowPrinterSelectDialog As Boolean = False
    ''' <summary>
    ''' Page builder created by Begin and filled by each Print. Commit sends its pages out and then
    ''' releases it.
    ''' </summary>
    Private m_PageBuild As IDocumentPageBuild
    ''' <summary>
    ''' Form layout whose named fields and "Body" columns are filled for each statement. Begin loads
    ''' it and Commit disposes it, so after Commit the instance cannot be used again.
    ''' </summary>
    Private m_Inv As New DesignForm

    Public Sub SetConnectionObject(ByVal obj As SolveTia.DatabaseConnection) Implements IPrintStatForm.SetConnectionObject
        m_objConn = obj
    End Sub

    Public Sub SetLogonName(ByVal szName As String) Implements IPrintStatForm.SetLogonName
        m_szLogonName = szName
    End Sub

    Public Sub SetPropertiesObject(ByVal obj As ESCProperties) Implements IPrintStatForm.SetPropertiesObject
        m_objProperties = obj
    End Sub

    ''' <summary>
    ''' Draws one statement onto objPageBuild. Bal is the total due, and ov30, ov60 and ov90 are its
    ''' aged parts. Rows are read from Tr(1) through Tr(UBound(Tr)), so index 0 is never printed.
    ''' FormName is not read here, because the layout loaded in Begin is used instead.
    ''' </summary>
    Public Sub PrintStatement(ByRef objPageBuild As IDocumentPageBuild, ByRef g As System.Drawing.Graphics, ByVal CustNumber As String, ByVal FormName As String, ByRef Tr() As clsStatementStruct, ByVal Bal As Double, ByVal ov30 As Double, ByVal ov60 As Double, ByVal ov90 As Double, ByVal Msg As String, ByVal StatDate As String)
        Dim HeaderText As String
        Dim rstCust As New SolveTia.Recordset
        Dim i As Integer
        Dim chgAmount As Double
        Dim LineHeight As Long
        Dim lY As Long
        Dim lTopY As Long
        Dim lX As Long
        Dim lMaxY As Long
        Dim FontName As String
        Dim FontSize As Integer
        Dim FontBold As Boolean
        Dim FontItalic As Boolean
        Dim FontUnderline As Boolean
        Dim FontColor As Long
        Dim stmp As String
        Dim Page As Integer
        Dim iCol As Integer

        HeaderText = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyName) & vbCrLf
        HeaderText = HeaderText & m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr1)
        If Len(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr2)) > 0 Then
            HeaderText = HeaderText & vbCrLf & m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr2)
        End If
        HeaderText = HeaderText & vbCrLf & m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyCity) _
            & " " & m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyState) & "  " & _
            m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyZip)
        HeaderText = HeaderText & vbCrLf & "Phone: " & m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyPhone)
        If Len(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyFax)) > 0 Then
            HeaderText = HeaderText & vbCrLf & "Fax: " & m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyFax)
        End If

        ' Single quotes in the customer number are doubled so the value stays inside the SQL
        ' string literal.
        rstCust.Open("SELECT FirstName, LastName, Add1, Add2, City, State, Zip, Terms" & _
            " FROM Customer WHERE CustNo = '" & Replace(CustNumber, "'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        ' When no customer matches, nothing is drawn and the sub returns normally, so Print still
        ' reports success for that customer.
        If rstCust.EOF Then
            Exit Sub
        End If

        For i = 0 To m_Inv.ItemCount - 1
            m_Inv.Selected = i
            Select Case (m_Inv.FieldName)
                Case "Company Address"
                    m_Inv.Text = HeaderText
                Case "Bill To"
                    m_Inv.Text = LTrim(RTrim(rstCust.Fields("FirstName").Value) & " " & rstCust.Fields("LastName").Value)
                    m_Inv.Text = m_Inv.Text & vbCrLf & rstCust.Fields("Add1").Value
                    If Len(rstCust.Fields("Add2").Value) > 0 Then
                        m_Inv.Text = m_Inv.Text & vbCrLf & rstCust.Fields("Add2").Value
                    End If
                    m_Inv.Text = m_Inv.Text & vbCrLf & rstCust.Fields("City").Value & ", " & rstCust.Fields("State").Value & "  " & rstCust.Fields("Zip").Value
                Case "Statement Date"
                    m_Inv.Text = StringFormatVB.FormatDate(StatDate)
                Case "Date"
                    m_Inv.Text = StringFormatVB.FormatDate(Now.Date)
                Case "Customer Number"
                    m_Inv.Text = CustNumber
                Case "Page"
                    m_Inv.Text = ""
                Case "Amount Due", "Amount Due 2"
                    m_Inv.Text = Format(Bal, "#,###,##0.00")
                Case "Current"
                    ' Current is the part of the balance not yet past due. For example, Bal 500
                    ' with ov30 100, ov60 50 and ov90 0 gives 350.00.
                    m_Inv.Text = Format(Bal - (ov30 + ov60 + ov90), "#,###,##0.00")
                Case "Over 30"
                    m_Inv.Text = Format(ov30, "#,###,##0.00")
                Case "Over 60"
                    m_Inv.Text = Format(ov60, "#,###,##0.00")
                Case "Over 90"
                    m_Inv.Text = Format(ov90, "#,###,##0.00")
            End Select
        Next i

        Page = 1
        ' The first page is drawn with an empty page label, so only continuation pages show "Page
        ' 2", "Page 3" and so on.
        m_Inv.Selected = m_Inv.FieldByName("Page")
        m_Inv.Text = ""
        m_Inv.Draw(objPageBuild, g, False, False, "")

        ' The Body field's position bounds the row area. Rows start 10 units below its top, and
        ' those units are pixels because Print sets the graphics page unit before calling here.
        m_Inv.Selected = m_Inv.FieldByName("Body")
        lX = m_Inv.X
        lTopY = m_Inv.y + 10
        lMaxY = m_Inv.y + m_Inv.Height

        lY = lTopY
        LineHeight = m_Inv.LineHeight("Body", g)

        ' The Body font is captured once and reused for every row and message line. This holds
        ' even after Selected moves to the Page field on a page break.
        FontName = m_Inv.FontName
        FontSize = m_Inv.FontSize
        FontBold = m_Inv.FontBold
        FontItalic = m_Inv.FontItalic
        FontUnderline = m_Inv.FontUnderline
        FontColor = m_Inv.FontColor

        ' When the Body field is hidden, no rows or message are printed, but the closing NewPage
        ' still runs.
        If m_Inv.Visible Then
            i = 1
            chgAmount = 0.0#
            Do While i <= UBound(Tr)
                ' Page-break test, traced with lTopY 110, lMaxY 600 and LineHeight 20. A line at
                ' lY 580 still fits, since 600 is not above 600. A line at 590 starts a new page,
                ' redraws the form with "Page N" and restarts at lTopY.
                If lY + LineHeight > lMaxY Then
                    objPageBuild.NewPage()
                    Page = Page + 1
                    m_Inv.Selected = m_Inv.FieldByName("Page")
                    m_Inv.Text = "Page " & CStr(Page)
                    m_Inv.Draw(objPageBuild, g, False, False, "")
                    lY = lTopY
                End If

                iCol = m_Inv.ColumnByName("Body", "Invoice Date")
                If iCol <> -1 Then
                    If m_Inv.ColumnVisible("Body", iCol) Then
                        m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol), FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, Tr(i).InvDate, 0, 0)
                    End If
                End If

                iCol = m_Inv.ColumnByName("Body", "Transaction Date")
                If m_Inv.ColumnVisible("Body", iCol) Then
                    m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol), FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, Tr(i).TranDate, 0, 0)
                End If

                iCol = m_Inv.ColumnByName("Body", "Purchase Order")
                If m_Inv.ColumnVisible("Body", iCol) Then
                    m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol), FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, Tr(i).PO, 0, 0)
                End If

                iCol = m_Inv.ColumnByName("Body", "Job Number")
                If m_Inv.ColumnVisible("Body", iCol) Then
                    m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol), FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, Tr(i).Job, 0, 0)
                End If

                ' Amount shows the charge when it is non-zero, otherwise the credit. A row with
                ' both at zero leaves the cell blank.
                iCol = m_Inv.ColumnByName("Body", "Amount")
                If m_Inv.ColumnVisible("Body", iCol) Then
                    If Tr(i).Chg <> 0.0# Then
                        m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol) - 3, FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, Format(Tr(i).Chg, "#,###,##0.00"), 0, 0)
                    ElseIf Tr(i).Cred <> 0.0# Then
                        m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol) - 3, FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, Format(Tr(i).Cred, "#,###,##0.00"), 0, 0)
                    End If
                End If

                ' Running balance across the rows, starting from zero rather than any earlier
                ' balance. A charge of 100 followed by a credit of 40 prints 100.00, then 60.00.
                chgAmount = chgAmount + Tr(i).Chg
                chgAmount = chgAmount - Tr(i).Cred
                iCol = m_Inv.ColumnByName("Body", "Balance")
                If m_Inv.ColumnVisible("Body", iCol) Then
                    m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol) - 3, FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, Format(chgAmount, "#,###,##0.00"), 0, 0)
                End If

                ' Transaction text wraps. The loop treats OutputText's return as text still to
                ' draw, so each pass draws one line, moves down one LineHeight and may break the
                ' page. An empty or hidden description still advances one line.
                stmp = Tr(i).Tran
                iCol = m_Inv.ColumnByName("Body", "Transaction")
                If m_Inv.ColumnVisible("Body", iCol) And Len(stmp) > 0 Then
                    Do While Len(stmp) <> 0
                        If lY + LineHeight > lMaxY Then
                            objPageBuild.NewPage()
                            Page = Page + 1
                            m_Inv.Selected = m_Inv.FieldByName("Page")
                            m_Inv.Text = "Page " & CStr(Page)
                            m_Inv.Draw(objPageBuild, g, False, False, "")
                            lY = lTopY
                        End If
                        stmp = m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol), FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, stmp, 0, 0)
                        lY = lY + LineHeight
                    Loop
                Else
                    lY = lY + LineHeight
                End If
                i = i + 1
            Loop

            ' The closing message is wrapped in the Transaction column, one blank line below the
            ' last row.
            iCol = m_Inv.ColumnByName("Body", "Transaction")
            stmp = Msg
            lY = lY + LineHeight
            Do While Len(stmp) <> 0
                If lY + LineHeight > lMaxY Then
                    objPageBuild.NewPage()
                    Page = Page + 1
                    m_Inv.Selected = m_Inv.FieldByName("Page")
                    m_Inv.Text = "Page " & CStr(Page)
                    m_Inv.Draw(objPageBuild, g, False, False, "")
                    lY = lTopY
                End If

                stmp = m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol), FontName, FontSize, FontBold, FontItalic, FontUnderline, FontColor, stmp, 0, 0)
                lY = lY + LineHeight
            Loop
        End If

        ' Ends this statement's page so the next customer starts on a fresh page.
        objPageBuild.NewPage()
        rstCust.Close()
    End Sub

    ''' <summary>
    ''' Runs PrintStatement with the shared measurement graphics switched to pixel units, then
    ''' restores the previous unit. If drawing throws, it returns False and keeps the exception
    ''' message for ErrorDescription.
    ''' </summary>
    Public Function Print(ByVal CustNumber As String, ByRef Tr() As clsStatementStruct, ByVal Bal As Double, ByVal ov30 As Double, ByVal ov60 As Double, ByVal ov90 As Double, ByVal Msg As String, ByVal StatDate As String, ByVal ToEmailAddr As String) As Boolean Implements IPrintStatForm.Print
        Dim g As System.Drawing.Graphics
        Dim eSavePageUnit As System.Drawing.GraphicsUnit

        Try
            g = C1.C1Preview.C1PrintDocument.MeasurementGraphics
            eSavePageUnit = g.PageUnit
            g.PageUnit = System.Drawing.GraphicsUnit.Pixel
            Call PrintStatement(m_PageBuild, g, CustNumber, m_szFormName, Tr, Bal, ov30, ov60, ov90, Msg, StatDate)
            g.PageUnit = eSavePageUnit
            Return True
        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try
    End Function

    Public ReadOnly Property ErrorDescription() As String Implements IPrintStatForm.ErrorDescription
        Get
            Return m_Err
        End Get
    End Property
    ''' <summary>
    ''' Must run before Print, and a device named "Default" becomes an empty device name. With a PDF
    ''' filename, any existing file of that name is deleted and no printer is chosen. Otherwise
    ''' printer selection can end the run by returning False. The layout is then loaded, and its
    ''' error text is copied into m_Err even on success.
    ''' </summary>
    Public Function Begin(ByRef szDevice As String, ByVal FormName As String, ByVal Copies As Integer, ByVal bShowPrinterSelectDialog As Boolean, ByVal PDFFilename As String) As Boolean Implements IPrintStatForm.Begin
        Try
            m_szFormName = FormName
            m_Copies = Copies
            m_PDFFilename = PDFFilename
            m_ShowPrinterSelectDialog = bShowPrinterSelectDialog
            m_Device = szDevice
            If m_Device = "Default" Then
                m_Device = ""
            End If

            m_PageBuild = New DocumentPageBuild
            If PDFFilename.Trim() <> "" Then
                If PDFFilename.Trim <> "" Then
                    If Len(Dir(PDFFilename, FileAttribute.Normal)) > 0 Then
                        Kill(PDFFilename)
                    End If
                End If
            Else
                If Not m_PageBuild.SelectPrinter(m_Device, m_Copies, m_ShowPrinterSelectDialog) Then
                    Return False
                End If
            End If

            Dim bRet As Boolean = False
            With m_Inv
                .SetConnection(m_objConn)
                .WorkingFolder = modUtilsBase.ApplicationDataPath()
                .FormName = m_szFormName
                bRet = .Load()
                m_Err = .ErrorDescription
            End With
            Return bRet
        Catch ex As Exception
            m_Err = ex.Message & " " & ex.StackTrace
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends the collected pages to the PDF file set in Begin or to the chosen printer. On failure
    ''' it copies the builder's error text. The page builder is released whether or not output
    ''' succeeded.
    ''' </summary>
    Public Function Commit() As Boolean Implements IPrintStatForm.Commit
        Dim bRes As Boolean = True

        Try
            If m_PDFFilename.Trim() <> "" Then
                bRes = m_PageBuild.PrintPDF(m_PDFFilename)
            Else
                bRes = m_PageBuild.PrintDocument()
            End If
            If Not bRes Then
                m_Err = m_PageBuild.ErrorDescription()
            End If

            m_Inv.Dispose()
            m_Inv = Nothing
        Catch ex As Exception
            m_Err = ex.Message
            bRes = False
        End Try

        m_PageBuild = Nothing
        Return bRes
    End Function
End Class
