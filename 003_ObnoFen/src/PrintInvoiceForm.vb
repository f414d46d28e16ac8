' Fills a designed invoice layout from a sales record and prints it to a printer or a PDF file
' through DocumentPageBuild. It can also send a plain-text receipt straight to a Windows spooler
' queue. PrintInvoice picks the printer, switches the measurement Graphics to pixels and calls
' BuildInvoice. BuildInvoice first runs AddTotals to compute the amounts and the aligned totals
' label and amount blocks, then fills each form field by setting the form's Selected cursor and
' assigning Text, and finally lays out the Body region line by line, starting new pages when the
' running Y passes the region bottom. The form object is disposed after every build, so FormObject
' must be assigned again before the next PrintInvoice, while PrintTicket works without the layout
' and uses the winspool calls and the DOCINFO structure declared here.
Imports System.Runtime.InteropServices
Imports SolveTia
''' <summary>
''' AutoDual makes COM clients see a dual interface generated from the class's public members, so
''' adding, removing or reordering public members changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PrintInvoiceForm
    ''' <summary>
    ''' Page builder that receives all drawn output; PrintInvoice calls SelectPrinter on it,
    ''' BuildInvoice adds pages and drawing to it, and PrintPDF or PrintDocument followed by Clear
    ''' finish each run.
    ''' </summary>
    Dim m_PageBuild As DocumentPageBuild = New DocumentPageBuild
    ''' <summary>
    ''' Measurement Graphics set by PrintInvoice from C1PrintDocument.MeasurementGraphics;
    ''' BuildInvoice refuses to run while it is Nothing, and line heights and text wrapping are
    ''' measured against it.
    ''' </summary>
    Dim m_Graphics As System.Drawing.Graphics = Nothing
    ''' <summary>
    ''' Last error message, exposed through ErrorDescription; PrintInvoice clears it at the start
    ''' and leaves it empty when SelectPrinter returns False.
    ''' </summary>
    Dim m_Err As String = ""
    ''' <summary>
    ''' Sales record being printed; BuildInvoice fails with its own message when this is Nothing,
    ''' and AddTotals and PrintTicket read all amounts from it.
    ''' </summary>
    Dim m_Invoice As SalesRecordBase = Nothing
    ''' <summary>
    ''' Optional dispatch record; every Dispatch field falls back to empty text when this is
    ''' Nothing.
    ''' </summary>
    Dim m_Dispatch As DispatchRecordBase = Nothing
    ''' <summary>
    ''' Layout being filled. It works as a cursor: setting Selected to an item index makes
    ''' FieldName, Text, Visible, X, Y, Width and the font properties refer to that item.
    ''' BuildInvoice disposes it and sets it to Nothing when it finishes.
    ''' </summary>
    Dim m_FormObject As DesignForm = Nothing
    ''' <summary>
    ''' When non-blank, the invoice goes to this PDF path instead of the printer, and any existing
    ''' file at that path is deleted first.
    ''' </summary>
    Dim m_PDFFilename As String = ""
    ''' <summary>
    ''' Printer name. "Default" is turned into an empty string before printer selection, and
    ''' PrintTicket sends nothing when it is "Don't Print".
    ''' </summary>
    Dim m_Device As String = ""
    ''' <summary>
    ''' Copy count handed to SelectPrinter.
    ''' </summary>
    Dim m_Copies As Integer = 1
    Dim m_ShowPrinterSelectDialog As Boolean = True
    ''' <summary>
    ''' When True, BuildInvoice runs a measuring pass that grows the Body region before anything is
    ''' drawn.
    ''' </summary>
    Dim m_MeasureContinuous As Boolean = False
    ''' <summary>
    ''' Requests equipment data; it is used only if the invoice has at least one equipment item
    ''' marked Selected.
    ''' </summary>
    Dim m_IncludeEquipment As Boolean = False
    ''' <summary>
    ''' Prints selected equipment as a table at the top of the Body region; the table is drawn only
    ''' when equipment is also enabled through IncludeEquipment.
    ''' </summary>
    Dim m_PrintEquipInBody As Boolean = False
    ''' <summary>
    ''' When True together with the invoice tax's SalesTax flag, flat-rate (product type F) lines
    ''' show and total their amount with all six taxes folded in, and those taxes stay out of the
    ''' separate tax totals.
    ''' </summary>
    Dim m_CombineFlatRateTax As Boolean = False
    ''' <summary>
    ''' Shows item prices with five decimals instead of two.
    ''' </summary>
    Dim m_ExtendPriceDecimals As Boolean = False
    '****The following fields define company headquarters
    Dim m_CompanyName As String
    ''' <summary>
    ''' Headquarters address used for the Company Address field and the ticket header; the second
    ''' address line and the fax line are left out when empty.
    ''' </summary>
    Dim m_CompanyAddress1 As String
    Dim m_CompanyAddress2 As String
    Dim m_CompanyCity As String
    Dim m_CompanyState As String
    Dim m_CompanyZip As String
    Dim m_CompanyPhone As String
    Dim m_CompanyFax As String
    '****The following fields contain totals for the invoice****
    Dim m_dblSubTotal As Double = 0.0
    ''' <summary>
    ''' All totals are reset and recomputed by AddTotals on each build, then formatted into the
    ''' individual total fields of the form.
    ''' </summary>
    Dim m_dblTax As Double = 0.0
    Dim m_dblGST As Double = 0.0
    Dim m_dblPST As Double = 0.0
    Dim m_dblTotal As Double = 0.0
    Dim m_dblPaid As Double = 0.0
    Dim m_dblBalance As Double = 0.0
    Dim m_dblMatAmount As Double = 0.0
    Dim m_dblLabAmount As Double = 0.0
    Dim m_dblOtherAmount As Double = 0.0
    Dim m_dblPaidCheck As Double = 0.0
    Dim m_dblPaidCreditCard As Double = 0.0
    Dim m_dblPaidOther As Double = 0.0
    ''' <summary>
    ''' Totals labels and amounts built by AddTotals as CRLF-separated blocks kept line for line in
    ''' step, so the nth label belongs to the nth amount when both are printed side by side.
    ''' </summary>
    Dim m_szTotalsTextBlock As String = ""
    Dim m_szTotalsLabelsBlock As String = ""
    ''' <summary>
    ''' Label for the grand total row, taken from the form's TotalDescription with [ReqNo] replaced
    ''' by the invoice's draw request number.
    ''' </summary>
    Dim m_szTotalText As String = ""

    ''' <summary>
    ''' Raw spooler entry points used only by PrintTicket. OpenPrinter and StartDocPrinter use the
    ''' Auto character set, while WritePrinter is declared Ansi so the ticket string is marshalled
    ''' as ANSI text.
    ''' </summary>
    Declare Auto Function OpenPrinter Lib "winspool.drv" (ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As Integer) As Long
    Declare Auto Function StartDocPrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr, ByVal Level As Integer, ByRef pDocInfo As DOCINFO) As Long
    Declare Unicode Function StartPagePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Long
    ''' <summary>
    ''' The buf argument is a byte count; PrintTicket passes the character count of the string,
    ''' which equals the ANSI byte count when each character converts to one byte.
    ''' </summary>
    Declare Ansi Function WritePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr, ByVal data As String, ByVal buf As Integer, ByRef pcWritten As Integer) As Long
    Declare Unicode Function EndPagePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Long
    Declare Unicode Function EndDocPrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Long
    Declare Unicode Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Long

    ''' <summary>
    ''' Read by BuildInvoice both in the measuring pass and when deciding whether to draw the
    ''' equipment table in the body.
    ''' </summary>
    Public Property PrintEquipInBody() As Boolean
        Get
            PrintEquipInBody = m_PrintEquipInBody
        End Get
        Set(ByVal value As Boolean)
            m_PrintEquipInBody = value
        End Set
    End Property

    Public Property MeasureContinuous() As Boolean
        Get
            MeasureContinuous = m_MeasureContinuous
        End Get
        Set(ByVal value As Boolean)
            m_MeasureContinuous = value
        End Set
    End Property

    ''' <summary>
    ''' Dispatch record for the Dispatch fields; it may be left Nothing, in which case those fields
    ''' print empty.
    ''' </summary>
    Public Property Dispatch() As DispatchRecordBase
        Get
            Dispatch = m_Dispatch
        End Get
        Set(ByVal value As DispatchRecordBase)
            m_Dispatch = value
        End Set
    End Property

    ''' <summary>
    ''' Combined with the invoice's equipment selection to decide whether Equip fields and the body
    ''' equipment table are filled.
    ''' </summary>
    Public Property IncludeEquipment() As Boolean
        Get
            IncludeEquipment = m_IncludeEquipment
        End Get
        Set(ByVal value As Boolean)
            m_IncludeEquipment = value
        End Set
    End Property

    Public Property CombineFlatRateTax() As Boolean
        Get
            CombineFlatRateTax = m_CombineFlatRateTax
        End Get
        Set(ByVal value As Boolean)
            m_CombineFlatRateTax = value
        End Set
    End Property

    ''' <summary>
    ''' Read only when formatting the Price column of the body.
    ''' </summary>
    Public Property ExtendPriceDecimals() As Boolean
        Get
            ExtendPriceDecimals = m_ExtendPriceDecimals
        End Get
        Set(ByVal value As Boolean)
            m_ExtendPriceDecimals = value
        End Set
    End Property

    Public Property CompanyName() As String
        Get
            CompanyName = m_CompanyName
        End Get
        Set(ByVal value As String)
            m_CompanyName = value
        End Set
    End Property

    Public Property CompanyAddress1() As String
        Get
            CompanyAddress1 = m_CompanyAddress1
        End Get
        Set(ByVal value As String)
            m_CompanyAddress1 = value
        End Set
    End Property

    Public Property CompanyAddress2() As String
        Get
            CompanyAddress2 = m_CompanyAddress2
        End Get
        Set(ByVal value As String)
            m_CompanyAddress2 = value
        End Set
    End Property

    Public Property CompanyCity() As String
        Get
            CompanyCity = m_CompanyCity
        End Get
        Set(ByVal value As String)
            m_CompanyCity = value
        End Set
    End Property

    Public Property CompanyState() As String
        Get
            CompanyState = m_CompanyState
        End Get
        Set(ByVal value As String)
            m_CompanyState = value
        End Set
    End Property

    Public Property CompanyZip() As String
        Get
            CompanyZip = m_CompanyZip
        End Get
        Set(ByVal value As String)
            m_CompanyZip = value
        End Set
    End Property

    Public Property CompanyPhone() As String
        Get
            CompanyPhone = m_CompanyPhone
        End Get
        Set(ByVal value As String)
            m_CompanyPhone = value
        End Set
    End Property

    Public Property CompanyFax() As String
        Get
            CompanyFax = m_CompanyFax
        End Get
        Set(ByVal value As String)
            m_CompanyFax = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to SelectPrinter; a False result from SelectPrinter makes PrintInvoice return False
    ''' with an empty ErrorDescription.
    ''' </summary>
    Public Property ShowPrinterSelectDialog() As Boolean
        Get
            ShowPrinterSelectDialog = m_ShowPrinterSelectDialog
        End Get
        Set(ByVal value As Boolean)
            m_ShowPrinterSelectDialog = value
        End Set
    End Property

    Public Property Copies() As Integer
        Get
            Copies = m_Copies
        End Get
        Set(ByVal value As Integer)
            m_Copies = value
        End Set
    End Property

    ''' <summary>
    ''' Set before printing to pick the printer; after PrintInvoice it holds the name the page
    ''' builder reports, which may differ from the one requested.
    ''' </summary>
    Public Property DeviceName() As String
        Get
            DeviceName = m_Device
        End Get
        Set(ByVal value As String)
            m_Device = value
        End Set
    End Property

    Public Property PDFFilename() As String
        Get
            PDFFilename = m_PDFFilename
        End Get
        Set(ByVal value As String)
            m_PDFFilename = value
        End Set
    End Property

    ''' <summary>
    ''' Invoice data source; required by BuildInvoice and read directly by PrintTicket.
    ''' </summary>
    Public Property SalesRecordObject() As SalesRecordBase
        Get
            SalesRecordObject = m_Invoice
        End Get
        Set(ByVal value As SalesRecordBase)
            m_Invoice = value
        End Set
    End Property

    ''' <summary>
    ''' Layout to fill. It is disposed and cleared after each PrintInvoice build, so a new form must
    ''' be assigned before printing again.
    ''' </summary>
    Public Property FormObject() As DesignForm
        Get
            FormObject = m_FormObject
        End Get
        Set(ByVal value As DesignForm)
            m_FormObject = value
        End Set
    End Property

    ''' <summary>
    ''' Message from the last failure; for build failures it ends with the CurStep number of the
    ''' stage that failed.
    ''' </summary>
    Public ReadOnly Property ErrorDescription() As String
        Get
            ErrorDescription = m_Err
        End Get
    End Property

    ''' <summary>
    ''' Runs one full invoice print: prepares the PDF target and printer, builds the pages, then
    ''' sends them to PDF or printer and clears the page builder. It returns False when
    ''' SelectPrinter returns False, when BuildInvoice fails or on any exception, with the message
    ''' available through ErrorDescription.
    ''' </summary>
    Public Function PrintInvoice() As Boolean
        m_Err = ""

        Try
            If PDFFilename.Trim <> "" Then
                If PDFFilename.Trim <> "" Then
                    ' Dir$ with Normal attributes returns a name only when a matching file exists,
                    ' so Kill runs only for an existing file.
                    If Len(Dir$(PDFFilename, FileAttribute.Normal)) > 0 Then
                        Kill(PDFFilename)
                    End If
                End If
            End If

            ' "Default" is mapped to an empty name before it reaches SelectPrinter.
            If m_Device = "Default" Then
                m_Device = ""
            End If

            Dim usr As System.Drawing.GraphicsUnit = System.Drawing.GraphicsUnit.World
            If m_PageBuild.SelectPrinter(m_Device, Copies, m_ShowPrinterSelectDialog) = False Then
                m_Err = ""
                Return False
            End If
            ' Reads back the selected device so DeviceName reflects what the page builder ended up
            ' with.
            m_Device = m_PageBuild.DeviceName
            ' BuildInvoice measures text against this Graphics in pixels; the previous PageUnit is
            ' saved in usr and put back before output.
            m_Graphics = C1.C1Preview.C1PrintDocument.MeasurementGraphics
            usr = m_Graphics.PageUnit
            m_Graphics.PageUnit = System.Drawing.GraphicsUnit.Pixel

            Dim bSuccessful As Boolean = BuildInvoice()
            If (bSuccessful = True) Then
                ' The saved unit is restored before PrintPDF or PrintDocument renders the built
                ' pages.
                m_Graphics.PageUnit = usr
                If PDFFilename.Trim <> "" Then
                    m_PageBuild.PrintPDF(PDFFilename)
                Else
                    m_PageBuild.PrintDocument()
                End If
                ' Clear runs on both the success and failure branches so the next call starts with
                ' an empty page builder.
                m_PageBuild.Clear()
                Return True
            Else
                m_PageBuild.Clear()
                Return False
            End If
        Catch except As Exception
            m_Err = except.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True as soon as a visible field whose name starts with "Dispatch " is found. It
    ''' moves the form's Selected cursor as a side effect, so callers must reselect an item before
    ''' reading field properties.
    ''' </summary>
    Function IsVisibleDispatchFields() As Boolean
        Dim bVisible As Boolean = False
        Dim x As Integer

        For x = 0 To m_FormObject.ItemCount - 1
            m_FormObject.Selected = x
            If Mid(m_FormObject.FieldName, 1, 9) = "Dispatch " Then
                If m_FormObject.Visible = True Then
                    bVisible = True
                    Exit For
                End If
            End If
        Next
        IsVisibleDispatchFields = bVisible
    End Function

    ''' <summary>
    ''' Same scan as IsVisibleDispatchFields for names starting with "History "; Mid$ with a length
    ''' longer than the name returns the whole name, so shorter names never match.
    ''' </summary>
    Function IsVisibleHistoryFields() As Boolean
        With m_FormObject
            Dim x As Integer
            Dim fname As String
            For x = 0 To .ItemCount - 1
                .Selected = x
                fname = .FieldName
                If Mid$(fname, 1, 8) = "History " And .Visible = True Then
                    Return True
                End If
            Next
        End With
        Return False
    End Function

    ''' <summary>
    ''' Fills every known field of the form, then lays out the Body region and draws pages into the
    ''' page builder. The stages are: checks, totals, header fields, equipment, dispatch and history
    ''' fields, an optional measuring pass, first page draw, body items, memo, totals and
    ''' signatures. CurStep records the stage, and a caught exception gets it appended so
    ''' ErrorDescription shows where the build stopped.
    ''' </summary>
    Private Function BuildInvoice() As Boolean
        BuildInvoice = True
        Dim x As Integer
        Dim page As Integer
        Dim y2 As Long
        Dim Y As Long
        Dim BottomY As Long
        Dim X2 As Long
        Dim LineHgt As Long
        Dim fname As String
        Dim test As Boolean
        Dim columncount As Integer
        Dim LastY As Long
        Dim txt As String
        Dim sMemo As String
        Dim FontName As String
        Dim FontSize As Integer
        Dim FontBold As Boolean
        Dim FontItalic As Boolean
        Dim FontUnderline As Boolean
        Dim Fontcolor As Long
        ' Stage marker appended to the error message; a failure while laying out sale items, for
        ' example, produces the message followed by " 18".
        Dim CurStep As Single = 0.0
        Dim lWidth As Long
        Dim sPrintHeaderText As String
        ' True when the layout has a visible Totals Block or Total Amount field; totals then go
        ' into the dedicated fields instead of the bottom of the Body.
        Dim bMFElementExists As Boolean = False
        Dim bEquipInLine As Boolean
        Dim sArrayTL() As String
        Dim sArrayTT() As String
        ' Each missing dependency returns False with its own message before AddTotals, which reads
        ' both the invoice and the form.
        If (m_Graphics Is Nothing) Then
            m_Err = "Error printing invoice: the graphics object has not been initialized"
            Return False
        End If

        If (m_Invoice Is Nothing) Then
            m_Err = "Error printing invoice: the invoice object has not been initialized"
            Return False
        End If

        If (m_FormObject Is Nothing) Then
            m_Err = "Error printing invoice: the form object has not been initialized"
            Return False
        End If

        ' Every item is visited, so any visible Totals Block or Total Amount field sets the flag;
        ' the cursor is left on the last item, and later loops set Selected again before reading
        ' fields.
        For x = 0 To m_FormObject.ItemCount - 1
            m_FormObject.Selected = x
            fname = m_FormObject.FieldName
            Select Case fname
                Case "Totals Block", "Total Amount"
                    If m_FormObject.Visible = True Then
                        bMFElementExists = True
                    End If
            End Select
        Next x

        'Figure out if we want equipment in the line item
        bEquipInLine = m_IncludeEquipment
        ' Equipment goes into the Equip fields only if IncludeEquipment is set and at least one
        ' equipment record has Selected True; with no records or no selected record the flag ends
        ' up False.
        If m_Invoice.EquipmentObject IsNot Nothing And bEquipInLine Then
            Dim eq As EquipmentBase = m_Invoice.EquipmentObject
            If eq.RecCount > 0 Then
                bEquipInLine = False
                For x = 0 To eq.RecCount - 1
                    eq.Bookmark = x
                    Dim ei As EquipmentItem = eq.SelectedItem
                    If ei.Selected = True Then
                        bEquipInLine = True
                        Exit For
                    End If
                Next
            Else
                bEquipInLine = False
            End If
        Else
            bEquipInLine = False
        End If
        ' AddTotals must run before the field loop and the totals split below, since both read the
        ' totals fields and blocks it fills.
        AddTotals()

        'Format Totals text

        sArrayTL = m_szTotalsLabelsBlock.Split(vbCrLf)
        ' Split into one string per printed row; because each block ends with a line break, the
        ' last piece holds at most a line feed, which the output loops skip through their length
        ' check.
        sArrayTT = m_szTotalsTextBlock.Split(vbCrLf)

        Try
            CurStep = 1.0
            sPrintHeaderText = m_CompanyName & vbCrLf & m_CompanyAddress1
            If Len(m_CompanyAddress2) > 0 Then
                sPrintHeaderText &= vbCrLf & m_CompanyAddress2
            End If
            sPrintHeaderText &= vbCrLf & m_CompanyCity & " " & m_CompanyState & "  " & m_CompanyZip
            sPrintHeaderText &= vbCrLf & "Phone: " & m_CompanyPhone
            If Len(m_CompanyFax) > 0 Then
                sPrintHeaderText &= vbCrLf & "Fax: " & m_CompanyFax
            End If
            CurStep = 2.0
            With m_FormObject
                ' Memo text is printed after the items; PackingList is kept in test and lets
                ' material (type M) lines print even when PrintLine is False.
                sMemo = .Memo
                test = .PackingList
            End With
            CurStep = 10.0
            ' Field filling pass: each recognized field name gets text from the invoice, the
            ' totals or the dispatch record; names not listed keep their designed text.
            For x = 0 To m_FormObject.ItemCount - 1
                m_FormObject.Selected = x
                fname = m_FormObject.FieldName
                Select Case fname
                    Case "Company Address"
                        m_FormObject.Text = sPrintHeaderText
                    Case "Bill To"
                        ' Bill To and Ship To lines are joined with CRLF; the second address line
                        ' is included only when it is non-empty.
                        m_FormObject.Text = m_Invoice.BillingName & vbCrLf & m_Invoice.BillingAddress1
                        If m_Invoice.BillingAddress2.Length > 0 Then
                            m_FormObject.Text &= vbCrLf & m_Invoice.BillingAddress2
                        End If
                        m_FormObject.Text &= vbCrLf & m_Invoice.BillingCityStateZip
                    Case "Ship To"
                        m_FormObject.Text = m_Invoice.ShippingName
                        m_FormObject.Text = m_FormObject.Text & vbCrLf & m_Invoice.ShippingAddress1
                        If Len(m_Invoice.ShippingAddress2) > 0 Then
                            m_FormObject.Text = m_FormObject.Text & vbCrLf & m_Invoice.ShippingAddress2
                        End If
                        m_FormObject.Text = m_FormObject.Text & vbCrLf & m_Invoice.ShippingCityStateZip
                    Case "Purchase Order"
                        m_FormObject.Text = m_Invoice.PurchaseOrder
                    Case "Terms"
                        m_FormObject.Text = m_Invoice.Terms
                    Case "Sales Person"
                        m_FormObject.Text = m_Invoice.Salesman
                    Case "Invoice Date"
                        m_FormObject.Text = m_Invoice.InvoiceDate.ToShortDateString
                    Case "Invoice Number"
                        m_FormObject.Text = m_Invoice.Invoice
                    Case "Customer Number"
                        m_FormObject.Text = m_Invoice.Customer
                    ' Page text is cleared here and set to "Page n" only when a later page is
                    ' started.
                    Case "Page"
                        m_FormObject.Text = ""
                    Case "Job Number"
                        m_FormObject.Text = m_Invoice.Job
                    Case "Register ID"
                        m_FormObject.Text = m_Invoice.RegisterID
                    Case "Clerk"
                        m_FormObject.Text = m_Invoice.Clerk
                    Case "Due Date"
                        ' Comparing a Date with Nothing tests for the default Date value (midnight
                        ' on 1 January of year 1), which is treated as no date and printed as
                        ' empty text.
                        If m_Invoice.DueDate <> Nothing Then
                            m_FormObject.Text = m_Invoice.DueDate.ToShortDateString
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch"
                        m_FormObject.Text = m_Invoice.Dispatch
                    Case "Location"
                        m_FormObject.Text = m_Invoice.Location
                    Case "Department"
                        m_FormObject.Text = m_Invoice.Department
                    Case "Agreement"
                        m_FormObject.Text = m_Invoice.AgreementNo
                    Case "Warehouse"
                        m_FormObject.Text = m_Invoice.Warehouse
                    Case "Sales Sort"
                        m_FormObject.Text = m_Invoice.SortCode
                    Case "Tax Code"
                        m_FormObject.Text = m_Invoice.Tax.Code
                    Case "Phone 1"
                        m_FormObject.Text = m_Invoice.Phone1
                    Case "Phone 1 Label"
                        m_FormObject.Text = m_Invoice.Phone1Label
                    Case "Phone 2"
                        m_FormObject.Text = m_Invoice.Phone2
                    Case "Phone 2 Label"
                        m_FormObject.Text = m_Invoice.Phone2Label
                    Case "Phone 3"
                        m_FormObject.Text = m_Invoice.Phone3
                    Case "Phone 3 Label"
                        m_FormObject.Text = m_Invoice.Phone3Label
                    Case "Phone 4"
                        m_FormObject.Text = m_Invoice.Phone4
                    Case "Phone 4 Label"
                        m_FormObject.Text = m_Invoice.Phone4Label
                    Case "Loc Ph 1"
                        m_FormObject.Text = m_Invoice.LocationPhone1
                    Case "Loc Ph 1 Lbl"
                        m_FormObject.Text = m_Invoice.LocationContact
                    Case "Loc Ph 2"
                        m_FormObject.Text = m_Invoice.LocationPhone2
                    Case "Loc Ph 2 Lbl"
                        m_FormObject.Text = m_Invoice.LocationContact2
                    Case "Loc Ph 3"
                        m_FormObject.Text = m_Invoice.LocationPhone3
                    Case "Loc Ph 3 Lbl"
                        m_FormObject.Text = m_Invoice.LocationContact3
                    Case "Loc Ph 4"
                        m_FormObject.Text = m_Invoice.LocationPhone4
                    Case "Loc Ph 4 Lbl"
                        m_FormObject.Text = m_Invoice.LocationContact4
                    Case "Loc Ph 5"
                        m_FormObject.Text = m_Invoice.LocationPhone5
                    Case "Loc Ph 6"
                        m_FormObject.Text = m_Invoice.LocationPhone6
                    Case "Contact"
                        m_FormObject.Text = m_Invoice.LocationContact
                    Case "Contact 2"
                        m_FormObject.Text = m_Invoice.LocationContact2
                    Case "Contact 3"
                        m_FormObject.Text = m_Invoice.LocationContact3
                    Case "Contact 4"
                        m_FormObject.Text = m_Invoice.LocationContact4
                    Case "Contact 5"
                        m_FormObject.Text = m_Invoice.LocationContact5
                    Case "Contact 6"
                        m_FormObject.Text = m_Invoice.LocationContact6
                    Case "Clerk Name"
                        m_FormObject.Text = m_Invoice.ClerkName
                    Case "Sales Person Name"
                        m_FormObject.Text = m_Invoice.SalesmanName
                    Case "Location Notes"
                        m_FormObject.Text = m_Invoice.LocationNotes
                    Case "Custom 1"
                        ' Custom fields use the invoice's default indexed property with indexes 1
                        ' through 16.
                        m_FormObject.Text = m_Invoice(1)
                    Case "Custom 2"
                        m_FormObject.Text = m_Invoice(2)
                    Case "Custom 3"
                        m_FormObject.Text = m_Invoice(3)
                    Case "Custom 4"
                        m_FormObject.Text = m_Invoice(4)
                    Case "Custom 5"
                        m_FormObject.Text = m_Invoice(5)
                    Case "Custom 6"
                        m_FormObject.Text = m_Invoice(6)
                    Case "Custom 7"
                        m_FormObject.Text = m_Invoice(7)
                    Case "Custom 8"
                        m_FormObject.Text = m_Invoice(8)
                    Case "Custom 9"
                        m_FormObject.Text = m_Invoice(9)
                    Case "Custom 10"
                        m_FormObject.Text = m_Invoice(10)
                    Case "Custom 11"
                        m_FormObject.Text = m_Invoice(11)
                    Case "Custom 12"
                        m_FormObject.Text = m_Invoice(12)
                    Case "Custom 13"
                        m_FormObject.Text = m_Invoice(13)
                    Case "Custom 14"
                        m_FormObject.Text = m_Invoice(14)
                    Case "Custom 15"
                        m_FormObject.Text = m_Invoice(15)
                    Case "Custom 16"
                        m_FormObject.Text = m_Invoice(16)
                    ' Signature fields are emptied here; their images are drawn later at the field
                    ' position by PrintSignature.
                    Case "Signature", "Authorization Signature", "Acceptance Signature"
                        m_FormObject.Text = ""
                    Case "Authorization Contract Title"
                        m_FormObject.Text = m_Invoice.AuthorizeSignature.ContractTitle
                    Case "Authorization Contract"
                        ' Contract text is set to wrap within the field before the text is
                        ' assigned.
                        m_FormObject.WrapText = True
                        m_FormObject.Text = m_Invoice.AuthorizeSignature.Contract
                    Case "Acceptance Contract Title"
                        m_FormObject.Text = m_Invoice.AcceptanceSignature.ContractTitle
                    Case "Acceptance Contract"
                        m_FormObject.WrapText = True
                        m_FormObject.Text = m_Invoice.AcceptanceSignature.Contract
                    ' Totals label and block fields are emptied here; their rows are drawn later
                    ' from the split totals blocks.
                    Case "Totals Labels"
                        m_FormObject.Text = ""
                    Case "Totals Block"
                        m_FormObject.Text = ""
                    Case "Subtotal"
                        ' Currency format: 1234.5 becomes "$1,234.50" and 0 becomes "$0.00".
                        m_FormObject.Text = Format(m_dblSubTotal, "$#,###,##0.00")
                    Case "Total Tax"
                        m_FormObject.Text = Format(m_dblTax, "$#,###,##0.00")
                    Case "Total GST"
                        m_FormObject.Text = Format(m_dblGST, "$#,###,##0.00")
                    Case "Total PST"
                        m_FormObject.Text = Format(m_dblPST, "$#,###,##0.00")
                    Case "Total Amount"
                        m_FormObject.Text = Format(m_dblTotal, "$#,###,##0.00")
                    Case "Total Material Sale"
                        m_FormObject.Text = Format(m_dblMatAmount, "$#,###,##0.00")
                    Case "Total Labor Sale"
                        m_FormObject.Text = Format(m_dblLabAmount, "$#,###,##0.00")
                    Case "Total Other Sale"
                        m_FormObject.Text = Format(m_dblOtherAmount, "$#,###,##0.00")
                    Case "Total Paid"
                        m_FormObject.Text = Format(m_dblPaid, "$#,###,##0.00")
                    Case "Total Paid Check"
                        m_FormObject.Text = Format(m_dblPaidCheck, "$#,###,##0.00")
                    Case "Total Paid Credit Card"
                        m_FormObject.Text = Format(m_dblPaidCreditCard, "$#,###,##0.00")
                    Case "Total Paid Other"
                        m_FormObject.Text = Format(m_dblPaidOther, "$#,###,##0.00")
                    Case "Balance Owed"
                        m_FormObject.Text = Format(m_dblBalance, "$#,###,##0.00")
                    Case "Dispatch Received Date"
                        If m_Dispatch IsNot Nothing Then
                            ' An unset received date yields empty text instead of the default
                            ' date.
                            If m_Dispatch.ReceivedDate = Nothing Then
                                m_FormObject.Text = ""
                            Else
                                m_FormObject.Text = m_Dispatch.ReceivedDate.ToShortDateString
                            End If
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Complete Date"
                        If m_Dispatch IsNot Nothing Then
                            If m_Dispatch.Complete = Nothing Then
                                m_FormObject.Text = ""
                            Else
                                m_FormObject.Text = m_Dispatch.Complete.ToShortDateString
                            End If
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Received By"
                        If m_Dispatch IsNot Nothing Then
                            m_FormObject.Text = m_Dispatch.ReceivedBy
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Notes"
                        If m_Dispatch IsNot Nothing Then
                            m_FormObject.Text = m_Dispatch.Notes
                            ' Notes without any line break get one appended, so the text always
                            ' contains at least one CRLF.
                            If Not m_FormObject.Text.Contains(vbCrLf) Then
                                m_FormObject.Text &= vbCrLf
                            End If
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Service Request 1"
                        If m_Dispatch IsNot Nothing Then
                            ' Code and description are joined with a space, so an empty request
                            ' still yields a single space.
                            m_FormObject.Text = m_Dispatch.ServiceRequest1 & " " & m_Dispatch.ServiceRequestDesc1
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Service Request 2"
                        If m_Dispatch IsNot Nothing Then
                            m_FormObject.Text = m_Dispatch.ServiceRequest2 & " " & m_Dispatch.ServiceRequestDesc2
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Service Request 3"
                        If m_Dispatch IsNot Nothing Then
                            m_FormObject.Text = m_Dispatch.ServiceRequest3 & " " & m_Dispatch.ServiceRequestDesc3
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Service Request 4"
                        If m_Dispatch IsNot Nothing Then
                            m_FormObject.Text = m_Dispatch.ServiceRequest4 & " " & m_Dispatch.ServiceRequestDesc4
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Total Travel"
                        ' Sums travel hours over all techs: minutes from DispatchTime to TimeOn,
                        ' both on DispatchDate, divided by 60. Example: 08:00 to 09:30 gives 90
                        ' minutes, printed as 1.50. Techs missing the date or either time are
                        ' skipped.
                        If m_Dispatch IsNot Nothing Then
                            Dim dblTravel As Double = 0.0
                            Dim nTech As Integer
                            For nTech = 0 To m_Dispatch.Techs.Count - 1
                                Dim tech As DispatchTech = m_Dispatch.Techs(nTech)
                                If tech.DispatchDate <> Nothing And tech.DispatchTime.Length > 0 And tech.TimeOn.Length > 0 Then
                                    Dim dt1 As Date = StringFormatVB.CombineDateTime(tech.DispatchDate, tech.DispatchTime)
                                    Dim dt2 As Date = StringFormatVB.CombineDateTime(tech.DispatchDate, tech.TimeOn)
                                    dblTravel += DateDiff(DateInterval.Minute, dt1, dt2) / 60.0
                                End If
                            Next
                            m_FormObject.Text = Format(dblTravel, "######0.00")
                        Else
                            m_FormObject.Text = ""
                        End If
                    Case "Dispatch Total Work"
                        ' Work hours run from TimeOn on DispatchDate to TimeOff on DateOff, so a
                        ' job ending the next day counts the hours across midnight. Example: 09:30
                        ' to 12:15 on the same day gives 165 minutes, printed as 2.75.
                        If m_Dispatch IsNot Nothing Then
                            Dim dblWork As Double = 0.0
                            Dim nTech As Integer
                            For nTech = 0 To m_Dispatch.Techs.Count - 1
                                Dim tech As DispatchTech = m_Dispatch.Techs(nTech)
                                If tech.DispatchDate <> Nothing And tech.DateOff <> Nothing And tech.TimeOn.Length > 0 And tech.TimeOff.Length > 0 Then
                                    Dim dt1 As Date = StringFormatVB.CombineDateTime(tech.DispatchDate, tech.TimeOn)
                                    Dim dt2 As Date = StringFormatVB.CombineDateTime(tech.DateOff, tech.TimeOff)
                                    dblWork += DateDiff(DateInterval.Minute, dt1, dt2) / 60.0
                                End If
                            Next
                            m_FormObject.Text = Format(dblWork, "######0.00")
                        Else
                            m_FormObject.Text = ""
                        End If
                End Select
            Next

            'Now empty all of the equipment and technician fields
            For x = 0 To m_FormObject.ItemCount - 1
                m_FormObject.Selected = x
                fname = m_FormObject.FieldName
                ' Numbered equipment and per-tech dispatch fields are cleared first, so slots
                ' without matching data print blank instead of their designed text; prefixes such
                ' as "Dispatch Time" also cover "Dispatch Time On" and "Dispatch Time Off".
                If Mid(fname, 1, 6) = "Equip " Then
                    m_FormObject.Text = ""
                ElseIf (Mid(fname, 1, 18) = "Dispatch Tech Name" Or Mid(fname, 1, 22) = "Dispatch Promised Date" Or Mid(fname, 1, 22) = "Dispatch Promised Time" Or Mid(fname, 1, 13) = "Dispatch Date" Or Mid(fname, 1, 13) = "Dispatch Time" Or Mid(fname, 1, 21) = "Dispatch Travel Hours" Or Mid(fname, 1, 19) = "Dispatch Work Hours") Then
                    m_FormObject.Text = ""
                End If
            Next

            ' Runs only when a dispatch record with a tech list exists; otherwise the per-tech
            ' fields stay blank from the clearing pass.
            If m_Dispatch IsNot Nothing Then
                If m_Dispatch.Techs IsNot Nothing Then
                    For x = 1 To m_FormObject.ItemCount - 1
                        m_FormObject.Selected = x
                        fname = m_FormObject.FieldName
                        If Mid(fname, 1, 9) = "Dispatch " Then
                            ' The slot number is the last character of the name: "Dispatch Tech
                            ' Name 2" gives d = 2, base name "Dispatch Tech Name" after dropping
                            ' the space and digit, and tech Techs(1). Names ending in a non-digit,
                            ' such as "Dispatch Notes", give Val = 0 and are skipped, as are
                            ' numbers above the tech count; only one digit is read, so slots 1 to
                            ' 9 can be addressed.
                            Dim d As Integer = CInt(Val(Mid(fname, Len(fname), 1)))
                            If d > 0 And d <= m_Dispatch.Techs.Count Then
                                Dim fnModified As String = Mid$(fname, 1, Len(fname) - 2)
                                Dim tech As DispatchTech = m_Dispatch.Techs(d - 1)
                                Select Case fnModified
                                    Case "Dispatch Tech Name"
                                        m_FormObject.Text = tech.TechName
                                    Case "Dispatch Promised Date"
                                        m_FormObject.Text = tech.PromisedDate
                                    Case "Dispatch Promised Time"
                                        m_FormObject.Text = tech.TruePromisedTime
                                    Case "Dispatch Date"
                                        ' Unset dates leave the text empty from the clearing pass.
                                        If tech.DispatchDate <> Nothing Then
                                            m_FormObject.Text = tech.DispatchDate.ToShortDateString
                                        End If
                                    Case "Dispatch Time"
                                        m_FormObject.Text = tech.DispatchTime
                                    Case "Dispatch Time On"
                                        m_FormObject.Text = tech.TimeOn
                                    Case "Dispatch Date Off"
                                        If tech.DateOff <> Nothing Then
                                            m_FormObject.Text = tech.DateOff.ToShortDateString
                                        End If
                                    Case "Dispatch Time Off"
                                        m_FormObject.Text = tech.TimeOff
                                    Case "Dispatch Travel Hours"
                                        ' Same travel and work formulas as the totals above,
                                        ' applied to a single tech.
                                        If tech.DispatchDate <> Nothing And tech.DispatchTime.Length > 0 And tech.TimeOn.Length > 0 Then
                                            Dim dt1 As Date = StringFormatVB.CombineDateTime(tech.DispatchDate, tech.DispatchTime)
                                            Dim dt2 As Date = StringFormatVB.CombineDateTime(tech.DispatchDate, tech.TimeOn)
                                            Dim dblHours As Double = DateDiff(DateInterval.Minute, dt1, dt2) / 60.0
                                            m_FormObject.Text = Format(dblHours, "######0.00")
                                        End If
                                    Case "Dispatch Work Hours"
                                        If tech.DispatchDate <> Nothing And tech.DateOff <> Nothing And tech.TimeOn.Length > 0 And tech.TimeOff.Length > 0 Then
                                            Dim dt1 As Date = StringFormatVB.CombineDateTime(tech.DispatchDate, tech.TimeOn)
                                            Dim dt2 As Date = StringFormatVB.CombineDateTime(tech.DateOff, tech.TimeOff)
                                            Dim dblHours As Double
                                            dblHours = DateDiff(DateInterval.Minute, dt1, dt2) / 60.0
                                            m_FormObject.Text = Format(dblHours, "######0.00")
                                        End If
                                End Select
                            End If
                        End If
                    Next
                End If
            End If

            ' Runs only when equipment is to appear in the Equip fields, as decided by
            ' bEquipInLine.
            If bEquipInLine Then
                For x = 0 To m_FormObject.ItemCount - 1
                    m_FormObject.Selected = x
                    fname = m_FormObject.FieldName
                    If Mid(fname, 1, 6) = "Equip " Then
                        ' Each "Equip <name> <n>" field shows the nth equipment item with Selected
                        ' True, counting only selected items: with items 0 and 2 selected and item
                        ' 1 not, "Equip Model 2" shows item 2's model. The name must end in a
                        ' space and one digit, since CInt converts the last character.
                        Dim i As Integer = CInt(Mid(fname, Len(fname), 1))
                        Dim fnmod As String = Mid$(fname, 1, Len(fname) - 2)
                        For j As Integer = 0 To m_Invoice.EquipmentObject.RecCount - 1
                            m_Invoice.EquipmentObject.Bookmark = j
                            Dim ei As EquipmentItem = m_Invoice.EquipmentObject.SelectedItem
                            If ei.Selected = True Then
                                ' Counts down once per selected item; when it reaches zero this is
                                ' the requested slot, and Exit For stops the scan.
                                i = i - 1
                                If i = 0 Then
                                    Select Case fnmod
                                        Case "Equip Mfg"
                                            m_FormObject.Text = ei.Mfg
                                        Case "Equip Model"
                                            m_FormObject.Text = ei.Model
                                        Case "Equip Serial"
                                            m_FormObject.Text = ei.Serial
                                        Case "Equip Install"
                                            If ei.Install <> Nothing Then
                                                m_FormObject.Text = ei.Install.ToShortDateString
                                            Else
                                                m_FormObject.Text = ""
                                            End If
                                        Case "Equip Warranty"
                                            If ei.Warranty <> Nothing Then
                                                m_FormObject.Text = ei.Warranty.ToShortDateString
                                            Else
                                                m_FormObject.Text = ""
                                            End If
                                        Case "Equip Agrmt"
                                            m_FormObject.Text = ei.SerAgrNo
                                        Case "Equip Location"
                                            m_FormObject.Text = ei.EquipLoc
                                        Case "Equip Notes"
                                            m_FormObject.Text = ei.Notes
                                        Case "Equip Sort"
                                            m_FormObject.Text = ei.SortCode
                                        Case "Equip Mfg Code"
                                            m_FormObject.Text = ei.Code
                                        Case "Equip Type"
                                            m_FormObject.Text = ei.EqType
                                        Case "Equip ID"
                                            m_FormObject.Text = ei.ID
                                        'User defined fields for equipment file
                                        Case "Equip Custom 1"
                                            m_FormObject.Text = ei.Custom1
                                        Case "Equip Custom 2"
                                            m_FormObject.Text = ei.Custom2
                                        Case "Equip Custom 3"
                                            m_FormObject.Text = ei.Custom3
                                        Case "Equip Custom 4"
                                            m_FormObject.Text = ei.Custom4
                                        Case "Equip Custom 5"
                                            m_FormObject.Text = ei.Custom5
                                        Case "Equip Custom 6"
                                            m_FormObject.Text = ei.Custom6
                                        Case "Equip Custom 7"
                                            m_FormObject.Text = ei.Custom7
                                        Case "Equip Custom 8"
                                            m_FormObject.Text = ei.Custom8
                                    End Select
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            'Now empty all of the history fields
            For x = 0 To m_FormObject.ItemCount - 1
                m_FormObject.Selected = x
                fname = m_FormObject.FieldName
                If Mid(fname, 1, 8) = "History " Then
                    m_FormObject.Text = ""
                End If
            Next

            ' History fields use the same "<name> <n>" scheme but index the history list directly:
            ' "History Code 3" reads History(2). Slots beyond the list count stay blank from the
            ' clearing pass.
            If m_Invoice.History IsNot Nothing Then
                For x = 0 To m_FormObject.ItemCount - 1
                    m_FormObject.Selected = x
                    fname = m_FormObject.FieldName
                    If Mid(fname, 1, 8) = "History " Then
                        ' As with the Equip fields, the last character of the name must be a digit
                        ' for CInt to convert it.
                        Dim i As Integer = CInt(Mid(fname, Len(fname), 1))
                        Dim fnmod As String = Mid$(fname, 1, Len(fname) - 2)
                        For j As Integer = 0 To m_Invoice.History.Count - 1
                            If i = (j + 1) Then
                                Dim hist As HistoryRecordsBase.HistoryRecord = m_Invoice.History(j)
                                Select Case fnmod
                                    Case "History Invoice"
                                        m_FormObject.Text = hist.Invoice
                                    Case "History Code"
                                        m_FormObject.Text = hist.Code
                                    Case "History Desc"
                                        m_FormObject.Text = hist.Description
                                    Case "History Date"
                                        If hist.InvDate <> Nothing Then
                                            m_FormObject.Text = hist.InvDate.ToShortDateString
                                        Else
                                            m_FormObject.Text = ""
                                        End If
                                    Case "History EPA"
                                        m_FormObject.Text = hist.EPA.ToString
                                    Case "History Ref"
                                        m_FormObject.Text = hist.Reference
                                    Case "History Emp"
                                        m_FormObject.Text = hist.EmpNo
                                End Select
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If

            CurStep = 13.0
            ' Page numbering starts at 1; the first page's Page field is blank, and later pages
            ' get "Page n".
            page = 1
            fname = "Page"
            ' FieldByName returns -1 when the layout has no such field, which is checked before
            ' selecting it.
            Dim nPageColumn As Integer = m_FormObject.FieldByName(fname)
            'Jump to the page column and change text
            If nPageColumn <> -1 Then
                m_FormObject.Selected = nPageColumn
                m_FormObject.Text = ""
            End If

            CurStep = 14.0
            'Now Jump to the Body section
            m_FormObject.Selected = m_FormObject.FieldByName("Body")
            X2 = m_FormObject.X
            Y = m_FormObject.Y + 10
            LastY = m_FormObject.Y + m_FormObject.Height
            y2 = Y
            LineHgt = m_FormObject.LineHeight("Body", m_Graphics)
            FontName = m_FormObject.FontName
            FontSize = m_FormObject.FontSize
            FontBold = m_FormObject.FontBold
            FontItalic = m_FormObject.FontItalic
            FontUnderline = m_FormObject.FontUnderline
            Fontcolor = m_FormObject.FontColor

            CurStep = 15.0
            ' An invisible Body skips all body content, totals and signatures; only the field draw
            ' and a NewPage happen.
            If m_FormObject.Visible Then
                'First measure the memo field if necessary
                If m_MeasureContinuous Then
                    With m_Invoice
                        'If printing equipment data as part of the sales line item, then measure for it first.
                        If PrintEquipInBody Then
                            Dim i As Integer
                            For i = 0 To .EquipmentObject.RecCount - 1
                                .EquipmentObject.Bookmark = i
                                Dim ei As EquipmentItem = .EquipmentObject.SelectedItem
                                If ei.Selected = True Then
                                    ' One line is reserved per selected equipment item.
                                    If y2 + (LineHgt * 5) > LastY Then
                                        m_FormObject.Grow("Body", LineHgt)
                                        LastY += LineHgt
                                    End If
                                    y2 += LineHgt
                                End If
                            Next
                        End If

                        For Each sr As SalesLedRecord In m_Invoice.Items
                            ' Lines count when PrintLine is set, or when they are material (M)
                            ' lines on a packing-list form.
                            If sr.PrintLine Or (sr.ProductType = "M" And test = True) Then
                                If y2 + (LineHgt * 5) > LastY Then
                                    m_FormObject.Grow("Body", LineHgt)
                                    LastY += LineHgt
                                End If
                                txt = sr.Description
                                If Len(sr.Serial) > 0 Then
                                    txt = txt & vbCrLf & "S/N " & sr.Serial
                                End If
                                columncount = m_FormObject.ColumnByName("Body", "Description")
                                If m_FormObject.ColumnVisible("Body", columncount) = True And Len(txt) > 0 Then
                                    Do Until Len(txt) = 0
                                        If y2 + (LineHgt * 5) > LastY Then
                                            m_FormObject.Grow("Body", LineHgt)
                                            LastY += LineHgt
                                        End If
                                        ' OutputText returns the part of txt that did not fit on
                                        ' one line of the column, so the loop runs once per
                                        ' wrapped line and y2 advances one line each time.
                                        txt = m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount), FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, txt)
                                        y2 = y2 + LineHgt
                                    Loop
                                Else
                                    y2 += LineHgt
                                End If
                            End If
                        Next
                    End With
                    'Measure memo field
                    columncount = m_FormObject.ColumnByName("Body", "Description")
                    txt = sMemo
                    Do Until Len(txt) = 0
                        If y2 + (LineHgt * 5) > LastY Then
                            m_FormObject.Grow("Body", LineHgt)
                            LastY += LineHgt
                        End If
                        txt = m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount), FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, txt)
                        y2 = y2 + LineHgt
                    Loop
                    ' Without a dedicated totals field, one line per totals piece is reserved at
                    ' the bottom of the Body.
                    If bMFElementExists = False Then
                        Dim x3 As Integer
                        For x3 = 0 To sArrayTT.Length - 1
                            If y2 + LineHgt > LastY Then
                                m_FormObject.Grow("Body", LineHgt)
                                LastY += LineHgt
                            End If
                            y2 = y2 + LineHgt
                        Next
                    End If
                End If
            End If
            CurStep = 16.0
            ' Draws all fields with the text filled in above as the first page; the Body item is
            ' then reselected before its visibility is read.
            m_FormObject.Draw(m_PageBuild, m_Graphics)
            m_FormObject.Selected = m_FormObject.FieldByName("Body")
            CurStep = 17.0
            ' Drawing starts again from the top text line of the Body.
            y2 = Y
            If m_FormObject.Visible = True Then
                ' Equipment table: fixed Arial 8 columns at offsets 5, 100, 225, 350, 410, 535,
                ' 610 and 675 from the Body's left edge, a bold header and then one row per
                ' selected equipment item. These offsets and widths are fixed numbers, independent
                ' of the Body's column settings.
                If PrintEquipInBody = True And bEquipInLine = True Then
                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 5, y2, 100, "Arial", 8, True, False, False, Fontcolor, "Manufacturer")
                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 100, y2, 125, "Arial", 8, True, False, False, Fontcolor, "Model")
                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 225, y2, 125, "Arial", 8, True, False, False, Fontcolor, "Serial #")
                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 350, y2, 60, "Arial", 8, True, False, False, Fontcolor, "Type")
                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 410, y2, 125, "Arial", 8, True, False, False, Fontcolor, "Mfg Code")
                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 535, y2, 75, "Arial", 8, True, False, False, Fontcolor, "Warranty")
                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 610, y2, 65, "Arial", 8, True, False, False, Fontcolor, "Location")
                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 675, y2, 100, "Arial", 8, True, False, False, Fontcolor, "Agreement")
                    y2 += LineHgt
                    For b As Integer = 0 To m_Invoice.EquipmentObject.RecCount - 1
                        m_Invoice.EquipmentObject.Bookmark = b
                        Dim ei As EquipmentItem = m_Invoice.EquipmentObject.SelectedItem
                        If ei.Selected = True Then
                            If y2 + LineHgt > LastY Then
                                ' Page break: start a new page, bump the page counter, set the
                                ' Page field to "Page 2" and so on, redraw the form on the new
                                ' page, and restart at the top text line. The same sequence is
                                ' repeated at every break below.
                                m_PageBuild.NewPage()
                                page += 1
                                m_FormObject.Selected = m_FormObject.FieldByName("Page")
                                m_FormObject.Text = "Page " & page
                                m_FormObject.Draw(m_PageBuild, m_Graphics)
                                y2 = Y
                            End If
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 5, y2, 100, "Arial", 8, False, False, False, Fontcolor, ei.Mfg)
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 100, y2, 125, "Arial", 8, False, False, False, Fontcolor, ei.Model)
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 225, y2, 125, "Arial", 8, False, False, False, Fontcolor, ei.Serial)
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 350, y2, 60, "Arial", 8, False, False, False, Fontcolor, ei.EqType)
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 410, y2, 125, "Arial", 8, False, False, False, Fontcolor, ei.Code)
                            If ei.Warranty <> Nothing Then
                                ' "short date" is the named Format style for the system short
                                ' date.
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 535, y2, 75, "Arial", 8, False, False, False, Fontcolor, Format(ei.Warranty, "short date"))
                            End If
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 610, y2, 65, "Arial", 8, False, False, False, Fontcolor, ei.EquipLoc)
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2 + 675, y2, 100, "Arial", 8, False, False, False, Fontcolor, ei.SerAgrNo)
                            y2 += LineHgt
                        End If
                    Next
                End If
                'Now print the items
                CurStep = 18.0

                With m_Invoice
                    For Each sr As SalesLedRecord In m_Invoice.Items
                        ' Drawn lines must be Accepted and either marked PrintLine or be material
                        ' lines on a packing-list form.
                        If sr.Accepted = True And (sr.PrintLine = True Or (sr.ProductType = "M" And test = True)) Then
                            ' Room is checked once per item before its columns are drawn; the
                            ' description loop below checks again for each wrapped line.
                            If y2 + LineHgt > LastY Then
                                m_PageBuild.NewPage()
                                page += 1
                                m_FormObject.Selected = m_FormObject.FieldByName("Page")
                                m_FormObject.Text = "Page " & page
                                m_FormObject.Draw(m_PageBuild, m_Graphics)
                                y2 = Y
                            End If
                            columncount = m_FormObject.ColumnByName("Body", "Quan")
                            If m_FormObject.ColumnVisible("Body", columncount) Then
                                ' Quantity is left blank for zero quantities and for SUB lines; a
                                ' quantity of 3 prints as "3.00".
                                If sr.Quantity <> 0 And sr.Product <> "SUB" Then
                                    m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount), FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, Format(sr.Quantity, "######0.00"))
                                End If
                            End If
                            ' Part numbers print only for inventory items; lines shown only
                            ' because of the packing-list rule (PrintLine False) are indented 30
                            ' units and narrowed by the same amount.
                            If sr.ItemType = InventoryPartEnum.ItemTypeEnum.Inventory Then
                                columncount = m_FormObject.ColumnByName("Body", "Part")
                                If m_FormObject.ColumnVisible("Body", columncount) Then
                                    If sr.PrintLine Then
                                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount), FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, sr.Product)
                                    Else
                                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount) + 30, y2, m_FormObject.ColumnWidth("Body", columncount) - 30, FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, sr.Product)
                                    End If
                                End If
                            End If
                            columncount = m_FormObject.ColumnByName("Body", "Price")
                            If m_FormObject.ColumnVisible("Body", columncount) Then
                                If sr.Price <> 0 And sr.Product <> "SUB" Then
                                    ' Price is hidden for flat-rate lines when both
                                    ' CombineFlatRateTax and the invoice's SalesTax are set; in
                                    ' that case the Amount column shows the tax-inclusive figure.
                                    If Not sr.ProductType = "F" Or Not m_CombineFlatRateTax Or Not m_Invoice.Tax.SalesTax Then
                                        ' ExtendPriceDecimals switches from two to five decimals:
                                        ' a price of 1.23456 prints as 1.23 or as 1.23456.
                                        If Not m_ExtendPriceDecimals Then
                                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount) - 3, FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, Format(sr.Price, "#,###,##0.00"))
                                        Else
                                            'In the case of medical supplies using fraction quantities
                                            'modify price to 5 decimal places
                                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount) - 3, FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, Format(sr.Price, "#,###,##0.00000"))
                                        End If
                                    End If
                                End If
                            End If
                            columncount = m_FormObject.ColumnByName("Body", "Amount")
                            If m_FormObject.ColumnVisible("Body", columncount) Then
                                If sr.Amount <> 0 Then
                                    ' Flat-rate lines under the combined-tax rule show Amount plus
                                    ' Tax1 to Tax6: 100.00 with taxes of 5.00 and 2.00 prints as
                                    ' 107.00, matching what AddTotals adds to the subtotal.
                                    If Not sr.ProductType = "F" Or Not m_CombineFlatRateTax Or Not m_Invoice.Tax.SalesTax Then
                                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount) - 3, FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, Format(sr.Amount, "#,###,##0.00"))
                                    Else
                                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount) - 3, FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, Format(sr.Amount + sr.Tax1 + sr.Tax2 + sr.Tax3 + sr.Tax4 + sr.Tax5 + sr.Tax6, "#,###,##0.00"))
                                    End If
                                End If
                            End If
                            columncount = m_FormObject.ColumnByName("Body", "Warehouse")
                            If m_FormObject.ColumnVisible("Body", columncount) Then
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount), FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, sr.Warehouse)
                            End If
                            'Equip Warranty
                            columncount = m_FormObject.ColumnByName("Body", "Warranty")
                            ' Warranty expiry prints only when a date is set.
                            If m_FormObject.ColumnVisible("Body", columncount) And sr.EquipExpire <> Nothing Then
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount), FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, sr.EquipExpire.ToShortDateString)
                            End If

                            txt = sr.Description
                            'See if a separator line is required
                            If Mid$(txt, 1, 4) = "----" Then
                                ' A description starting with four dashes draws a horizontal line
                                ' through the middle of the line height in the Amount column
                                ' instead of printing text, and still uses one line.
                                columncount = m_FormObject.ColumnByName("Body", "Amount")
                                If m_FormObject.ColumnVisible("Body", columncount) Then
                                    m_FormObject.OutputSeparator(m_PageBuild, m_Graphics, m_FormObject.ColumnX("Body", columncount), CInt(y2 + (LineHgt / 2)), m_FormObject.ColumnWidth("Body", columncount))
                                End If
                                y2 += LineHgt
                            Else
                                ' The serial number goes on its own line as "S/N ..." below the
                                ' description.
                                If Len(sr.Serial) > 0 Then
                                    txt = txt & vbCrLf & "S/N " & sr.Serial
                                End If
                                columncount = m_FormObject.ColumnByName("Body", "Description")
                                ' When the Description column is hidden or the text is empty, the
                                ' item still takes one line height so the next item starts on a
                                ' new row.
                                If m_FormObject.ColumnVisible("Body", columncount) And Len(txt) > 0 Then
                                    Do Until Len(txt) = 0
                                        If y2 + LineHgt > LastY Then
                                            m_PageBuild.NewPage()
                                            page += 1
                                            m_FormObject.Selected = m_FormObject.FieldByName("Page")
                                            m_FormObject.Text = "Page " & page
                                            m_FormObject.Draw(m_PageBuild, m_Graphics)
                                            y2 = Y
                                        End If
                                        txt = m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount), FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, txt)
                                        y2 = y2 + LineHgt
                                    Loop
                                Else
                                    y2 += LineHgt
                                End If
                            End If
                        End If
                    Next
                End With
                CurStep = 19.0
                'Finally print the "Memo field"
                columncount = m_FormObject.ColumnByName("Body", "Description")
                ' Memo text prints after all items in the Description column, wrapping and
                ' breaking pages like descriptions; an empty memo prints nothing.
                txt = sMemo
                Do Until Len(txt) = 0
                    If y2 + LineHgt > LastY Then
                        m_PageBuild.NewPage()
                        page += 1
                        m_FormObject.Selected = m_FormObject.FieldByName("Page")
                        m_FormObject.Text = "Page " & page
                        m_FormObject.Draw(m_PageBuild, m_Graphics)
                        y2 = Y
                    End If
                    txt = m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Body", columncount), m_FormObject.ColumnX("Body", columncount), y2, m_FormObject.ColumnWidth("Body", columncount), FontName, FontSize, FontBold, FontItalic, FontUnderline, Fontcolor, txt)
                    y2 = y2 + LineHgt
                Loop

                CurStep = 20.0

                ' No dedicated totals field: totals are drawn at the bottom of the Body, amounts
                ' right-aligned in the Amount column and labels left-aligned in the Description
                ' column, but only when the Amount column is visible.
                If bMFElementExists = False Then
                    'Will refer to Amount column of Body section
                    If m_FormObject.ColumnVisible("Body", m_FormObject.ColumnByName("Body", "Amount")) Then
                        ' BottomY is the height of all totals pieces except the trailing
                        ' remainder. Example: 4 pieces with LineHgt 20 give 60, so totals start 60
                        ' units above LastY. If the items already went past that start, a new page
                        ' is begun and the totals go at the bottom of that page.
                        BottomY = LineHgt * (sArrayTT.Length - 1)
                        If y2 > LastY - BottomY Then
                            'Finish this page, go to next page
                            m_PageBuild.NewPage()
                            page += 1
                            'Print a new header
                            m_FormObject.Selected = m_FormObject.FieldByName("Page")
                            m_FormObject.Text = "Page " & page
                            m_FormObject.Draw(m_PageBuild, m_Graphics)
                        End If
                        'Add the lines to the bottom of the page
                        y2 = LastY - BottomY
                        'Sales
                        X2 = m_FormObject.ColumnX("Body", m_FormObject.ColumnByName("Body", "Amount"))
                        lWidth = m_FormObject.ColumnWidth("Body", m_FormObject.ColumnByName("Body", "Amount")) - 3
                        '***** Add totals info to formobject at totals block and totals labels block
                        For Each s As String In sArrayTT
                            ' Pieces of length 0 or 1 (empty or a lone line feed) are not printed
                            ' but still advance one line, keeping labels and amounts in the same
                            ' rows.
                            If s.Length > 1 Then
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignRight, X2, y2, lWidth, FontName, FontSize, True, FontItalic, FontUnderline, Fontcolor, s.Replace(vbLf, ""))
                            End If
                            y2 += LineHgt
                        Next
                        ' Labels restart at the same top line so each label sits in the row of its
                        ' amount.
                        If m_FormObject.ColumnVisible("Body", m_FormObject.ColumnByName("Body", "Description")) Then
                            y2 = LastY - BottomY
                            X2 = m_FormObject.ColumnX("Body", m_FormObject.ColumnByName("Body", "Description"))
                            lWidth = m_FormObject.ColumnWidth("Body", m_FormObject.ColumnByName("Body", "Description"))
                            For Each s As String In sArrayTL
                                If s.Length > 1 Then
                                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2, y2, lWidth, FontName, FontSize, True, FontItalic, FontUnderline, Fontcolor, s.Replace(vbLf, ""))
                                End If
                                y2 += LineHgt
                            Next
                        End If
                    End If
                Else
                    'Totals Labels
                    m_FormObject.Selected = m_FormObject.FieldByName("Totals Labels")
                    ' Selected is read back and compared with -1 to detect a layout without this
                    ' field. Labels print at the field's own position and width in its own font,
                    ' one Body line height per piece.
                    If m_FormObject.Selected <> -1 Then
                        If m_FormObject.Visible = True Then
                            y2 = m_FormObject.Y
                            X2 = m_FormObject.X
                            lWidth = m_FormObject.Width
                            For Each s As String In sArrayTL
                                If s.Length > 1 Then
                                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignLeft, X2, y2, lWidth, m_FormObject.FontName, m_FormObject.FontSize, m_FormObject.FontBold, m_FormObject.FontItalic, m_FormObject.FontUnderline, m_FormObject.FontColor, s.Replace(vbLf, ""))
                                End If
                                y2 += LineHgt
                            Next
                        End If
                    End If
                    'Totals Block
                    m_FormObject.Selected = m_FormObject.FieldByName("Totals Block")
                    ' Amounts are right-aligned in the Totals Block field, row for row with the
                    ' labels above.
                    If m_FormObject.Selected <> -1 Then
                        If m_FormObject.Visible = True Then
                            y2 = m_FormObject.Y
                            X2 = m_FormObject.X
                            lWidth = m_FormObject.Width
                            For Each s As String In sArrayTT
                                If s.Length > 1 Then
                                    m_FormObject.OutputText(m_PageBuild, m_Graphics, DesignInvAlign.DesignInvAlignRight, X2, y2, lWidth, m_FormObject.FontName, m_FormObject.FontSize, m_FormObject.FontBold, m_FormObject.FontItalic, m_FormObject.FontUnderline, m_FormObject.FontColor, s.Replace(vbLf, ""))
                                End If
                                y2 += LineHgt
                            Next
                        End If
                    End If
                End If
                CurStep = 21.0
                ' Signature images are drawn at each visible signature field's top-left corner
                ' when the invoice holds signature data; all three use the caption "Customer
                ' Signature".
                m_FormObject.Selected = m_FormObject.FieldByName("Signature")
                If m_FormObject.Selected <> -1 Then
                    If m_FormObject.Visible = True Then
                        X2 = m_FormObject.X
                        y2 = m_FormObject.Y
                        If String.IsNullOrEmpty(m_Invoice.Signature) = False Then
                            If m_Invoice.Signature.Length > 0 Then m_FormObject.PrintSignature(m_PageBuild, m_Graphics, X2, y2, m_Invoice.Signature, "Customer Signature")
                        End If
                    End If
                End If

                m_FormObject.Selected = m_FormObject.FieldByName("Authorization Signature")
                If m_FormObject.Selected <> -1 Then
                    If m_FormObject.Visible = True Then
                        X2 = m_FormObject.X
                        y2 = m_FormObject.Y
                        If m_Invoice.AuthorizeSignature IsNot Nothing Then
                            If String.IsNullOrEmpty(m_Invoice.AuthorizeSignature.SignatureData) = False Then
                                If m_Invoice.AuthorizeSignature.SignatureData.Length > 0 Then m_FormObject.PrintSignature(m_PageBuild, m_Graphics, X2, y2, m_Invoice.AuthorizeSignature.SignatureData, "Customer Signature")
                            End If
                        End If
                    End If
                End If

                m_FormObject.Selected = m_FormObject.FieldByName("Acceptance Signature")
                If m_FormObject.Selected <> -1 Then
                    If m_FormObject.Visible = True Then
                        X2 = m_FormObject.X
                        y2 = m_FormObject.Y
                        If m_Invoice.AcceptanceSignature IsNot Nothing Then
                            If String.IsNullOrEmpty(m_Invoice.AcceptanceSignature.SignatureData) = False Then
                                If m_Invoice.AcceptanceSignature.SignatureData.Length > 0 Then m_FormObject.PrintSignature(m_PageBuild, m_Graphics, X2, y2, m_Invoice.AcceptanceSignature.SignatureData, "Customer Signature")
                            End If
                        End If
                    End If
                End If
                CurStep = 22.0
                ' Both the visible and invisible Body branches end with a NewPage call on the page
                ' builder.
                m_PageBuild.NewPage()
                CurStep = 23.0
            Else
                m_PageBuild.NewPage()
            End If
        Catch except As Exception
            ' The stage number is appended to the message, so a failure during item layout reads
            ' as the message followed by " 18".
            BuildInvoice = False
            m_Err = except.Message & " " & CurStep.ToString
        End Try

        'Release form object
        m_FormObject.Dispose()
        ' The form is disposed and cleared after the Try block whether it succeeded or not, so
        ' FormObject must be set again before the next PrintInvoice.
        m_FormObject = Nothing

        Return BuildInvoice
    End Function

    ''' <summary>
    ''' Computes all invoice totals and the aligned label and amount blocks from the accepted,
    ''' non-SUB sale lines and the payments. Every total is reset first, so repeated builds do not
    ''' accumulate.
    ''' </summary>
    Private Sub AddTotals()
        Dim nReqNo As Integer = 0
        Try
            ' Any exception from DrawRequestNo falls back to 0, so the total label still gets a
            ' number.
            nReqNo = m_Invoice.DrawRequestNo
        Catch ex As Exception
            nReqNo = 0
        End Try
        ' Example: a TotalDescription of "DRAW [ReqNo] TOTAL" with request number 3 becomes "DRAW
        ' 3 TOTAL".
        m_szTotalText = Me.m_FormObject.TotalDescription.Replace("[ReqNo]", nReqNo.ToString)
        m_dblBalance = 0.0

        m_dblGST = 0.0
        m_dblLabAmount = 0.0
        m_dblMatAmount = 0.0
        m_dblOtherAmount = 0.0
        m_dblPaid = 0.0
        m_dblPaidCheck = 0.0
        m_dblPaidCreditCard = 0.0
        m_dblPaidOther = 0.0
        m_dblPST = 0.0
        m_dblSubTotal = 0.0
        m_dblTax = 0.0
        m_dblTotal = 0.0

        'Add all of the totals up
        For Each sr As SalesLedRecord In m_Invoice.Items

            ' SUB lines and lines not Accepted contribute to no total.
            If sr.Product <> "SUB" And sr.Accepted = True Then

                ' The calculation for subtotal
                If Not sr.ProductType = "F" Or Not m_CombineFlatRateTax Or Not m_Invoice.Tax.SalesTax Then
                    ' Subtotal normally adds Amount; a flat-rate line with both CombineFlatRateTax
                    ' and SalesTax set adds Amount plus all six taxes. Example: Amount 100, Tax1 5
                    ' and Tax2 2 add 107 to the subtotal and nothing to tax; otherwise 100 goes to
                    ' the subtotal and 7 to the tax totals, so the grand total is 107 either way.
                    m_dblSubTotal += sr.Amount
                Else
                    m_dblSubTotal += sr.Amount + sr.Tax1 + sr.Tax2 + sr.Tax3 + sr.Tax4 + sr.Tax5 + sr.Tax6
                End If

                ' We base these on the product type, not the inv type.
                If sr.ProductType = "F" Then
                    ' Flat-rate lines split into their Labor, Material and Other parts; L and H
                    ' lines count as labor, M and E as material, and every other type as other.
                    m_dblLabAmount += sr.Labor
                    m_dblMatAmount += sr.Material
                    m_dblOtherAmount += sr.Other
                ElseIf sr.ProductType = "L" Or sr.ProductType = "H" Then
                    m_dblLabAmount += sr.Amount
                ElseIf sr.ProductType = "M" Or sr.ProductType = "E" Then
                    m_dblMatAmount += sr.Amount
                Else
                    m_dblOtherAmount += sr.Amount
                End If

                'This section handles the delineation of taxes if m_Invoice.SalesTax = True.  If false, then the 
                '  subtotal is used and no totaling of GST or Tax is needed or printed on to an invoice
                If m_Invoice.Tax.SalesTax = True Then
                    'If flat rate and box checked then total = 3 amount and taxes else total = total for each line
                    If Not sr.ProductType = "F" Or Not m_CombineFlatRateTax Then
                        ' With GST/PST taxation Tax2 is PST and the other five taxes are GST;
                        ' otherwise all six go into one tax total.
                        If m_Invoice.Tax.GSTPSTTax Then
                            m_dblGST += sr.Tax1 + sr.Tax3 + sr.Tax4 + sr.Tax5 + sr.Tax6
                            m_dblPST += sr.Tax2
                        Else
                            m_dblTax += sr.Tax1 + sr.Tax2 + sr.Tax3 + sr.Tax4 + sr.Tax5 + sr.Tax6
                        End If
                    End If
                End If
            End If
        Next

        ' For one invoice only the single tax total or the GST and PST pair can be non-zero, since
        ' GSTPSTTax picks one of them for every line.
        m_dblTotal = m_dblSubTotal + m_dblTax + m_dblGST + m_dblPST

        'Construct the totals block
        m_szTotalsLabelsBlock = ""
        m_szTotalsTextBlock = ""

        ' Subtotal and tax rows appear only when some tax is non-zero; otherwise the block starts
        ' with the total row. Each label append has a matching amount append so rows stay aligned.
        If m_dblTax + m_dblGST + m_dblPST <> 0 Then
            m_szTotalsLabelsBlock &= "SUBTOTAL" & vbCrLf
            m_szTotalsTextBlock &= Format(m_dblSubTotal, "$#,###,##0.00") & vbCrLf
            If m_Invoice.Tax.GSTPSTTax Then
                m_szTotalsLabelsBlock &= "GST" & vbCrLf & "PST" & vbCrLf
                m_szTotalsTextBlock &= Format(m_dblGST, "$#,###,##0.00") & vbCrLf & Format(m_dblPST, "$#,###,##0.00") & vbCrLf
            Else
                m_szTotalsLabelsBlock &= "TAX" & vbCrLf
                m_szTotalsTextBlock &= Format(m_dblTax, "$#,###,##0.00") & vbCrLf
            End If
        End If
        m_szTotalsLabelsBlock &= m_szTotalText & vbCrLf
        m_szTotalsTextBlock &= Format(m_dblTotal, "$#,###,##0.00") & vbCrLf

        ' Payment rows are shown when there is any payment or applied credit; otherwise the
        ' balance equals the total and no BALANCE row is added.
        If m_Invoice.PaymentsObject.AllPayments.Count > 0 Or m_Invoice.PaymentAppliedCredits <> 0 Then
            'Show all payments made as opposed to total only
            For Each tt As Tender In m_Invoice.PaymentsObject.AllPayments
                If tt.PayType = "Check" Then
                    m_szTotalsLabelsBlock &= "PAID Check " & tt.Check & vbCrLf
                    m_dblPaidCheck += tt.Amount
                ElseIf tt.PayType = "Credit Card" Then
                    ' Credit card rows use the name from CreditCardAccountNameForDisplay, followed
                    ' by an "Auth" row whose amount line is blank to keep the two blocks aligned.
                    Dim sTmp As String = CreditCardAccountNameForDisplay(tt.CardType, tt.CardNumber)
                    m_szTotalsLabelsBlock &= sTmp & vbCrLf
                    m_dblPaidCreditCard += tt.Amount
                Else
                    m_szTotalsLabelsBlock &= "PAID " & tt.PayType & vbCrLf
                    m_dblPaidOther += tt.Amount
                End If
                m_szTotalsTextBlock &= Format(tt.Amount, "$#,###,##0.00") & vbCrLf
                If tt.PayType = "Credit Card" Then
                    m_szTotalsLabelsBlock &= "Auth " & tt.Auth & vbCrLf
                    m_szTotalsTextBlock &= vbCrLf
                End If
            Next

            If m_Invoice.PaymentAppliedCredits <> 0.0 Then
                m_szTotalsLabelsBlock &= "CREDITS APPLIED" & vbCrLf
                m_szTotalsTextBlock &= Format(m_Invoice.PaymentAppliedCredits, "$#,###,##0.00") & vbCrLf
            End If

            m_szTotalsLabelsBlock &= "BALANCE" & vbCrLf
            ' Balance example: total 105.00, GrandTotal 50.00 and credits 10.00 give 45.00. The
            ' per-type paid totals come from AllPayments, while the paid total used for the
            ' balance is GrandTotal.
            m_dblPaid = m_Invoice.PaymentsObject.GrandTotal
            m_dblBalance = m_dblTotal - m_dblPaid - m_Invoice.PaymentAppliedCredits
            m_szTotalsTextBlock &= Format(m_dblBalance, "$#,###,##0.00") & vbCrLf
        Else
            m_dblBalance = m_dblTotal
        End If

    End Sub

    ''' <summary>
    ''' Builds a 39-column plain text receipt for the current invoice and sends it as raw ANSI text
    ''' to the printer named by DeviceName. With DeviceName "Don't Print" nothing is sent but True
    ''' is still returned; if the printer cannot be opened a message box is shown and the function
    ''' exits with its default False result.
    ''' </summary>
    Public Function PrintTicket() As Boolean
        Try
            Dim lngRV As Long
            Dim hMem As IntPtr
            Dim lngAns As Long
            Dim txt1 As String
            Dim retStr As String
            Dim SubTotal As Double = 0.0
            Dim response As Double
            Dim iWritten As Integer
            If m_Device <> "Don't Print" Then

                txt1 = Chr(7)
                Dim rs As Recordset = New Recordset
                ' Header lines are centred for a 40-character width by PrintCenter.
                txt1 = txt1 + PrintCenter(m_CompanyName) + vbCrLf
                txt1 = txt1 + PrintCenter(m_CompanyAddress1) + vbCrLf

                If Len(m_CompanyAddress2) > 0 Then txt1 = txt1 + PrintCenter(m_CompanyAddress2) + vbCrLf

                txt1 = txt1 + PrintCenter(m_CompanyCity + " " + m_CompanyState + "  " + m_CompanyZip) + vbCrLf
                txt1 = txt1 + PrintCenter(m_CompanyPhone) + vbCrLf

                If Len(m_CompanyFax) > 0 Then txt1 = txt1 + PrintCenter("Fax " + m_CompanyFax) + vbCrLf + vbCrLf

                ' Two-column rows: 19 characters left-aligned plus 20 right-aligned give 39
                ' characters per line.
                txt1 = txt1 + PadPrintingRight("Inv #" & m_Invoice.Invoice, 19)
                txt1 = txt1 + PadPrintingLeft(Now().ToShortDateString() & " " & Now().ToShortTimeString, 20) + vbCrLf

                txt1 = txt1 + PadPrintingRight("PO #" & m_Invoice.PurchaseOrder, 19)
                txt1 = txt1 + PadPrintingLeft("Clerk " & m_Invoice.Clerk, 20) + vbCrLf

                txt1 = txt1 + PadPrintingRight("Register " & m_Invoice.RegisterID, 19)
                txt1 = txt1 + PadPrintingLeft("Terms " & m_Invoice.Terms, 20) + vbCrLf

                rs.Close()
                rs = Nothing

                txt1 = txt1 + "=======================================" + vbCrLf
                ' The column header matches the item rows below: 15 + 1 + 6 + 1 + 7 + 1 + 8 = 39
                ' characters.
                txt1 = txt1 + "Part #         Quantity Each    Total" + vbCrLf
                txt1 = txt1 + "=======================================" + vbCrLf

                Dim dblTaxes As Double = 0.0

                Dim pname As String
                Dim dblQty As Double
                Dim dblEach As Double
                Dim dblTotal As Double
                ' Every invoice item is summed here without the SUB or Accepted filters used by
                ' AddTotals; a row is printed only when its description or amount is non-empty.
                For i As Short = 0 To m_Invoice.Items.Count - 1

                    ' The description is cut to 15 characters to fit the part column.
                    pname = Mid(m_Invoice.Item(i).Description, 1, 15)
                    dblQty = m_Invoice.Item(i).Quantity
                    dblEach = m_Invoice.Item(i).Price
                    dblTotal = m_Invoice.Item(i).Amount

                    If pname.Length > 0 Or dblTotal <> 0.0 Then
                        ' Example row: "WIDGET" with quantity 2, price 3.5 and amount 7 becomes
                        ' "WIDGET" padded to 15, then "  2.00", "   3.50" and "    7.00",
                        ' separated by single spaces.
                        txt1 = txt1 + PadPrintingRight(pname, 15) & " " & PadPrintingLeft(Format(dblQty, "##0.00"), 6) & " " & PadPrintingLeft(Format(dblEach, "###0.00"), 7) & " " & PadPrintingLeft(Format(dblTotal, "####0.00"), 8) & vbCrLf
                    End If

                    dblTaxes += m_Invoice.Item(i).Tax1 + m_Invoice.Item(i).Tax2 + m_Invoice.Item(i).Tax3 + m_Invoice.Item(i).Tax4 + m_Invoice.Item(i).Tax5 + m_Invoice.Item(i).Tax6
                    SubTotal += m_Invoice.Item(i).Amount

                Next i

                ' SubTotal becomes amounts plus taxes, so Net Amount prints SubTotal minus taxes
                ' and Invoice Total prints the tax-inclusive sum.
                SubTotal += dblTaxes

                txt1 = txt1 + vbCrLf _
                & "Net Amount                    " & PadPrintingLeft(Format(SubTotal - dblTaxes, "#####0.00"), 9) & vbCrLf _
                & "Tax                           " & PadPrintingLeft(Format(dblTaxes, "#####0.00"), 9) & vbCrLf _
                & "Invoice Total                 " & PadPrintingLeft(Format(SubTotal, "#####0.00"), 9) & vbCrLf _
                & vbCrLf

                Dim szTemp As String

                ' Lists Payments rather than the AllPayments used by AddTotals; each row is the
                ' pay type label padded to 30 characters plus the amount right-aligned in 9.
                For Each Tend As Tender In m_Invoice.PaymentsObject.Payments
                    If Tend.PayType = "Check" Then
                        szTemp = Tend.PayType & " " & Tend.Check
                    ElseIf Tend.PayType = "Credit Card" Then
                        szTemp = CreditCardAccountNameForDisplay(Tend.CardType, Tend.CardNumber)
                    Else
                        szTemp = Tend.PayType
                    End If
                    txt1 = txt1 + PadPrintingRight(szTemp, 30) + PadPrintingLeft(Format(Tend.Amount, "#####0.00"), 9) & vbCrLf
                    If Tend.PayType = "Credit Card" And Len(Tend.Auth) > 0 Then
                        txt1 = txt1 + "Auth " & Tend.Auth & vbCrLf
                    End If
                Next

                If m_Invoice.PaymentAppliedCredits <> 0.0 Then
                    txt1 = txt1 + PadPrintingRight("Applied Credits", 30) & PadPrintingLeft(Format(m_Invoice.PaymentAppliedCredits, "#####0.00"), 9) & vbCrLf
                End If


                retStr = ""
                Dim total As Double
                total = m_Invoice.PaymentsObject.Total
                ' Tax-inclusive total minus the payments Total minus applied credits. Example:
                ' total 42.50, paid 50.00 and no credits give -7.50, printed on a "Change" row
                ' with its minus sign kept.
                response = SubTotal - total - m_Invoice.PaymentAppliedCredits
                If response >= 0 Then
                    retStr = "Balance Due"
                Else
                    retStr = "Change"
                End If

                txt1 = txt1 + PadPrintingRight(retStr, 30) + PadPrintingLeft(Format(response, "#####0.00"), 9) + vbCrLf

                txt1 = txt1 + vbCrLf + vbCrLf + vbCrLf + "Signature: ____________________________" + vbCrLf
                ' Blank lines follow the signature line before the job ends.
                txt1 = txt1 + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf + vbCrLf

                ' OpenPrinter fills hMem with the printer handle; a zero result means the printer
                ' could not be opened.
                lngAns = OpenPrinter(m_Device, hMem, 0)

                If lngAns = 0 Then
                    ShowMessageBox("Unable to open the printer", MsgBoxStyle.OkOnly, Nothing)
                    Exit Function
                End If

                ' The spooler calls nest in this order: document, page, write, end page, end
                ' document, then close the handle. Level 1 tells StartDocPrinter that DocInfo has
                ' the DOC_INFO_1 layout; the output file and data type are passed as Nothing.
                Dim DocInfo As DOCINFO
                DocInfo.pDocName = "Ticket"
                DocInfo.pOutputFile = Nothing
                DocInfo.pDataType = Nothing
                lngRV = StartDocPrinter(hMem, 1, DocInfo)
                StartPagePrinter(hMem)
                ' Len(txt1) is the character count, passed as the byte count of the
                ' ANSI-marshalled string.
                WritePrinter(hMem, txt1, Len(txt1), iWritten)
                EndPagePrinter(hMem)
                EndDocPrinter(hMem)
                ClosePrinter(hMem)
            End If

            PrintTicket = True
        Catch EX As Exception
            m_Err = EX.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Centres text in a 40-character line by prefixing 20 minus half its length in spaces; the
    ''' result converts to Integer with banker's rounding. Example: 10 characters give 15 spaces,
    ''' and 7 characters give 20 - 3.5 = 16.5, rounded to 16.
    ''' </summary>
    Private Function PrintCenter(ByVal PrintText As String) As String
        Dim nSpaces As Integer
        nSpaces = 20 - Len(PrintText) / 2
        PrintCenter = Space(nSpaces) & PrintText
    End Function

    Private Function PadPrintingRight(ByVal s As String, ByVal iLength As Integer) As String
        ' Pads on the right to iLength; longer strings are returned unchanged, not truncated.
        Return s.PadRight(iLength, " ")
    End Function

    Private Function PadPrintingLeft(ByVal s As String, ByVal iLength As Integer) As String
        ' Pads on the left to iLength for right-aligned numbers; longer strings are returned
        ' unchanged.
        Return s.PadLeft(iLength, " ")
    End Function


    ''' <summary>
    ''' Managed layout of the spooler's DOC_INFO_1 record: document name, output file and data type,
    ''' each marshalled as a pointer to a wide-character string, matching the Unicode
    ''' StartDocPrinter that the Auto declaration selects on Unicode Windows.
    ''' </summary>
    Structure DOCINFO
        <MarshalAs(UnmanagedType.LPWStr)> Public pDocName As String
        <MarshalAs(UnmanagedType.LPWStr)> Public pOutputFile As String
        <MarshalAs(UnmanagedType.LPWStr)> Public pDataType As String
    End Structure
End Class
