' Builds a memorized credit card charge for one invoice, filled from the receivables row, and lets
' the user finish it on frmMemorizedChargeTransaction. The charge is saved only when the form
' returns OK. SetProperties must be called before ShowForm.
Imports ADODB

''' <summary>
''' Memorizes a recurring credit card charge for a customer's invoice: a new memorized charge for
''' the invoice's open balance is entered on frmMemorizedChargeTransaction and saved on OK.
''' </summary>
Public Class MemorizedChargeTransaction
    Private m_Prop As ESCProperties

    Public Property LogonName As String = ""
    Public Property LogonDate As Date = Now.Date
    Public Property Customer As String = ""
    Public Property Invoice As String = ""

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub ShowForm()
        Dim objCharge As New MemorizedCreditCardCharge
        objCharge.SetConnectionObject(m_Prop.ConnectionObject)
        objCharge.SetProperties(m_Prop)
        objCharge.Type = IJournalEntry.TransTypeEnum.eCashCreditCardCharge
        objCharge.Customer = Customer
        objCharge.Invoice = Invoice
        ' The amount is the invoice's open balance: with InvAmt 500 and Paid 200 it is 300. The
        ' LEFT JOIN still returns the row when no customer matches, and the null FullName then
        ' becomes "" through & "".
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT R.[LocNo], R.[InvAmt] - R.[Paid] AS [Open], C.[FullName] FROM [Receivab] R LEFT JOIN [Customer] C ON R.[CustNo] = C.[CustNo] WHERE R.[CustNo] = ? AND R.[Invoice] = ?", Customer, Invoice)
        ' When no receivable matches, location, amount and card name keep the charge's defaults.
        If Not rs.EOF Then
            objCharge.Location = rs.Fields("LocNo").Value & ""
            objCharge.Amount = ObjectToDouble(rs.Fields("Open").Value)
            objCharge.NameOnCard = rs.Fields("FullName").Value & ""
        End If
        rs.Close()
        objCharge.TransactionName = "Invoice " & Invoice & " card charge"
        objCharge.RecurObject.StartDate = LogonDate
        Dim frm As New frmMemorizedChargeTransaction
        With frm
            .SetPropertiesObject(m_Prop)
            .LogonName = LogonName
            .MemorizedTransaction = objCharge
            ' Cancelling discards the charge, and nothing is written.
            If .ShowDialog() = DialogResult.OK Then objCharge.Save()
            .Dispose()
        End With
    End Sub
End Class
