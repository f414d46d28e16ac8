' Pay-bills dialog contract. PayType selects PayTypeAP (0) or PayTypeTax (1), PayTaxType carries a
' payroll reporting type, and SetConnection takes an untyped Object.
Option Strict Off
Option Explicit On
Public Interface IPayablesPayBills
    Enum EnumPayType
        PayTypeAP = 0
        PayTypeTax = 1
    End Enum
    Property PayToDate() As Date
    Property CurrentUser As String
    Sub SetConnection(ByRef Conn As Object)
    Sub SetProperties(ByRef PropObj As ESCProperties)
    Property PayType() As EnumPayType
    Property AccountID() As String
    Property Vendor() As String
    Property AutoPay() As Boolean
    Sub ShowDialog()
    Property LogonDate() As Date
    Property PayTaxType As SolveTia.Models.PayrollEarningModel.PRReportingType
End Interface
