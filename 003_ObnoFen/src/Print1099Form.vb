' Fills a loaded form layout with filer data from a Vendor1096Model and up to two recipient
' records, draws it as one page, and sends the collected pages to a printer or a PDF file. Callers
' load the layout with LoadForm and open a job with Begin. For each page they set Form1096, Form1
' and optionally Form2 and call Print, then finish with Commit. Begin creates the page builder
' that Print draws into and Commit outputs, so Print has no builder before Begin or after Commit.
' Commit also disposes the layout, so a new one must be assigned through Form before another job.
Imports SolveTia
Imports SolveTia.Models
Imports System.Drawing.Printing
Imports System.Drawing

Public Class Print1099Form
    Inherits ObjectBase
    ''' <summary>
    ''' Filer record whose values fill the header, totals and payer blocks on every page;
    ''' PrintTicket reads it without a null check, so it must be set before Print.
    ''' </summary>
    Private m_1096Form As Vendor1096Model
    ''' <summary>
    ''' Recipient record for the first slot, matched to field names without the " 2" suffix; when
    ''' Nothing, those items print empty.
    ''' </summary>
    Private m_Form1 As Vendor1099FormModel
    ''' <summary>
    ''' Recipient record for the second slot, matched to the " 2" field names; when Nothing, every
    ''' second-slot item is cleared, including the payer copies.
    ''' </summary>
    Private m_Form2 As Vendor1099FormModel
    ''' <summary>
    ''' A non-blank value sends output to this file instead of a printer, both in Begin and in
    ''' Commit.
    ''' </summary>
    Private m_PDFFilename As String = ""
    ''' <summary>
    ''' Printer settings stored by Begin and passed once to the builder's SelectPrinter.
    ''' </summary>
    Private m_Device As String = ""
    Private m_Copies As Integer = 0
    Private m_ShowPrinterSelectDialog As Boolean = False
    ''' <summary>
    ''' Created by Begin, given one page per Print call, and released by Commit.
    ''' </summary>
    Private m_PageBuild As IDocumentPageBuild
    ''' <summary>
    ''' Layout whose items are filled and drawn; LoadForm loads into it and Commit disposes it.
    ''' </summary>
    Private m_Inv As New DesignForm


    Public Property Form() As DesignForm
        Get
            Return m_Inv
        End Get
        Set(ByVal value As DesignForm)
            m_Inv = value
        End Set
    End Property

    Public Property Form1096() As Vendor1096Model
        Get
            Return m_1096Form
        End Get
        Set(ByVal value As Vendor1096Model)
            m_1096Form = value
        End Set
    End Property
    Public Property Form1() As Vendor1099FormModel
        Get
            Return m_Form1
        End Get
        Set(ByVal value As Vendor1099FormModel)
            m_Form1 = value
        End Set
    End Property
    Public Property Form2() As Vendor1099FormModel
        Get
            Return m_Form2
        End Get
        Set(ByVal value As Vendor1099FormModel)
            m_Form2 = value
        End Set
    End Property

    ''' <summary>
    ''' Walks every item of the layout, sets its text from the current records by field name, then
    ''' draws the whole layout and ends the page. The three Select blocks run in order for each
    ''' item, so a later block overrides text set by an earlier one.
    ''' </summary>
    Private Sub PrintTicket(ByRef objPageBuild As IDocumentPageBuild, ByRef g As Drawing.Graphics)
        Dim I As Integer

        For I = 0 To m_Inv.ItemCount - 1
            ' Setting Selected makes FieldName and Text refer to item I.
            m_Inv.Selected = I
            ' Clearing first means any item whose name matches no case draws empty instead of
            ' keeping text from the previous page.
            m_Inv.Text = ""
            Select Case m_Inv.FieldName
                Case "Filer's Fed ID Num"
                    m_Inv.Text = m_1096Form.EIN
                Case "Filer's Name"
                    m_Inv.Text = m_1096Form.Name
                Case "Filer's Street Address"
                    m_Inv.Text = m_1096Form.FullAddress
                Case "Filer's City State Zip"
                    m_Inv.Text = m_1096Form.CityStateZip
                Case "Filer's Phone"
                    m_Inv.Text = m_1096Form.Phone
                Case "Filer's Fax"
                    m_Inv.Text = m_1096Form.Fax
                Case "Total Amount Reported"
                    ' Format is used here instead of FormatNumber, so a zero total prints "0.00"
                    ' rather than a blank; 12345.6 prints "12,345.60".
                    m_Inv.Text = Format(m_1096Form.TotalAmountReported, "#,###,##0.00")
                Case "Total Fed Income Tax WH"
                    m_Inv.Text = Format(m_1096Form.FedIncomeTaxWH, "#,###,##0.00")
                Case "Total Number of Forms"
                    m_Inv.Text = m_1096Form.NumberOfForms.ToString
                Case "Contact"
                    m_Inv.Text = m_1096Form.Contact
                Case "Email"
                    m_Inv.Text = m_1096Form.Email
                ' The second slot repeats the payer block from the same filer data; the Else block
                ' below blanks these again when there is no second record.
                Case "Payer's Address", "Payer's Address 2"
                    ' Produces a three-line block: name, street address, then city, state and zip.
                    m_Inv.Text = m_1096Form.Name & Environment.NewLine & m_1096Form.FullAddress & Environment.NewLine & m_1096Form.CityStateZip
                Case "Payer's Phone", "Payer's Phone 2"
                    m_Inv.Text = m_1096Form.Phone
                Case "Payer's Fed ID Num", "Payer's Fed ID Num 2"
                    m_Inv.Text = m_1096Form.EIN
            End Select


            ' Only names without the " 2" suffix are handled here, so this block never touches
            ' second-slot items.
            If m_Form1 IsNot Nothing Then
                Select Case m_Inv.FieldName
                    Case "Rents"
                        m_Inv.Text = FormatNumber(m_Form1.Rents, "#,###,##0.00")
                    Case "Royalties"
                        m_Inv.Text = FormatNumber(m_Form1.Royalties, "#,###,##0.00")
                    Case "Other Income"
                        m_Inv.Text = FormatNumber(m_Form1.OtherIncome, "#,###,##0.00")
                    Case "Fed Income Tax WH"
                        m_Inv.Text = FormatNumber(m_Form1.FedIncomeTaxWH, "#,###,##0.00")
                    Case "Recipient's ID Num"
                        m_Inv.Text = m_Form1.RecipientsIDNum
                    Case "Fishing Boat Proceeds"
                        m_Inv.Text = FormatNumber(m_Form1.FishingBoatProceeds, "#,###,##0.00")
                    Case "Med and Health Care"
                        m_Inv.Text = FormatNumber(m_Form1.MedAndHealthCare, "#,###,##0.00")
                    Case "Recipient's Name"
                        m_Inv.Text = m_Form1.RecipientsName
                    Case "Recipient's Address"
                        m_Inv.Text = m_Form1.RecipientsAddress
                    Case "Recipient's City/State/Zip"
                        m_Inv.Text = m_Form1.RecipientsCityStateZip
                    Case "Non-Emp Comp"
                        m_Inv.Text = FormatNumber(m_Form1.NonEmpCompensation, "#,###,##0.00")
                    Case "Substitute Payments"
                        m_Inv.Text = FormatNumber(m_Form1.SubstitutePayments, "#,###,##0.00")
                    Case "Direct Sales > $5000"
                        ' Boolean flags print as a check mark "X" or stay empty.
                        If m_Form1.DirectSalesAboveThreshold Then
                            m_Inv.Text = "X"
                        Else
                            m_Inv.Text = ""
                        End If
                    Case "Crop Insurance Proc"
                        m_Inv.Text = FormatNumber(m_Form1.CropInsuranceProceeds, "#,###,##0.00")
                    Case "Account Number"
                        m_Inv.Text = m_Form1.AccountNumber
                    Case "2nd TIN not."
                        If m_Form1.SecondTINNot Then
                            m_Inv.Text = "X"
                        Else
                            m_Inv.Text = ""
                        End If
                    Case "Excess Goldn Para"
                        m_Inv.Text = FormatNumber(m_Form1.ExcessGoldenParachute, "#,###,##0.00")
                    Case "Gross Proc Attrny"
                        m_Inv.Text = FormatNumber(m_Form1.GrossProceedsToAttorney, "#,###,##0.00")
                    Case "Sec 409A Def"
                        m_Inv.Text = FormatNumber(m_Form1.Section409ADeferrals, "#,###,##0.00")
                    Case "Sec 409A Income"
                        m_Inv.Text = FormatNumber(m_Form1.Section409AIncome, "#,###,##0.00")
                    ' State fields always print blank whatever the record holds.
                    Case "State Tax WH"
                        m_Inv.Text = ""
                    Case "State/Payer's State #"
                        m_Inv.Text = ""
                    Case "State Income"
                        m_Inv.Text = ""
                    Case "Foreign Tax"
                        m_Inv.Text = FormatNumber(m_Form1.ForeignTaxPaid, "#,###,##0.00")
                    Case "Foreign or US Poss"
                        m_Inv.Text = m_Form1.ForeignCountryOrUSPossession
                End Select
            End If
            ' Matches the same fields as the block above, each with the " 2" suffix, read from the
            ' second record.
            If m_Form2 IsNot Nothing Then
                Select Case m_Inv.FieldName
                    Case "Rents 2"
                        m_Inv.Text = FormatNumber(m_Form2.Rents, "#,###,##0.00")
                    Case "Royalties 2"
                        m_Inv.Text = FormatNumber(m_Form2.Royalties, "#,###,##0.00")
                    Case "Other Income 2"
                        m_Inv.Text = FormatNumber(m_Form2.OtherIncome, "#,###,##0.00")
                    Case "Fed Income Tax WH 2"
                        m_Inv.Text = FormatNumber(m_Form2.FedIncomeTaxWH, "#,###,##0.00")
                    Case "Recipient's ID Num 2"
                        m_Inv.Text = m_Form2.RecipientsIDNum
                    Case "Fishing Boat Proceeds 2"
                        m_Inv.Text = FormatNumber(m_Form2.FishingBoatProceeds, "#,###,##0.00")
                    Case "Med and Health Care 2"
                        m_Inv.Text = FormatNumber(m_Form2.MedAndHealthCare, "#,###,##0.00")
                    Case "Recipient's Name 2"
                        m_Inv.Text = m_Form2.RecipientsName
                    Case "Recipient's Address 2"
                        m_Inv.Text = m_Form2.RecipientsAddress
                    Case "Recipient's City/State/Zip 2"
                        m_Inv.Text = m_Form2.RecipientsCityStateZip
                    Case "Non-Emp Comp 2"
                        m_Inv.Text = FormatNumber(m_Form2.NonEmpCompensation, "#,###,##0.00")
                    Case "Substitute Payments 2"
                        m_Inv.Text = FormatNumber(m_Form2.SubstitutePayments, "#,###,##0.00")
                    Case "Direct Sales > $5000 2"
                        If m_Form2.DirectSalesAboveThreshold Then
                            m_Inv.Text = "X"
                        Else
                            m_Inv.Text = ""
                        End If
                    Case "Crop Insurance Proc 2"
                        m_Inv.Text = FormatNumber(m_Form2.CropInsuranceProceeds, "#,###,##0.00")
                    Case "Account Number 2"
                        m_Inv.Text = m_Form2.AccountNumber
                    Case "2nd TIN not. 2"
                        If m_Form2.SecondTINNot Then
                            m_Inv.Text = "X"
                        Else
                            m_Inv.Text = ""
                        End If
                    Case "Excess Goldn Para 2"
                        m_Inv.Text = FormatNumber(m_Form2.ExcessGoldenParachute, "#,###,##0.00")
                    Case "Gross Proc Attrny 2"
                        m_Inv.Text = FormatNumber(m_Form2.GrossProceedsToAttorney, "#,###,##0.00")
                    Case "Sec 409A Def 2"
                        m_Inv.Text = FormatNumber(m_Form2.Section409ADeferrals, "#,###,##0.00")
                    Case "Sec 409A Income 2"
                        m_Inv.Text = FormatNumber(m_Form2.Section409AIncome, "#,###,##0.00")
                    Case "State Tax WH 2"
                        m_Inv.Text = ""
                    Case "State/Payer's State # 2"
                        m_Inv.Text = ""
                    Case "State Income 2"
                        m_Inv.Text = ""
                    Case "Foreign Tax 2"
                        m_Inv.Text = FormatNumber(m_Form2.ForeignTaxPaid, "#,###,##0.00")
                    Case "Foreign or US Poss 2"
                        m_Inv.Text = m_Form2.ForeignCountryOrUSPossession
                End Select
            Else
                ' No second record: clear every second-slot item. This runs after the first
                ' Select, so the payer address, phone and ID copies filled there also end up empty
                ' and that half of the page prints blank.
                Select Case m_Inv.FieldName
                    Case "Payer's Address 2"
                        m_Inv.Text = ""
                    Case "Payer's Phone 2"
                        m_Inv.Text = ""
                    Case "Rents 2"
                        m_Inv.Text = ""
                    Case "Royalties 2"
                        m_Inv.Text = ""
                    Case "Other Income 2"
                        m_Inv.Text = ""
                    Case "Fed Income Tax WH 2"
                        m_Inv.Text = ""
                    Case "Payer's Fed ID Num 2"
                        m_Inv.Text = ""
                    Case "Recipient's ID Num 2"
                        m_Inv.Text = ""
                    Case "Fishing Boat Proceeds 2"
                        m_Inv.Text = ""
                    Case "Med and Health Care 2"
                        m_Inv.Text = ""
                    Case "Recipient's Name 2"
                        m_Inv.Text = ""
                    Case "Recipient's Address 2"
                        m_Inv.Text = ""
                    Case "Recipient's City/State/Zip 2"
                        m_Inv.Text = ""
                    Case "Non-Emp Comp 2"
                        m_Inv.Text = ""
                    Case "Substitute Payments 2"
                        m_Inv.Text = ""
                    Case "Direct Sales > $5000 2"
                        m_Inv.Text = ""
                    Case "Crop Insurance Proc 2"
                        m_Inv.Text = ""
                    Case "Account Number 2"
                        m_Inv.Text = ""
                    Case "2nd TIN not. 2"
                        m_Inv.Text = ""
                    Case "Excess Goldn Para 2"
                        m_Inv.Text = ""
                    Case "Gross Proc Attrny 2"
                        m_Inv.Text = ""
                    Case "Sec 409A Def 2"
                        m_Inv.Text = ""
                    Case "Sec 409A Income 2"
                        m_Inv.Text = ""
                    Case "State Tax WH 2"
                        m_Inv.Text = ""
                    Case "State/Payer's State # 2"
                        m_Inv.Text = ""
                    Case "State Income 2"
                        m_Inv.Text = ""
                    Case "Foreign Tax 2"
                        m_Inv.Text = ""
                    Case "Foreign or US Poss 2"
                        m_Inv.Text = ""
                End Select
            End If

        Next

        ' Drawn once after every item is filled, so the page shows only the values set in this
        ' pass.
        m_Inv.Draw(objPageBuild, g, False, False, "")

        ' Each Print call ends its page, so one page holds at most two recipients, and more
        ' recipients need more Print calls.
        objPageBuild.NewPage()

    End Sub
    ''' <summary>
    ''' Zero becomes an empty string, so amount boxes with no money stay blank: 0 gives "", 1500
    ''' gives "1,500.00". Negative values are formatted like any non-zero value.
    ''' </summary>
    Private Function FormatNumber(ByVal Value As Decimal, ByVal FormatString As String) As Object
        If Value = 0 Then
            Return ""
        Else
            Return Format(Value, FormatString)
        End If
    End Function

    Public Function Print() As Boolean
        Try
            ' The shared measurement graphics is switched to pixel units for drawing and set back
            ' to its previous unit afterwards, so later users of it see the unit they expect.
            Dim g As Graphics = C1.C1Preview.C1PrintDocument.MeasurementGraphics
            Dim unit As System.Drawing.GraphicsUnit = g.PageUnit
            g.PageUnit = GraphicsUnit.Pixel
            PrintTicket(m_PageBuild, g)
            g.PageUnit = unit

            Return True
        Catch e As Exception
            ' Failures are not rethrown; the caller gets False and reads ErrorMessage.
            ErrorMessage = e.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Points the layout at the connection, form name and application data folder before loading,
    ''' and returns Load's result.
    ''' </summary>
    Public Function LoadForm(ByVal szFormName As String) As Boolean
        Dim bSuccess As Boolean = False
        With m_Inv
            .SetConnection(m_objProperties.ConnectionObject)
            .FormName = szFormName
            .WorkingFolder = ApplicationDataPath()
            bSuccess = .Load
            ' Copied on success as well as failure, so ErrorMessage always reflects the last load.
            ErrorMessage = .ErrorDescription
        End With
        Return bSuccess
    End Function

    ''' <summary>
    ''' Stores the output settings, creates a new page builder, and either selects a printer or
    ''' prepares the PDF path. Any exception is caught and reported through ErrorMessage with a
    ''' False result.
    ''' </summary>
    Public Function Begin(ByRef szDevice As String, ByVal Copies As Integer, ByVal bShowPrinterSelectDialog As Boolean, ByVal PDFFilename As String) As Boolean
        Try
            m_Copies = Copies
            m_PDFFilename = PDFFilename
            m_ShowPrinterSelectDialog = bShowPrinterSelectDialog
            m_Device = szDevice
            ' A device named "Default" is passed on to the builder as an empty string.
            If m_Device = "Default" Then m_Device = ""

            m_PageBuild = New DocumentPageBuild

            If PDFFilename.Trim = "" Then
                ' On False the builder is already created but the job reports failure, so the
                ' caller should not go on to Print.
                If m_PageBuild.SelectPrinter(m_Device, m_Copies, m_ShowPrinterSelectDialog) = False Then
                    Return False
                End If
            Else
                ' A file already at the PDF path is deleted up front; Dir returns a non-empty name
                ' only when the file exists.
                If PDFFilename.Trim <> "" Then If Len(Dir(PDFFilename)) > 0 Then Kill(PDFFilename)
            End If
            Return True
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Outputs all pages to the PDF file when a file name was given in Begin, otherwise to the
    ''' selected printer, and returns the builder's result.
    ''' </summary>
    Public Function Commit() As Boolean
        Dim ReturnValue As Boolean = True

        Try
            If m_PDFFilename.Trim <> "" Then
                ReturnValue = m_PageBuild.PrintPDF(m_PDFFilename)
            Else
                ReturnValue = m_PageBuild.PrintDocument
            End If

            ' Runs only when output did not throw; the layout cannot be drawn again until a new
            ' one is assigned through Form.
            m_Inv.Dispose()
        Catch ex As Exception
            ErrorMessage = ex.Message
            ReturnValue = False
        End Try

        ' Cleared whatever the outcome, so every new job must start with Begin.
        m_PageBuild = Nothing

        Return ReturnValue

    End Function


End Class
