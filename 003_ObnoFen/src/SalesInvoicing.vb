''' <summary>
''' What the sales invoicing form is opened as. The values are those of
''' SalesRecordBase.InvoiceTypeEnum, so one converts to the other.
''' </summary>
Public Class SalesInvoicing
    Public Enum FormTypeEnum
        Invoice = SalesRecordBase.InvoiceTypeEnum.Normal
        POS = SalesRecordBase.InvoiceTypeEnum.POS
        Quote = SalesRecordBase.InvoiceTypeEnum.Quote
        CreditMemo = SalesRecordBase.InvoiceTypeEnum.CreditMemo
        CreditPOS = SalesRecordBase.InvoiceTypeEnum.CreditPOS
    End Enum
End Class
