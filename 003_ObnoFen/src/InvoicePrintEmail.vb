''' <summary>
''' Loads sales invoices by number and passes them on to be printed or emailed, either one at a time
''' or as a batch shown in a print dialog. Every entry point turns invoice numbers into records
''' through FillInvoice, which returns a loaded SalesRecord or Nothing. The QuickBooks, Peachtree
''' and license objects stored by the three setters are handed unchanged to the batch dialog, so
''' callers should set them before calling PrintEmailInvoices. The properties object, logon name and
''' logon date used here are not declared in this class.
''' </summary>
Public Class InvoicePrintEmail
    Inherits ObjectBase

    ''' <summary>
    ''' Each of these stays Nothing until its setter is called, and is then passed as-is to
    ''' frmSalesPrintInvoiceProcess.
    ''' </summary>
    Private m_objPT As PeachtreeInt = Nothing
    Private m_objQB As QBInterface = Nothing
    Private m_Lic As LansaZo = Nothing

    Public Sub New()
        MyBase.new()

    End Sub

    Public Sub SetLicense(ByRef obj As LansaZo)
        m_Lic = obj
    End Sub
    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        m_objPT = PT
    End Sub

    ''' <summary>
    ''' Empty primary keys are skipped and invoices that fail to load are dropped without a message.
    ''' For example, three launch values where one key is empty and one invoice is not found give a
    ''' dialog with one record. With no loaded records, no dialog is shown.
    ''' </summary>
    Public Sub PrintEmailInvoices(ByVal e As SolveTia.Models.ReportViewActivityModel)
        Dim objSalesRecords As New List(Of SalesRecord)
        Dim strValue As String

        'Used when the report is launched
        For Each reportLaunchValue As SolveTia.Models.ReportViewActivityFieldsModel In e.LaunchValues
            strValue = reportLaunchValue.Value(SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.PrimaryKey)
            If strValue.Length > 0 Then
                Dim objSalesRecord As SalesRecord = FillInvoice(strValue)
                If Not objSalesRecord Is Nothing Then
                    objSalesRecords.Add(objSalesRecord)
                End If
            End If
        Next
        If objSalesRecords.Count > 0 Then
            Dim frm As New frmSalesPrintInvoiceProcess
            With frm
                .SetPropertiesObject(m_objProperties)
                .SalesRecords = objSalesRecords
                .LogonName = m_LogonName
                .LogonDate = m_LogonDate
                .SetQuickBooksObject(m_objQB)
                .SetPeachtreeObject(m_objPT)
                .SetLicense(m_Lic)
                .ShowDialog()
            End With
        End If

    End Sub
    ''' <summary>
    ''' A Quote column takes precedence over an Invoice column. If the view has neither column,
    ''' every row is skipped and no dialog appears.
    ''' </summary>
    Public Sub PrintEmailInvoices(ByVal dv As DataView)
        Dim objSalesRecords As New List(Of SalesRecord)
        Dim strValue As String = ""

        For Each drv As DataRowView In dv
            ' Reset for each row so that a row with no usable column cannot reuse the previous
            ' row's number.
            strValue = ""
            If drv.Row.Table.Columns.Contains("Quote") = True Then
                strValue = CStr(drv("Quote"))
            ElseIf drv.Row.Table.Columns.Contains("Invoice") = True Then
                strValue = CStr(drv("Invoice"))
            End If
            If strValue.Length > 0 Then
                Dim objSalesRecord As SalesRecord = FillInvoice(strValue)
                If Not objSalesRecord Is Nothing Then
                    objSalesRecords.Add(objSalesRecord)
                End If
            End If
        Next
        If objSalesRecords.Count > 0 Then
            Dim frm As New frmSalesPrintInvoiceProcess
            With frm
                .SetPropertiesObject(m_objProperties)
                .SalesRecords = objSalesRecords
                .LogonName = m_LogonName
                .LogonDate = m_LogonDate
                .SetQuickBooksObject(m_objQB)
                .SetPeachtreeObject(m_objPT)
                .SetLicense(m_Lic)
                .ShowDialog()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Email is passed straight to SalesRecord.EmailInvoice, so an empty string is left for that
    ''' method to interpret. A failure with an empty ErrorDescription shows nothing to the user.
    ''' </summary>
    Public Sub EmailInvoice(ByVal Invoice As String, Optional ByVal Email As String = "")
        Dim objSalesRecord As SalesRecord = FillInvoice(Invoice)

        If objSalesRecord Is Nothing = False Then
            If objSalesRecord.EmailInvoice(Email) = False Then
                If objSalesRecord.ErrorDescription.Length > 0 Then
                    ShowMessageBox(objSalesRecord.ErrorDescription, MsgBoxStyle.Critical, "Error Emailing")
                End If
            End If
        End If
    End Sub
    Public Sub PrintInvoice(ByVal Invoice As String)
        Dim objSalesRecord As SalesRecord = FillInvoice(Invoice)

        If objSalesRecord Is Nothing = False Then
            ' Set before printing so the print goes through SalesRecord's dialog path. Whether a
            ' packing list is printed comes from the local PrintPackingList setting.
            objSalesRecord.ToShowDialog = True
            If objSalesRecord.PrintInvoice(False, SolveTia.ESCBase.ESCBase.LocalProperties.PrintPackingListBool) = False Then
                If objSalesRecord.ErrorDescription.Length > 0 Then
                    ShowMessageBox(objSalesRecord.ErrorDescription, MsgBoxStyle.Critical, "Error Printing")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing when no Sales row matches the number or when SalesRecord.Load reports
    ''' failure. The query only confirms that the invoice exists; all other data comes from Load.
    ''' </summary>
    Public Function FillInvoice(ByVal Invoice As String) As SalesRecord
        Dim strSQL As String
        Dim FillRecords As New SolveTia.Recordset
        Dim objSalesRecord As SalesRecord = Nothing

        ' Single quotes are doubled, so an invoice number such as A'1 becomes 'A''1' and stays one
        ' string literal.
        strSQL = "SELECT Sales.InvDate, Sales.Invoice, Sales.CustNo, Sales.LocNo, BillLoc, ShipName, ShipAddr1, ShipAddr2, ShipCSZ, PONum, Salesman, Printed, Sales.TaxCode, AmtChng, InvType, FormName, Sales.JobNumber, RegID, Clerk, Dispatch, Sales.Dept, Sales.AgrmtNo, WH, Sales.[Sort], DueDate, SlTerms, Modified, DrawRequestNo FROM (Sales LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN Receivab ON Sales.CustNo = Receivab.CustNo and Sales.Invoice = Receivab.Invoice WHERE Sales.Invoice = '" & Replace(Invoice, "'", "''") & "'"
        FillRecords.Open(strSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If FillRecords.EOF = False Then
            objSalesRecord = New SalesRecord
            Dim Equip As New Equipment
            Dim Pay As New TenderPayments
            Dim Tax As New TaxCode

            ' Fresh equipment, payment and tax objects are attached before Load, so each record
            ' gets its own collections.
            objSalesRecord.EquipmentObject = Equip
            objSalesRecord.PaymentsObject = Pay
            objSalesRecord.Tax = Tax
            objSalesRecord.SetPropertiesObject(m_objProperties)
            objSalesRecord.Invoice = CStr(FillRecords.Fields("Invoice").Value)
            ' Equipment lines are loaded only when the invoice-print-equipment property is True.
            If m_objProperties.Value(ESCPropertiesBase.eProperties.propInvPrintEquipBool) = False Then
                objSalesRecord.DisableLoadEquipment = True
            End If
            If objSalesRecord.Load = False Then
                objSalesRecord = Nothing
            End If
        End If
        FillRecords.Close()

        FillInvoice = objSalesRecord

    End Function


End Class
