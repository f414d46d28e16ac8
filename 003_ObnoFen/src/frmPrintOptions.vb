''' <summary>
''' This workstation's printing: the printers for invoices, dispatches and tickets, the offsets of
''' printed reports (inches) and the packing list with invoices. Kept in the user's local settings.
''' </summary>
Public Class frmPrintOptions

    Private m_objProperties As ESCProperties

    Public Sub SetPropertiesObject(ByVal objProp As ESCProperties)
        m_objProperties = objProp
    End Sub

    Private Sub frmPrintOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            For Each szPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                cboInvoicePrinter.Items.Add(szPrinter)
                cboDispatchPrinter.Items.Add(szPrinter)
                cboTicketPrinter.Items.Add(szPrinter)
            Next
        Catch ex As Exception
            ' No printing system on this machine: the names can still be typed.
        End Try
        With SolveTia.ESCBase.ESCBase.LocalProperties
            cboInvoicePrinter.Text = .InvoicePrinter & ""
            cboDispatchPrinter.Text = .DispatchPrinter & ""
            cboTicketPrinter.Text = .TicketPrinter & ""
            nudTop.Value = Math.Max(nudTop.Minimum, Math.Min(nudTop.Maximum, .RptTopMarginDbl))
            nudLeft.Value = Math.Max(nudLeft.Minimum, Math.Min(nudLeft.Maximum, .RptLeftMarginDbl))
            chkPackingList.Checked = .PrintPackingListBool
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With SolveTia.ESCBase.ESCBase.LocalProperties
            .InvoicePrinter = cboInvoicePrinter.Text
            .DispatchPrinter = cboDispatchPrinter.Text
            .TicketPrinter = cboTicketPrinter.Text
            .RptTopMarginDbl = nudTop.Value
            .RptLeftMarginDbl = nudLeft.Value
            .PrintPackingListBool = chkPackingList.Checked
        End With
        SolveTia.Controllers.PropertiesLocalController.Save(SolveTia.Controllers.PropertiesLocalController.Filename(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyName)), SolveTia.ESCBase.ESCBase.LocalProperties)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
