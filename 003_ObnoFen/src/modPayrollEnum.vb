''' <summary>
''' Payroll item enums, stored as these numbers in PRPayItem, EmployeePay and Employee. Item types
''' go in hundreds: wages 100, additions/deductions/company contributions 200-400 and the tax items
''' 500-700, as the payroll queries select them.
''' </summary>
Public Module modPayrollEnum
    Public Enum PRItemType
        None = 0
        Wage = 100
        Addition = 200
        Deduction = 300
        CompanyContribution = 400
        CompanyPaidBenefit = 400
        Tax = 500
        CompanyPaidTax = 600
        Reimbursement = 700
    End Enum

    Public Enum PRPayType
        None = 0
        Hourly
        Salary
        Commission
        Bonus
        FlatAmount
    End Enum

    Public Enum PRPayTypeSub
        None = 0
        Regular
        Overtime
        Sick
        Vacation
    End Enum

    Public Enum PRPayPeriodType
        Weekly = 0
        Biweekly
        Semimonthly
        Monthly
        Yearly
    End Enum

    Public Enum PRAdditionDeductionType
        FlatAmount = 0
        PercentGross
        PercentNet
        Hours
        Quantity
    End Enum

    Public Enum PRLimitType
        None = 0
        Annual
        DecliningBalance
        LowerLimit
    End Enum

    Public Enum PRTaxMethod
        Percentage = 0
        Formula
        Hours
    End Enum

    Public Enum PRTaxBase
        GrossPay = 0
        AnnualIncome
    End Enum

    Public Enum PRMaritalStatus
        StatusSingle = 0
        StatusMarried
    End Enum
End Module
