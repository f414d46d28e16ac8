' Prints a purchase order on a stored form design. Print loads the design named FormName, sets up
' a printer or a PDF target, and calls PrintOrder, which fills the header fields from PO, Vendor
' and the company properties, draws them, then writes the order lines into the Body field's
' columns and starts new pages when the field fills. PO, Vendor, the connection and the properties
' object must all be set before Print, because PrintOrder reads them without checks. Failures are
' reported through a False result, with the reason left in ErrorDescription.
Option Strict Off
Option Explicit On

''' <summary>
''' Prints a purchase order (or vendor credit) on the company's "Purchase Order" form design: the
''' header fields from the order and its vendor, one body line per order line, to a printer or to
''' a PDF file.
''' </summary>
Public Class PrintPOForm

    Private m_objConn As SolveTia.DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_szLogonName As String = ""
    Private m_Err As String = ""
    Private m_PO As PurchaseOrder
    Private m_Vendor As VendorRecord
    ''' <summary>
    ''' One design object is reused by every Print call and is reloaded from FormName each time.
    ''' </summary>
    Private m_Inv As New DesignForm

    Public Sub SetConnectionObject(ByVal obj As Object)
        m_objConn = obj
    End Sub

    Public ReadOnly Property ConnectionObject() As Object
        Get
            Return m_objConn
        End Get
    End Property

    Public Sub SetLogonName(ByVal szName As Object)
        m_szLogonName = CStr(szName)
    End Sub

    Public Sub SetPropertiesObject(ByVal obj As Object)
        m_objProperties = obj
    End Sub

    Public Property PO() As PurchaseOrder
        Get
            Return m_PO
        End Get
        Set(ByVal Value As PurchaseOrder)
            m_PO = Value
        End Set
    End Property

    Public Property Vendor() As VendorRecord
        Get
            Return m_Vendor
        End Get
        Set(ByVal Value As VendorRecord)
            m_Vendor = Value
        End Set
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>
    ''' Prints the order on the design FormName, titled Title; with a PDF file name it is written
    ''' there instead of to the printer (Device, or the one chosen when ShowPrinterDialog).
    ''' </summary>
    Public Function Print(ByVal Device As String, ByVal FormName As String, ByVal Copies As Integer, ByVal Title As String, Optional ByVal ShowPrinterDialog As Boolean = True, Optional ByVal PDFFilename As String = "") As Boolean
        ' Any exception while loading, laying out or printing is caught here: its message goes to
        ' ErrorDescription and False is returned.
        Try
            With m_Inv
                .SetConnection(m_objConn)
                .FormName = FormName
                .WorkingFolder = ApplicationDataPath()
                If Not .Load() Then
                    m_Err = .ErrorDescription
                    Return False
                End If
            End With
            Dim objPageBuild As IDocumentPageBuild = New DocumentPageBuild
            ' When writing a PDF, an existing file of that name is deleted first and no printer is
            ' chosen. Otherwise a Device of "Default" is passed as "", and a cancelled printer
            ' choice ends the call with False.
            If PDFFilename.Trim.Length > 0 Then
                If Len(Dir(PDFFilename)) > 0 Then Kill(PDFFilename)
            ElseIf Not objPageBuild.SelectPrinter(IIf(Device = "Default", "", Device), Copies, ShowPrinterDialog) Then
                Return False
            End If
            ' The shared measurement graphics is switched to pixels for the layout, and its old
            ' unit is put back once PrintOrder has finished.
            Dim g As Drawing.Graphics = C1.C1Preview.C1PrintDocument.MeasurementGraphics
            Dim nOldUnit As GraphicsUnit = g.PageUnit
            g.PageUnit = GraphicsUnit.Pixel
            PrintOrder(objPageBuild, g, Title)
            g.PageUnit = nOldUnit
            If PDFFilename.Trim.Length > 0 Then Return objPageBuild.PrintPDF(PDFFilename)
            Return objPageBuild.PrintDocument()
        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Joins only the lines that are not blank, using CRLF. A blank second address line is dropped,
    ''' but the city line always has its ", " and is always kept.
    ''' </summary>
    Private Function Address(ByVal ParamArray Lines() As String) As String
        Return String.Join(vbCrLf, Lines.Where(Function(s) Not String.IsNullOrEmpty(Trim(s))).ToArray)
    End Function

    Private Sub PrintOrder(ByRef objPageBuild As IDocumentPageBuild, ByRef g As Drawing.Graphics, ByVal Title As String)
        Dim p As ESCProperties = m_objProperties
        ' Sets the text of each design field whose name appears below; fields with other names
        ' keep the text they have in the design.
        For i As Integer = 0 To m_Inv.ItemCount - 1
            m_Inv.Selected = i
            Select Case m_Inv.FieldName
                Case "Title"
                    m_Inv.Text = Title
                Case "Company Address"
                    m_Inv.Text = Address(p.Value(ESCPropertiesBase.eProperties.propCompanyName), p.Value(ESCPropertiesBase.eProperties.propCompanyAddr1), p.Value(ESCPropertiesBase.eProperties.propCompanyAddr2), _
                                         p.Value(ESCPropertiesBase.eProperties.propCompanyCity) & ", " & p.Value(ESCPropertiesBase.eProperties.propCompanyState) & "  " & p.Value(ESCPropertiesBase.eProperties.propCompanyZip), _
                                         "Phone: " & p.Value(ESCPropertiesBase.eProperties.propCompanyPhone))
                Case "Vendor"
                    m_Inv.Text = Address(m_Vendor.Company, m_Vendor.Add1, m_Vendor.Add2, m_Vendor.City & ", " & m_Vendor.State & "  " & m_Vendor.Zip)
                Case "Ship To"
                    m_Inv.Text = Address(m_PO.HeaderShipName, m_PO.HeaderShipAddr1, m_PO.HeaderShipAddr2, m_PO.HeaderShipAddr3)
                Case "PO Number"
                    m_Inv.Text = m_PO.HeaderPO
                Case "Date"
                    m_Inv.Text = StringFormatVB.FormatDate(m_PO.HeaderDate)
                Case "Date Expected"
                    ' An unset expected date prints as blank instead of a formatted empty date.
                    m_Inv.Text = IIf(m_PO.HeaderDateReq = Nothing, "", StringFormatVB.FormatDate(m_PO.HeaderDateReq))
                Case "Terms"
                    m_Inv.Text = m_PO.HeaderTerms
                Case "Ship Via"
                    m_Inv.Text = m_PO.HeaderShipVia
                Case "Buyer"
                    m_Inv.Text = m_PO.HeaderBuyer
                Case "Confirm To"
                    m_Inv.Text = m_PO.HeaderConfirmTo
                Case "Account Number"
                    m_Inv.Text = m_Vendor.AccountNumber
                Case "Phone 1"
                    m_Inv.Text = m_Vendor.Phone1
                Case "Phone 2"
                    m_Inv.Text = m_Vendor.Phone2
                Case "Fax"
                    m_Inv.Text = m_Vendor.Fax
                Case "Customer"
                    m_Inv.Text = Trim(m_PO.HeaderCustNo & " " & m_PO.HeaderLocNo)
                Case "Page"
                    ' The first page leaves the Page field blank; later pages get "Page n" when
                    ' they are started.
                    m_Inv.Text = ""
            End Select
        Next
        m_Inv.Draw(objPageBuild, g, False, False, "")

        ' Lines go only into the Body field; when it is hidden, the header alone is printed.
        m_Inv.Selected = m_Inv.FieldByName("Body")
        If Not m_Inv.Visible Then Exit Sub
        ' Lines start 10 pixels below the field's top, and a new page begins when a line would
        ' pass the field's bottom. For example, with a height of 300 and a line height of 20,
        ' lines sit at offsets 10 to 270, which gives 14 per page.
        Dim lTopY As Long = m_Inv.y + 10
        Dim lMaxY As Long = m_Inv.y + m_Inv.Height
        Dim lY As Long = lTopY
        Dim LineHeight As Long = m_Inv.LineHeight("Body", g)
        Dim iPage As Integer = 1
        For iLine As Integer = 0 To m_PO.LineCount - 1
            If lY + LineHeight > lMaxY Then
                objPageBuild.NewPage()
                iPage += 1
                ' On each new page, Page is set to that page number and drawn, and the selection
                ' goes back to Body for the lines that follow.
                m_Inv.Selected = m_Inv.FieldByName("Page")
                m_Inv.Text = "Page " & CStr(iPage)
                m_Inv.Draw(objPageBuild, g, False, False, "")
                m_Inv.Selected = m_Inv.FieldByName("Body")
                lY = lTopY
            End If
            ' Cell keys are the Body column names in the design; the price shows two to five
            ' decimals and the amount exactly two.
            Dim cells As New Dictionary(Of String, String) From {
                {"Quan", CStr(m_PO.Value(IPurchaseOrder.POFieldsEnum.eQuan, iLine))},
                {"Part", CStr(m_PO.Value(IPurchaseOrder.POFieldsEnum.ePart, iLine))},
                {"Description", CStr(m_PO.Value(IPurchaseOrder.POFieldsEnum.eDesc, iLine))},
                {"Price", Format(Val(CStr(m_PO.Value(IPurchaseOrder.POFieldsEnum.ePrice, iLine))), "#,##0.00###")},
                {"Amount", Format(Val(CStr(m_PO.Value(IPurchaseOrder.POFieldsEnum.eAmount, iLine))), "#,##0.00")},
                {"Job", CStr(m_PO.Value(IPurchaseOrder.POFieldsEnum.eNameOfJob, iLine))},
                {"Dispatch", CStr(m_PO.Value(IPurchaseOrder.POFieldsEnum.eDispatch, iLine))}}
            For Each kv In cells
                Dim iCol As Integer = m_Inv.ColumnByName("Body", kv.Key)
                ' Values whose column is missing (-1) or hidden in the design are not printed.
                If iCol <> -1 AndAlso m_Inv.ColumnVisible("Body", iCol) Then
                    m_Inv.OutputText(objPageBuild, g, m_Inv.ColumnAlign("Body", iCol), m_Inv.ColumnX("Body", iCol), lY, m_Inv.ColumnWidth("Body", iCol), m_Inv.FontName, m_Inv.FontSize, m_Inv.FontBold, m_Inv.FontItalic, m_Inv.FontUnderline, m_Inv.FontColor, kv.Value, 0, 0)
                End If
            Next
            lY += LineHeight
        Next
    End Sub

End Class
