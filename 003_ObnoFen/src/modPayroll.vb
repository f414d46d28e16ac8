' Computes one payroll tax for a pay run and refreshes stored tax formulas from a remote service.
' PayrollTax receives earnings through AddAppliesTo and sums them into a taxable base in
' Calculate. CalculateTaxAmount turns that base into a tax, and Calculate then applies limits, a
' year-to-date correction, optional rounding and a sign flip, tracing every step in a text log.
' Formula-method taxes go through PayrollCalculateTaxFormula, which fills placeholders with wage,
' allowance and year-to-date figures and evaluates the text with an Infragistics calc manager.
' PayrollDownloadFormulas asks the TeldaNex130001 service for each named formula and saves the
' formula text, percentage and limits through PayrollTaxController.
Imports System.Math

#Region " PayrollTax Class "
''' <summary>
''' One tax line for one employee pay run: set the properties and add earnings first, then Calculate
''' fills Amount (as a negative figure) and Taxable and leaves a trace in Log.
''' </summary>
<Serializable()> _
Public Class PayrollTax

    Private m_PayItemID As String
    Public Property PayItemID() As String
        Set(ByVal Value As String)
            m_PayItemID = Value
        End Set

        Get
            Return m_PayItemID
        End Get
    End Property

    Private m_PayItemName As String
    Public Property PayItemName() As String
        Set(ByVal Value As String)
            m_PayItemName = Value
        End Set

        Get
            Return m_PayItemName
        End Get
    End Property

    ''' <summary>
    ''' Earnings whose Amount and Quantity feed the taxable base and the taxable hours; filled only
    ''' by AddAppliesTo and emptied by Dispose.
    ''' </summary>
    Private m_AppliesTo As Collection

    Private m_TaxBase As Models.PayrollTaxModel.PRTaxBase
    Private m_TaxMethod As Models.PayrollTaxModel.PRTaxMethod
    Private m_Formula As String
    Private m_DeductionAmount As Double
    Private m_Percent As Double
    Private m_Amount As Double
    Private m_Taxable As Double
    Private m_TaxableHours As Double
    Private m_AccountID As String
    Private m_CompanyAccountID As String

    ''' <summary>
    ''' The sign of m_Limit picks the branch in Calculate: positive caps upward, negative caps
    ''' downward, and zero means no cap unless m_LimitType is LowerLimit.
    ''' </summary>
    Private m_Limit As Double
    Private m_LimitType As modPayrollEnum.PRLimitType
    ''' <summary>
    ''' Tax already recorded against the limit; Calculate adds it to the new positive tax before
    ''' comparing with m_Limit, so it must carry the same sign as that pre-negation figure.
    ''' </summary>
    Private m_Current As Double

    Private m_FederalWithholding As Double
    Private m_VendorID As String
    ''' <summary>
    ''' Stays Nothing until Calculate or the Log setter runs; the Log getter returns an empty string
    ''' in the meantime.
    ''' </summary>
    Private m_Log As System.Text.StringBuilder
    Private m_Round As Boolean

    Private m_ReportingType As SolveTia.Models.PayrollEarningModel.PRReportingType

    Private m_FICAYTD As Double
    Private m_MedicareYTD As Double
    Private m_MedicareAdditionalYTD As Double
    ''' <summary>
    ''' Besides feeding the formula, m_TaxableYTD drives the LowerLimit branch, the reduced-taxable
    ''' figure for the WA types and the year-to-date correction in Calculate.
    ''' </summary>
    Private m_TaxableYTD As Double

    Private m_JobID As String
    Private m_JobClassID As String
    Private m_DeptID As String

    Private m_ExcludeWrite As Boolean

    Private m_Allowances As Int32
    Private m_SecAllowances As Int32
    Private m_MaritalStatus As Models.PayrollTaxModel.PRMaritalStatus

    Private m_AddlWithholding As Double


    Public Sub New()
        m_PayItemID = ""
        m_PayItemName = ""
        m_AppliesTo = New Collection

        ' With gross pay and percentage as defaults, a new object given a percent and some
        ' earnings computes a flat-rate tax with no further setup.
        m_TaxBase = Models.PayrollTaxModel.PRTaxBase.GrossPay
        m_TaxMethod = Models.PayrollTaxModel.PRTaxMethod.Percentage
        m_Formula = ""
        m_DeductionAmount = 0
        m_Percent = 0
        m_Amount = 0
        m_Taxable = 0
        m_TaxableHours = 0
        m_AccountID = ""
        m_CompanyAccountID = ""

        m_Limit = 0
        m_LimitType = modPayrollEnum.PRLimitType.None
        m_Current = 0

        m_FederalWithholding = 0
        m_VendorID = ""
        m_Log = Nothing
        m_Round = False

        m_ReportingType = 0

        m_FICAYTD = 0
        m_MedicareYTD = 0
        m_MedicareAdditionalYTD = 0
        m_TaxableYTD = 0

        m_JobID = ""
        m_JobClassID = ""
        m_DeptID = ""

        m_ExcludeWrite = False

        m_Allowances = 0
        m_SecAllowances = 0
        m_MaritalStatus = Models.PayrollTaxModel.PRMaritalStatus.StatusSingle

        m_AddlWithholding = 0
    End Sub

    Public Property JobID() As String
        Set(ByVal Value As String)
            m_JobID = Value
        End Set

        Get
            Return m_JobID
        End Get
    End Property

    Public Property JobClassID() As String
        Set(ByVal Value As String)
            m_JobClassID = Value
        End Set

        Get
            Return m_JobClassID
        End Get
    End Property

    Public Property DeptID() As String
        Set(ByVal Value As String)
            m_DeptID = Value
        End Set

        Get
            Return m_DeptID
        End Get
    End Property

    Public Property VendorID() As String
        Set(ByVal Value As String)
            m_VendorID = Value
        End Set

        Get
            Return m_VendorID
        End Get
    End Property

    Public Property AddlWithholding() As Double
        Set(ByVal Value As Double)
            m_AddlWithholding = Value
        End Set

        Get
            Return m_AddlWithholding
        End Get
    End Property

    Public Property Formula() As String
        Set(ByVal Value As String)
            m_Formula = Value
        End Set

        Get
            Return m_Formula
        End Get
    End Property

    Public Property ReportingType() As SolveTia.Models.PayrollEarningModel.PRReportingType
        Set(ByVal Value As SolveTia.Models.PayrollEarningModel.PRReportingType)
            m_ReportingType = Value
        End Set

        Get
            Return m_ReportingType
        End Get
    End Property

    Public Property Rounded() As Boolean
        Set(ByVal Value As Boolean)
            m_Round = Value
        End Set

        Get
            Return m_Round
        End Get
    End Property

    Public Property AccountID() As String
        Set(ByVal Value As String)
            m_AccountID = Value
        End Set

        Get
            Return m_AccountID
        End Get
    End Property

    Public Property CompanyAccountID() As String
        Set(ByVal Value As String)
            m_CompanyAccountID = Value
        End Set

        Get
            Return m_CompanyAccountID
        End Get
    End Property

    ''' <summary>
    ''' Rounds to cents on both set and get, but Calculate writes m_Amount directly, so the stored
    ''' value may carry more decimals until read; 61.6999 reads as 61.7.
    ''' </summary>
    Public Property Amount() As Double
        Set(ByVal Value As Double)
            m_Amount = Math.Round(Value, 2)
        End Set

        Get
            Return Math.Round(m_Amount, 2)
        End Get
    End Property

    ''' <summary>
    ''' Only the read is rounded; the setter stores the value as given, and Calculate overwrites it
    ''' on each run.
    ''' </summary>
    Public Property Taxable() As Double
        Set(ByVal Value As Double)
            m_Taxable = Value
        End Set

        Get
            Return Math.Round(m_Taxable, 2)
        End Get
    End Property

    Public Property TaxPercent() As Double
        Set(ByVal Value As Double)
            m_Percent = Value
        End Set

        Get
            Return m_Percent
        End Get
    End Property

    Public Property Allowances() As Int32
        Set(ByVal Value As Int32)
            m_Allowances = Value
        End Set

        Get
            Return (m_Allowances)
        End Get
    End Property

    Public Property SecAllowances() As Int32
        Set(ByVal Value As Int32)
            m_SecAllowances = Value
        End Set

        Get
            Return (m_SecAllowances)
        End Get
    End Property

    Public Property MaritalStatus() As Models.PayrollTaxModel.PRMaritalStatus
        Set(ByVal Value As Models.PayrollTaxModel.PRMaritalStatus)
            m_MaritalStatus = Value
        End Set

        Get
            Return (m_MaritalStatus)
        End Get
    End Property

    Public Property TaxBase() As Models.PayrollTaxModel.PRTaxBase
        Set(ByVal Value As Models.PayrollTaxModel.PRTaxBase)
            m_TaxBase = Value
        End Set

        Get
            Return m_TaxBase
        End Get
    End Property

    Public Property TaxMethod() As Models.PayrollTaxModel.PRTaxMethod
        Set(ByVal Value As Models.PayrollTaxModel.PRTaxMethod)
            m_TaxMethod = Value
        End Set

        Get
            Return m_TaxMethod
        End Get
    End Property

    Public Property ExcludeWrite() As Boolean
        Set(ByVal Value As Boolean)
            m_ExcludeWrite = Value
        End Set

        Get
            Return m_ExcludeWrite
        End Get
    End Property

    ''' <summary>
    ''' Only the reference is stored, so changes made to the earning's Amount or Quantity before
    ''' Calculate are seen by it.
    ''' </summary>
    Public Sub AddAppliesTo(ByRef PayItem As PayrollEarning)
        m_AppliesTo.Add(PayItem)
    End Sub

    ''' <summary>
    ''' Empties the earnings list only; the earning objects themselves are left as they are.
    ''' </summary>
    Public Sub Dispose()
        m_AppliesTo.Clear()
    End Sub

    ''' <summary>
    ''' Each call starts a fresh builder, so the log only ever shows the latest Calculate run or the
    ''' text last given to the Log setter.
    ''' </summary>
    Private Sub InitLog()
        If (Not (m_Log) Is Nothing) Then
            m_Log = Nothing
        End If

        m_Log = New System.Text.StringBuilder()
    End Sub

    ''' <summary>
    ''' Appends a CRLF unless the line already ends with one, so every entry sits on its own line;
    ''' m_Log must already exist, which InitLog provides.
    ''' </summary>
    Private Sub AddToLog(ByVal Line As String)
        m_Log.Append(Line)
        If (Not Right(Line, 2) = vbCrLf) Then
            m_Log.Append(vbCrLf)
        End If
    End Sub

    Public Property Log() As String
        Get
            If ((m_Log Is Nothing)) Then
                Return ""
            Else
                Return m_Log.ToString
            End If
        End Get

        Set(ByVal value As String)
            ' Setting Log discards any earlier trace and stores the new text with each LF turned
            ' into CRLF.
            Call InitLog()
            Call AddToLog(value.Replace(Chr(10), vbCrLf))
        End Set
    End Property

    ''' <summary>
    ''' Steps run in a fixed order: reset log, sum base, sum hours, compute tax, add extra
    ''' withholding, apply limit, year-to-date correction, round, negate, then scale an annual base
    ''' back to one period. PayPeriods must not be zero when the base is AnnualIncome, since both
    ''' the tax and the taxable figure are divided by it.
    ''' </summary>
    Public Sub Calculate(ByVal PayPeriods As Integer)
        '   NOTE: Taxable = taxable amount
        '                   taxable limits applied

        Dim _PayPeriods As Integer = PayPeriods
        Dim PayItem As PayrollEarning

        Call InitLog()

        Call AddToLog("    Calculating tax " + PayItemName)
        Call AddToLog("        Pay periods: " + _PayPeriods.ToString)

        '   Calculate taxable amount
        m_Taxable = 0

        '   Calculate base amount
        Select Case m_TaxBase
            ' Each earning is annualised before taxing: an Amount of 1000 with 26 periods adds
            ' 26000 to the base, and CalculateTaxAmount later divides the tax by 26.
            Case Models.PayrollTaxModel.PRTaxBase.AnnualIncome
                '   Have to calculate PayItemID based on annual income
                Call AddToLog("        Calculating tax based on annual income")

                For Each PayItem In m_AppliesTo
                    Dim _Amount As Double = PayItem.Amount * _PayPeriods
                    m_Taxable += _Amount

                    '   Log
                    Call AddToLog("            Adding taxable income from " + PayItem.PayItemName + " for " + Format(_Amount, "######0.00"))
                Next

            ' Earnings are taken as paid this period: two earnings of 1000 and 500 give a taxable
            ' base of 1500.
            Case Models.PayrollTaxModel.PRTaxBase.GrossPay
                '   Calculate based on gross pay
                Call AddToLog("            Calculating tax based on gross pay")

                For Each PayItem In m_AppliesTo
                    Dim _Amount As Double = PayItem.Amount
                    m_Taxable += _Amount

                    '   Log
                    Call AddToLog("                Adding taxable income from " + PayItem.PayItemName + " for " + Format(_Amount, "######0.00"))
                Next

        End Select

        '   Calculate taxable hours
        For Each PayItem In m_AppliesTo
            ' Hours are summed from every earning whatever the base, but only the Hours tax method
            ' reads them.
            m_TaxableHours += PayItem.Quantity
        Next

        '   Calculate amount
        If (m_Taxable <> 0) Then
            ' Logging is on here so the base computation shows in the trace; a positive base gives
            ' a positive tax, which is negated only near the end.
            m_Amount = CalculateTaxAmount(m_Taxable, True, PayPeriods)

            '   If there is additional withholding deduct from amount
            If Not (m_AddlWithholding = 0) Then
                ' The extra withholding is added before the limit check, so a limit can cut it
                ' back as well.
                m_Amount += m_AddlWithholding
                Call AddToLog("        Tax with additional withholding: " + Format(m_Amount, "######0.00"))
            End If

            '   Check if tax is limited
            Dim IgnoreLimits As Boolean = False

            ' Every limit type other than LowerLimit goes through this capping branch, which
            ' compares the tax itself, not the taxable amount, against m_Limit.
            If Not (LimitType = modPayrollEnum.PRLimitType.LowerLimit) Then
                If (m_Limit > 0) Then
                    ' With Limit 100, Current 90 and a tax of 15, 90 + 15 = 105 reaches the cap,
                    ' so the tax becomes 100 - 90 = 10.
                    If (m_Current + m_Amount >= m_Limit) Then
                        '   reduce taxable amount based on lost taxable base due to limit reached (WA USC)

                        m_Amount = m_Limit - m_Current
                        Call AddToLog("        Tax limited to: " + Format(m_Amount, "######0.00"))

                        ' For these reporting types the taxable base is worked back from the cap:
                        ' Limit 100 at 2 percent gives 100 / 2 * 100 = 5000, and with TaxableYTD
                        ' 4500 the taxable for this run becomes 500.
                        If ((ReportingType = SolveTia.Models.PayrollEarningModel.PRReportingType.TXWA_Unemployment Or ReportingType = SolveTia.Models.PayrollEarningModel.PRReportingType.TXWA_WorkerBenefit) And (Not (TaxPercent = 0))) Then
                            Dim _newTaxable As Double = (m_Limit / m_Percent) * 100

                            m_Taxable = (_newTaxable - m_TaxableYTD)

                            Call AddToLog("        Reduced Taxable: " + m_Taxable.ToString)

                        End If

                        ' Marks that the cap was applied so the year-to-date correction below is
                        ' skipped and the capped figure stands.
                        IgnoreLimits = True
                    End If
                ElseIf (m_Limit < 0) Then
                    ' Mirror case for negative caps: with Limit -100, Current -95 and a tax of
                    ' -10, the total -105 is at or below the cap, so the tax becomes -100 - (-95)
                    ' = -5.
                    If (m_Current + m_Amount <= m_Limit) Then
                        m_Amount = m_Limit - m_Current
                        Call AddToLog("        Tax limited to: " + Format(m_Amount, "######0.00"))

                        If ((ReportingType = SolveTia.Models.PayrollEarningModel.PRReportingType.TXWA_Unemployment Or ReportingType = SolveTia.Models.PayrollEarningModel.PRReportingType.TXWA_WorkerBenefit) And (Not (TaxPercent = 0))) Then
                            Dim _newTaxable As Double = (m_Limit / m_Percent) * 100

                            m_Taxable = (_newTaxable - m_TaxableYTD)

                            Call AddToLog("        Reduced Taxable: " + m_Taxable.ToString)

                        End If

                        IgnoreLimits = True
                    End If
                End If
            Else
                '   Upper Limit
                '   According to law, employer must pay FICA and Medicare for total tax wage

                '   NOTE THAT WE DON'T CURRENTLY RECALCUATE THE AMOUNTS BASED ON THE NEW TAXABLE
                '   Not sure how it works with YTD...ie - what happens the duplicate.  I think it
                '   Gets figured for the next year

                '       Only the current portion would increase FICA.  None of the prior portion
                '       Would change.

                If (m_TaxableYTD + m_Taxable > m_Limit) Then
                    ' Keeps only the part above the limit that falls in this run: TaxableYTD 6500,
                    ' Taxable 1000, Limit 7000 gives 7500 - 7000 - 0 = 500; with TaxableYTD 8000
                    ' it gives 9000 - 7000 - 1000 = 1000. The tax amount is left as computed.
                    m_Taxable = m_TaxableYTD + m_Taxable - m_Limit - Max(0, m_TaxableYTD - m_Limit)
                Else
                    ' When the year-to-date plus this run stays at or under the limit, nothing in
                    ' this run counts as taxable, e.g. 5000 + 1000 against 7000.
                    m_Taxable = 0
                End If

            End If

            ' Only reached when no cap was applied; for percentage taxes with year-to-date history
            ' and no extra withholding, the whole year is re-taxed in one step and compared with
            ' what was taken.
            If (IgnoreLimits = False) Then
                '   ESC-377 only apply this tax adjustment logic if there is not on going additional withholding
                If (m_TaxMethod = Models.PayrollTaxModel.PRTaxMethod.Percentage) And (Not (m_TaxableYTD = 0) And (m_AddlWithholding = 0)) Then
                    '   Put in barrier to prevent weird amounts due to split earnings

                    '   Recalculate taxable taking into account year to date
                    Dim _TotalTaxable As Double = CalculateTaxAmount(m_TaxableYTD + m_Taxable, False, PayPeriods)

                    '   Compare amount with amount previously withheld this year
                    Dim _TotalWithheldTax As Double = m_Current + m_Amount

                    '   Only adjust the tax if the amount is less then 50 cents off.  Otherwise
                    '   assume that our logic of rounding the individual earnings is fine
                    Dim _PayPeriodDiff As Double = _TotalTaxable - _TotalWithheldTax

                    ' With TaxableYTD 10000, Taxable 1000 and 6.2 percent the year's tax is
                    ' 682.00; if Current 620.30 plus this tax 62.00 gives 682.30, the difference
                    ' -0.30 is applied and the tax becomes 61.70, while a difference of 0.75 would
                    ' be ignored.
                    If (Not (_PayPeriodDiff = 0) And Math.Abs(_PayPeriodDiff) < 0.5) Then
                        '   Add difference to tax
                        m_Amount += _PayPeriodDiff
                    End If
                End If
            End If

            If (m_Round = True) Then
                Call AddToLog("        Rounded to the nearest dollar")
                ' Math.Round on a Double rounds halves to the even neighbour, so 12.5 becomes 12
                ' and 13.5 becomes 14.
                m_Amount = Math.Round(m_Amount)
            End If

            ' Flips the sign only after all limit and rounding work, so those steps see a positive
            ' tax: 93.00 is stored as -93.00.
            m_Amount = -m_Amount

            Call AddToLog("        Final calculated tax: " + Format(m_Amount, "######0.00"))

        Else
            ' A zero base skips the tax, the extra withholding and all limit handling, so no
            ' withholding is added when nothing was earned.
            m_Amount = 0

            Call AddToLog("        Taxable amount is zero - tax not calculated")

        End If

        '   If out base is annual we now need to divide by pay periods to get
        '   the taxable amount for this particular pay period
        If (m_TaxBase = Models.PayrollTaxModel.PRTaxBase.AnnualIncome) Then
            ' Turns the annual figure, after any limit adjustment, back into this period's share:
            ' 26000 over 26 periods gives 1000.
            m_Taxable = m_Taxable / PayPeriods
        End If
    End Sub

    ''' <summary>
    ''' Computes tax on a given base with the current method; the Log flag lets Calculate reuse it
    ''' silently for the whole-year figure in the year-to-date correction.
    ''' </summary>
    Private Function CalculateTaxAmount(ByVal TaxableAmount As Double, ByVal Log As Boolean, ByVal PayPeriods As Integer) As Double
        '   This function calculates the actual tax based on 
        '   the amount which is taxable
        Dim _Amount As Double = 0

        If (Log = True) Then
            Call AddToLog("            Total taxable income: " + Format(TaxableAmount, "######0.00"))
        End If

        Select Case m_TaxMethod
            Case Models.PayrollTaxModel.PRTaxMethod.Percentage
                ' TaxPercent is a whole percent, so 1500 at 6.2 gives 1500 * 0.062 = 93.
                _Amount = TaxableAmount * (m_Percent / 100)

                If (Log = True) Then
                    Call AddToLog("        Calculated tax based on " + m_Percent.ToString + "%: " + Format(_Amount, "######0.00"))
                End If
            Case Models.PayrollTaxModel.PRTaxMethod.Hours
                ' TaxableAmount is not used here; the summed hours are multiplied by m_Percent as
                ' a rate per hour, so 40 hours at 0.5 give 20.
                _Amount = m_TaxableHours * m_Percent

                If (Log = True) Then
                    Call AddToLog("        Calculated hourly tax based on " + m_Percent.ToString + ": " + Format(_Amount, "######0.00"))
                End If
            Case Models.PayrollTaxModel.PRTaxMethod.Formula
                ' The formula object receives every employee figure it can substitute into its
                ' placeholders, and the formula text alone decides which ones matter.
                Dim Calculation As New PayrollCalculateTaxFormula

                Calculation.MaritalStatus = m_MaritalStatus
                Calculation.Allowances = m_Allowances
                Calculation.SecAllowances = m_SecAllowances
                Calculation.Formula = m_Formula
                Calculation.Wage = TaxableAmount
                Calculation.FederalWithholding = m_FederalWithholding

                '   NOTE: I believe that the TaxableYTD should be the total year number
                '   and comparison amounts of 7000 while this pay period is partially
                '   below and partially above.
                Calculation.TaxableYTD = TaxableYTD + TaxableAmount
                Calculation.FICAYTD = m_FICAYTD
                Calculation.MedicareYTD = m_MedicareYTD
                Calculation.MedicareAdditionalYTD = m_MedicareAdditionalYTD
                ' If evaluation throws, Calculate returns 0, so the tax falls to zero and the
                ' message stays on Calculation.ErrorMessage.
                _Amount = Calculation.Calculate()


                If (Log = True) Then
                    Call AddToLog("        Calculated tax based on formula: " + Format(_Amount, "######0.00"))
                End If
        End Select

        ' For an annual base, the tax from any method is divided back to one period: 26000 at 6.2
        ' percent is 1612, which over 26 periods is 62.
        If (m_TaxBase = Models.PayrollTaxModel.PRTaxBase.AnnualIncome) Then
            _Amount = _Amount / PayPeriods
        End If

        If (Log = True) Then
            Call AddToLog("        Calculated tax: " + Format(_Amount, "######0.00"))
        End If

        CalculateTaxAmount = _Amount
    End Function

    ''' <summary>
    ''' The sign chooses the capping direction in Calculate; zero turns capping off for every type
    ''' except LowerLimit.
    ''' </summary>
    Public Property Limit() As Double
        Set(ByVal Value As Double)
            m_Limit = Value
        End Set

        Get
            Return m_Limit
        End Get
    End Property

    Public Property LimitType() As modPayrollEnum.PRLimitType
        Set(ByVal Value As modPayrollEnum.PRLimitType)
            m_LimitType = Value
        End Set

        Get
            Return m_LimitType
        End Get
    End Property

    Public Property Current() As Double
        Set(ByVal Value As Double)
            m_Current = Value
        End Set

        Get
            Return m_Current
        End Get
    End Property

    Public Property FederalWithholding() As Double
        Set(ByVal Value As Double)
            m_FederalWithholding = Value
        End Set

        Get
            Return m_FederalWithholding
        End Get
    End Property

    Public Property FICAYTD() As Double
        Set(ByVal Value As Double)
            m_FICAYTD = Value
        End Set

        Get
            Return m_FICAYTD
        End Get
    End Property

    Public Property MedicareYTD() As Double
        Set(ByVal Value As Double)
            m_MedicareYTD = Value
        End Set

        Get
            Return m_MedicareYTD
        End Get
    End Property

    Public Property MedicareAdditionalYTD() As Double
        Set(ByVal Value As Double)
            m_MedicareAdditionalYTD = Value
        End Set

        Get
            Return m_MedicareAdditionalYTD
        End Get
    End Property

    Public Property TaxableYTD() As Double
        Set(ByVal Value As Double)
            m_TaxableYTD = Value
        End Set

        Get
            Return m_TaxableYTD
        End Get
    End Property
End Class
#End Region

#Region " class CalculateTaxFormula "
''' <summary>
''' Evaluates one formula text after substituting employee figures into its brace placeholders;
''' results and errors are per call.
''' </summary>
<Serializable()> _
Public Class PayrollCalculateTaxFormula
    ''' <summary>
    ''' Created in New and released by Dispose; Calculate needs it to exist, so Dispose must come
    ''' after the last Calculate.
    ''' </summary>
    Private WithEvents m_objCalcManager As Infragistics.Win.UltraWinCalcManager.UltraCalcManager = Nothing

    Private m_dblWage As Double = 0
    Private m_dblFederalWithholding As Double = 0
    Private m_dblTaxableYTD As Double = 0
    Private m_dblFICAYTD As Double = 0
    Private m_dblMedicareYTD As Double = 0
    Private m_dblMedicareAdditionalYTD As Double = 0

    Private m_eMaritalStatus As Models.PayrollTaxModel.PRMaritalStatus = Models.PayrollTaxModel.PRMaritalStatus.StatusSingle
    Private m_iAllowances As Int32 = 0
    Private m_iSecAllowances As Int32 = 0
    Private m_szFormula As String = ""
    Private m_dblDeductionAmount As Double = 3300
    Private m_szError As String = ""

    Public Property FederalWithholding() As Double
        Set(ByVal Value As Double)
            m_dblFederalWithholding = Value
        End Set

        Get
            Return m_dblFederalWithholding
        End Get
    End Property

    Public Property TaxableYTD() As Double
        Set(ByVal Value As Double)
            m_dblTaxableYTD = Value
        End Set

        Get
            Return m_dblTaxableYTD
        End Get
    End Property

    Public Property FICAYTD() As Double
        Set(ByVal Value As Double)
            m_dblFICAYTD = Value
        End Set

        Get
            Return m_dblFICAYTD
        End Get
    End Property

    Public Property MedicareYTD() As Double
        Set(ByVal Value As Double)
            m_dblMedicareYTD = Value
        End Set

        Get
            Return m_dblMedicareYTD
        End Get
    End Property

    Public Property MedicareAdditionalYTD() As Double
        Set(ByVal Value As Double)
            m_dblMedicareAdditionalYTD = Value
        End Set

        Get
            Return m_dblMedicareAdditionalYTD
        End Get
    End Property

    Public Property Formula() As String
        Set(ByVal Value As String)
            m_szFormula = Value
        End Set

        Get
            Return m_szFormula
        End Get
    End Property

    Public Property Wage() As Double
        Set(ByVal Value As Double)
            m_dblWage = Value
        End Set

        Get
            Return m_dblWage
        End Get
    End Property

    ''  **  Function Parameters   ***

    Public Property Allowances() As Int32
        Set(ByVal Value As Int32)
            m_iAllowances = Value
        End Set

        Get
            Return m_iAllowances
        End Get
    End Property

    Public Property SecAllowances() As Int32
        Set(ByVal Value As Int32)
            m_iSecAllowances = Value
        End Set

        Get
            Return m_iSecAllowances
        End Get
    End Property

    Public Property MaritalStatus() As Models.PayrollTaxModel.PRMaritalStatus
        Set(ByVal Value As Models.PayrollTaxModel.PRMaritalStatus)
            m_eMaritalStatus = Value
        End Set

        Get
            Return m_eMaritalStatus
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return m_szError
        End Get
    End Property

    Public Sub New()
        m_objCalcManager = New Infragistics.Win.UltraWinCalcManager.UltraCalcManager()
    End Sub

    Public Sub Dispose()
        If (Not (m_objCalcManager Is Nothing)) Then
            m_objCalcManager.Dispose()
            m_objCalcManager = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Placeholders are plain, case-sensitive text replacements, so an unknown or misspelled
    ''' placeholder is left in the text and reaches the calc engine. Any status other than married
    ''' yields "S", and both FedWitholding placeholders receive the same value. Numbers are written
    ''' with Double.ToString, so their text follows the current culture's number format.
    ''' </summary>
    Private Function SubstituteParamaters(ByVal s As String) As String
        Dim _ms As String = "S"

        Select Case (m_eMaritalStatus)
            Case Models.PayrollTaxModel.PRMaritalStatus.StatusSingle
                _ms = "S"
            Case Models.PayrollTaxModel.PRMaritalStatus.StatusMarried
                _ms = "M"
        End Select

        s = s.Replace("{MaritalStatus}", _ms)
        s = s.Replace("{Allowances}", m_iAllowances.ToString)
        s = s.Replace("{SecAllowances}", m_iSecAllowances.ToString)
        s = s.Replace("{Income}", m_dblWage.ToString)
        s = s.Replace("{FedWitholdingYTD}", m_dblFederalWithholding.ToString)
        s = s.Replace("{FedWitholding}", m_dblFederalWithholding.ToString)
        s = s.Replace("{FICAYTD}", m_dblFICAYTD.ToString)
        s = s.Replace("{MedicareYTD}", m_dblMedicareYTD.ToString)
        s = s.Replace("{TaxableYTD}", m_dblTaxableYTD)
        s = s.Replace("{MedicareAdditionalYTD}", m_dblMedicareAdditionalYTD)

        Return s
    End Function

    ''' <summary>
    ''' With Wage 1000 and the text "{Income}*0.1" the engine sees "1000*0.1" and returns 100. Line
    ''' feeds and tabs are stripped but carriage returns stay, and any exception gives 0 with
    ''' ErrorMessage set, so callers cannot tell a failed formula from a zero result by the value
    ''' alone.
    ''' </summary>
    Public Function Calculate() As Double
        m_szError = ""

        Dim _szFormula As String = SubstituteParamaters(m_szFormula)
        _szFormula = _szFormula.Replace(vbLf, "")
        _szFormula = _szFormula.Replace(vbTab, "")

        Dim Value As Double = 0

        Try
            Dim CalcValue As Infragistics.Win.CalcEngine.UltraCalcValue

            CalcValue = m_objCalcManager.Calculate(_szFormula)

            Value = CalcValue.Value
        Catch ex As Exception
            Value = 0
            m_szError = ex.Message
        End Try

        Calculate = Value
    End Function
End Class
#End Region

#Region " class PayrollDownloadFormulas "
''' <summary>
''' Refreshes stored tax items from the TeldaNex130001 service: a customer key is read from Setup,
''' each item that has a formula name is fetched and saved, and ErrorDescription collects the
''' messages.
''' </summary>
Public Class PayrollDownloadFormulas
    Private m_objConnection As SolveTia.DatabaseConnection = Nothing
    Private m_szErrorMessage As String = ""

    ''' <summary>
    ''' Raised once per tax item, counting from 1 to the total, whether or not that item has a
    ''' formula name.
    ''' </summary>
    Public Event DownloadProgress(ByVal iCurrentPosition As Integer, ByVal iMaxPosition As Integer)

    Public Enum eStatus
        Success = 0
        FormulaNotFound = 1
        CouldNotConnect = 2
        UnableToUpdate = 3
        GeneralError = 4
    End Enum

    Public Property ConnectionObject() As SolveTia.DatabaseConnection
        Set(ByVal Value As SolveTia.DatabaseConnection)
            m_objConnection = Value
        End Set

        Get
            Return m_objConnection
        End Get
    End Property

    Public Function DownloadFormulas() As eStatus
        m_szErrorMessage = ""

        Dim _eStatus As eStatus = eStatus.Success
        Dim _szID As String = ""
        Dim Service As TeldaNex.TeldaNex130001 = Nothing

        '   Get Key
        Dim _license As New LansaZo
        Dim m_objRS As New SolveTia.Recordset

        With m_objRS
            ' The key comes from the Lic column of the first Setup row; LansaZo turns it into the
            ' Customer value sent with every request.
            .Open("SELECT [Lic] FROM [Setup]", m_objConnection, , ADODB.LockTypeEnum.adLockReadOnly)
            If Not (.EOF) Then
                _license.License = .Fields("Lic").Value
                ' If Setup has no row, _szID keeps its initial value and the requests still go
                ' ahead with it.
                _szID = _license.Customer
            End If
            .Close()
        End With

        m_objRS = Nothing
        _license = Nothing

        '   We need connection to the internet for this
        Try
            Service = New TeldaNex.TeldaNex130001

            If Not (Service Is Nothing) Then
                ' Proxy settings are applied before any request so the service calls go through
                ' the configured proxy.
                SolveTia.Services.ProxySettings.InitProxySettings(Service)

                ' The status starts as Success and later code only ever assigns failure values, so
                ' the result is the kind of the last failure met, or Success if there was none.
                _eStatus = eStatus.Success

                Dim _Formulas = SolveTia.SQLControllers.PayrollTaxController.List

                Dim count = 0
                Dim max = _Formulas.Count

                For Each p In _Formulas
                    count += 1

                    Try
                        ' Handler exceptions are swallowed so a failing progress display cannot
                        ' stop the download.
                        RaiseEvent DownloadProgress(count, max)
                    Catch ex As Exception
                    End Try

                    ' Items without a formula name are skipped, though they were already counted
                    ' in the progress event.
                    If (String.IsNullOrEmpty(p.FormulaName) = False) Then
                        Dim pi = SolveTia.SQLControllers.PayrollTaxController.Load(p.PayItemID, True)

                        Try
                            Dim _ErrorMessage As String = ""
                            Dim PIF As TeldaNex.TaxFormula130001

                            PIF = Service.Formula(p.FormulaName, _szID, _ErrorMessage)

                            ' Only the exact text "Success" counts; any other reply marks
                            ' FormulaNotFound and the item is left unsaved.
                            If (_ErrorMessage = "Success") Then
                                pi.Formula = PIF.Formula

                                For Each TaxFormula In PIF.NameValuePairs
                                    Select Case TaxFormula.Key
                                        Case "Percentage"
                                            ' The service gives a fraction, scaled here to a whole
                                            ' percent to match CalculateTaxAmount: 0.062 becomes
                                            ' 6.2.
                                            pi.TaxPercent = Decimal.Parse(TaxFormula.Value) * 100

                                        Case "Limit"
                                            pi.Limit = Decimal.Parse(TaxFormula.Value)

                                        Case "LimitType"
                                            ' The value text is assigned straight to the enum
                                            ' property through Visual Basic implicit conversion.
                                            pi.LimitType = TaxFormula.Value

                                        Case Else
                                            _eStatus = eStatus.GeneralError
                                            m_szErrorMessage += "Unrecognized formula value in formula " + PIF.Name + ": " + TaxFormula.Key

                                            ' An unknown key ends the whole download at once: this
                                            ' item is not saved and the remaining items are not
                                            ' processed.
                                            Return _eStatus
                                    End Select
                                Next

                                Try
                                    ' A failed save is recorded and the loop moves on to the next
                                    ' item.
                                    SolveTia.SQLControllers.PayrollTaxController.Modify(pi)
                                Catch ex As Exception
                                    _eStatus = eStatus.GeneralError
                                    m_szErrorMessage += "Item " + pi.PayItemName + ": " + ex.Message
                                End Try
                            Else
                                _eStatus = eStatus.FormulaNotFound
                                m_szErrorMessage += "Error returned from service:" + _ErrorMessage + vbCrLf
                            End If
                        Catch ex As Exception

                            ' Connection problems are recognised only by words in the exception
                            ' message; any other exception counts as a general error, and the loop
                            ' continues either way.
                            If ex.Message.ToUpper.Contains("COULD NOT BE RESOLVED") Or ex.Message.ToUpper.Contains("UNABLE TO CONNECT") Or ex.Message.ToUpper.Contains("CONNECTION WAS CLOSED") Then
                                _eStatus = eStatus.CouldNotConnect
                                m_szErrorMessage += "Exception Details: " + ex.Message + vbCrLf
                            Else
                                _eStatus = eStatus.GeneralError
                                m_szErrorMessage += ex.Message
                            End If

                        End Try
                    End If
                Next
            Else
                _eStatus = eStatus.CouldNotConnect
                m_szErrorMessage += "Couldn't create Tax Service Object" + vbCrLf
            End If
        Catch ex As Exception
            ' Failures while creating the service, setting the proxy or listing the items all end
            ' here and are reported as CouldNotConnect.
            _eStatus = eStatus.CouldNotConnect
            m_szErrorMessage += "Exception Details:" + ex.Message + vbCrLf
        End Try

        Service = Nothing

        DownloadFormulas = _eStatus
    End Function

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErrorMessage
        End Get
    End Property
End Class
#End Region
