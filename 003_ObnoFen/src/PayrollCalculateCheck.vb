' Computes one employee's paycheck from a list of earning items and a list of tax items, writing
' the results back into those items and recording each step in a text log. Calculate checks two
' preconditions, resets the log, then runs three passes in a fixed order. First come the gross
' items: wages, then flat, hour and quantity additions and deductions, then percent-of-gross ones.
' Next come taxes, federal first because their total feeds every other tax. Last come
' percent-of-net items, which depend on the net after taxes. NetAmount and GrossAmount are
' recomputed on each read from the current item amounts, so they reflect whichever passes have
' run, and PayPeriods turns annual figures into per-period ones throughout.
Imports System.Xml.Serialization

''' <summary>
''' The XmlInclude attributes let XmlSerializer write and read the untyped ArrayList contents of
''' Earnings and Taxes as PayrollEarning and PayrollTax elements.
''' </summary>
<Serializable(), XmlInclude(GetType(PayrollEarning)), XmlInclude(GetType(PayrollTax))> Public Class PayrollCalculateCheck
    Private m_ManualTax As Boolean = False
    Private m_EmpNo As String = ""
    Private m_Name As String = ""
    Private m_Address As String = ""
    Private m_PayPeriodType As modPayrollEnum.PRPayPeriodType = modPayrollEnum.PRPayPeriodType.Weekly
    Private m_DirectDeposit As Boolean = False
    Private m_SocSecNumber As String = ""
    Private m_DepositName As String = ""
    ''' <summary>
    ''' Earnings and Taxes hold the caller's objects, and Calculate overwrites their Amount and
    ''' SalaryPercentage, so results are read back from the same objects that were added.
    ''' </summary>
    Private m_Earnings As New ArrayList
    Private m_Taxes As New ArrayList
    Private m_Amount As Double = 0
    ''' <summary>
    ''' Set to a reason only when Calculate returns False, and it is not cleared on a later
    ''' successful run.
    ''' </summary>
    Private m_Err As String = ""
    ''' <summary>
    ''' Stays Nothing until Calculate or the Log setter creates it, which is why the Log getter
    ''' checks for Nothing.
    ''' </summary>
    Private m_Log As System.Text.StringBuilder
    Public Property DirectDeposit() As Boolean
        Get
            Return m_DirectDeposit
        End Get
        Set(ByVal Value As Boolean)
            m_DirectDeposit = Value
        End Set
    End Property
    Public Property SocSecNumber() As String
        Get
            Return m_SocSecNumber
        End Get
        Set(ByVal Value As String)
            m_SocSecNumber = Value
        End Set
    End Property
    Public Property DepositName() As String
        Get
            Return m_DepositName
        End Get
        Set(ByVal Value As String)
            m_DepositName = Value
        End Set
    End Property


    Public Property ManualTax() As Boolean
        Get
            Return m_ManualTax
        End Get
        Set(ByVal Value As Boolean)
            m_ManualTax = Value
        End Set
    End Property

    ''' <summary>
    ''' Discards any previous text so each calculation or Log assignment starts with an empty log.
    ''' </summary>
    Private Sub InitLog()
        If m_Log IsNot Nothing Then
            m_Log = Nothing
        End If
        m_Log = New System.Text.StringBuilder
    End Sub
    ''' <summary>
    ''' Appends the line and adds a CRLF unless the line already ends with one. An empty string
    ''' appends nothing, not even a line break, and m_Log must already exist, so InitLog runs before
    ''' the first append.
    ''' </summary>
    Private Sub AddToLog(ByVal Line As String)
        Me.m_Log.Append(Line)

        If Len(Line) > 0 Then
            'make sure there is a carriage return at the end of the line
            If Mid(Line, Len(Line) - 1) <> vbCrLf Then
                m_Log.Append(vbCrLf)
            End If
        End If
    End Sub

    Public Property Log() As String
        Get
            If m_Log Is Nothing Then
                Return ""
            Else
                Return m_Log.ToString
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigning replaces the whole log rather than appending to it, and bare LF breaks are
            ' converted to CRLF.
            InitLog()
            AddToLog(Value.Replace(vbLf, vbCrLf))
        End Set
    End Property


    Public Property Earnings() As ArrayList
        Get
            Return m_Earnings
        End Get
        Set(ByVal Value As ArrayList)
            m_Earnings = Value
        End Set
    End Property

    Public Property Taxes() As ArrayList
        Get
            Return m_Taxes
        End Get
        Set(ByVal Value As ArrayList)
            m_Taxes = Value
        End Set
    End Property
    ''' <summary>
    ''' Sums every earning and tax whose CompanyAccountID is empty, so items tied to a company
    ''' account stay out of the net. Deductions and taxes lower the total only when their Amounts
    ''' are negative, as the deduction branches below make them. Example: wage 1000, deduction -50
    ''' and tax -120 give 830.00.
    ''' </summary>
    Public ReadOnly Property NetAmount() As Double
        Get
            Dim iRet As Double = 0
            Dim earn As PayrollEarning
            Dim tax As PayrollTax
            For Each earn In m_Earnings
                If earn.CompanyAccountID.Length = 0 Then
                    iRet += earn.Amount
                End If
            Next
            For Each tax In m_Taxes
                If tax.CompanyAccountID.Length = 0 Then
                    iRet += tax.Amount
                End If
            Next
            Return Math.Round(iRet, 2)
        End Get
    End Property
    ''' <summary>
    ''' Only items whose ReportingType is GrossWages count, whatever their PayItemType. An addition
    ''' reported as gross wages is included, and a wage reported otherwise is not.
    ''' </summary>
    Public ReadOnly Property GrossAmount() As Double
        Get
            Dim dRet As Double = 0
            Dim earn As PayrollEarning
            For Each earn In m_Earnings
                If earn.ReportingType = SolveTia.Models.PayrollEarningModel.PRReportingType.GrossWages Then
                    dRet += earn.Amount
                End If
            Next
            Return Math.Round(dRet, 2)
        End Get
    End Property
    ''' <summary>
    ''' Returns False with m_Err set, touching neither the log nor any amounts, when there is no
    ''' employee number or no earnings item. The passes must run in this order: taxes follow the
    ''' gross amounts, and the percent-of-net pass reads NetAmount after the taxes are in.
    ''' </summary>
    Public Function Calculate() As Boolean
        If m_EmpNo.Length = 0 Then
            m_Err = "Employee number has not been set"
            Return False
        End If
        If m_Earnings.Count = 0 Then
            m_Err = "No earnings items have been set"
            Return False
        End If

        'reset the log
        InitLog()
        AddToLog("Calculating paycheck for " & EmployeeName & " " & EmployeeNumber)

        CalculateGrossPayItems()
        CalculateTaxItems()
        CalculateNetPayItems()
        ' The trailing CRLF stops AddToLog from adding a second one.
        AddToLog("    Net: " & Format(NetAmount, "######0.00") & vbCrLf)

        Return True
    End Function

    ''' <summary>
    ''' Sums Quantity over every Wage item, salaried and flat ones included, for Hours-based
    ''' additions and deductions. Example: hourly 32 plus salaried 8 gives 40.
    ''' </summary>
    Private ReadOnly Property TotalHours() As Double
        Get
            'total all wage items

            Dim item As PayrollEarning
            Dim dTot As Double = 0

            For Each item In m_Earnings
                With item
                    If .PayItemType = modPayrollEnum.PRItemType.Wage Then
                        dTot += .Quantity
                    End If
                End With
            Next

            Return dTot
        End Get
    End Property

    ''' <summary>
    ''' Works in three ordered steps. It sets wage amounts, splitting salary across salaried items
    ''' and correcting the rounding. It then sets the additions, deductions and contributions that
    ''' need no gross, and finally the percent-of-gross items, using the gross left by the first two
    ''' steps.
    ''' </summary>
    Private Sub CalculateGrossPayItems()
        Dim item As PayrollEarning
        Dim iSalaryItemCount As Integer = 0
        Dim dHours As Double = 0
        Dim dPayPeriodAmount As Double = 0
        Dim dSalaryTot As Double = 0
        Dim fGross As Double = 0
        Dim fAdjust As Double
        AddToLog("    Calculating Gross Pay Items")
        'Assume that the salary will be allocated between multiple salaried items for a single
        'employee in the same proportion as the hours work on each job.  If the employee has
        'one or more salaried items, then calculate the total hours worked on all salaried
        'jobs/departments.
        AddToLog("        Calculate wage items")
        'salary %
        For Each item In m_Earnings
            With item
                ' Every share is reset to 1 on each run, so a lone salaried item always gets the
                ' full period salary and no share from an earlier run carries over.
                .SalaryPercentage = 1
                'Get the total salary amount
                If .PayType = modPayrollEnum.PRPayType.Salary Then
                    iSalaryItemCount += 1
                    dHours += .Quantity
                    If iSalaryItemCount = 1 Then
                        ' The target period salary comes only from the first salaried item's
                        ' annual Rate; later salaried Rates do not change the target. Example:
                        ' Rate 52000 paid weekly (52) gives 1000.00.
                        dPayPeriodAmount = Math.Round((.Rate / Me.PayPeriods) * .SalaryPercentage, 2)
                    End If
                End If
            End With
        Next

        ' Assume that the salary will be allocated between multiple salaried items for a single employee in the same proportion as the hours worked per job department item.
        ' If the employee has one or more salaried items, then calculate the total hours worked on all salaried jobs/departments.
        If iSalaryItemCount > 1 Then
            For Each item In m_Earnings
                With item
                    If .PayType = modPayrollEnum.PRPayType.Salary Then
                        If dHours <> 0 Then
                            ' Each share is proportional to hours. Example: 30 and 10 hours on two
                            ' salaried items give 0.75 and 0.25. With zero total hours every
                            ' salaried share becomes 0, so each amount is 0 before the rounding
                            ' adjustment.
                            .SalaryPercentage = .Quantity / dHours
                        Else
                            .SalaryPercentage = 0
                        End If
                    End If
                End With
            Next
        End If

        dSalaryTot = 0

        For Each item In m_Earnings
            With item
                If .PayItemType = modPayrollEnum.PRItemType.Wage Then
                    If .PayType = modPayrollEnum.PRPayType.Salary Then
                        ' Each salaried item applies its own Rate and share. Example: a 1000
                        ' period salary at 0.75 gives 750.00.
                        .Amount = Math.Round((.Rate / Me.PayPeriods) * .SalaryPercentage, 2)
                        dSalaryTot += .Amount
                        If .SalaryPercentage = 1 Then
                            AddToLog("            Calculated salary for " & .PayItemName & ": " & Format(.Amount, "######0.00"))
                        Else
                            AddToLog("            Calculated salary for " & .PayItemName & ": " & Format(.Amount, "######0.00") & " (" & (.SalaryPercentage * 100).ToString & "% of allocated salary)")
                        End If
                    ElseIf .PayType = modPayrollEnum.PRPayType.Hourly Then
                        .Amount = Math.Round(.Rate * .Quantity, 2)
                        AddToLog("            Calculated hourly pay " & .Quantity & " hours for " & .PayItemName & ": " & Format(.Amount, "######0.00"))
                    ' Bonus, commission and flat items take Rate directly as the period amount and
                    ' ignore Quantity.
                    ElseIf .PayType = modPayrollEnum.PRPayType.Bonus Or .PayType = modPayrollEnum.PRPayType.Commission Or .PayType = modPayrollEnum.PRPayType.FlatAmount Then
                        .Amount = Math.Round(.Rate, 2)
                        AddToLog("            " & .PayItemName & ": " & Format(.Amount, "######0.00"))
                    End If
                End If
            End With
        Next

        'Adjust for the fact that only two decimal places are kept.
        If iSalaryItemCount > 0 Then
            ' Compares whole cents so tiny floating-point differences do not trigger an
            ' adjustment. Example: annual 10000 paid weekly gives 192.31. Three salaried items of
            ' 10 hours each get 64.10 apiece, a total of 192.30, so the first salaried item is
            ' raised by 0.01 to 64.11.
            If CLng(dPayPeriodAmount * 100) <> CLng(dSalaryTot * 100) Then
                ' Adjust for rounding discrepancy
                For Each item In m_Earnings
                    With item
                        If .PayType = modPayrollEnum.PRPayType.Salary Then
                            fAdjust = Math.Round(dPayPeriodAmount - dSalaryTot, 2)
                            ' Goes through the Amount setter, so the item's Limit still applies to
                            ' the adjusted amount.
                            .Amount += fAdjust
                            AddToLog("            Adjusted first salary item by " & Format(fAdjust, "######0.00"))
                            Exit For
                        End If
                    End With
                Next
            End If
        End If

        AddToLog("        Calculate additions/deductions")
        For Each item In m_Earnings
            With item

                Select Case .PayItemType
                    ' Each Amount is assigned through the setter, so the item's Limit and Current
                    ' cap the result.
                    Case modPayrollEnum.PRItemType.Addition, modPayrollEnum.PRItemType.Deduction, modPayrollEnum.PRItemType.CompanyContribution
                        Select Case .PayAddDedType
                            Case modPayrollEnum.PRAdditionDeductionType.FlatAmount
                                .Amount = Math.Round(.Rate, 2)
                                AddToLog("            " & .PayItemName & ": " & Format(.Amount, "######0.00"))
                            Case modPayrollEnum.PRAdditionDeductionType.Hours
                                ' Example: Rate 0.5 with 40 wage hours gives 20.00. The sign comes
                                ' from Rate as given, unlike the percent cases, which negate
                                ' deductions.
                                .Amount = Math.Round(.Rate * Me.TotalHours, 2)
                                AddToLog("            Calculated " & Format(.Rate, "######0.000") & " x " & Me.TotalHours.ToString & " hours for " & .PayItemName & ": " & Format(.Amount, "######0.00"))
                            Case modPayrollEnum.PRAdditionDeductionType.PercentGross
                                'calculate below after everything else is calculated
                                .Amount = 0
                            Case modPayrollEnum.PRAdditionDeductionType.PercentNet
                                'calculate below after everything else is calculated
                                .Amount = 0
                            Case modPayrollEnum.PRAdditionDeductionType.Quantity
                                .Amount = Math.Round(.Rate * .Quantity, 2)
                                AddToLog("            Calculated " & Format(.Rate, "######0.000") & " x " & .Quantity.ToString & " quantity for " & .PayItemName & ": " & Format(.Amount, "######0.00"))
                        End Select
                End Select
            End With
        Next

        'total the wage items to get the gross
        fGross = Me.GrossAmount
        ' fGross is read once before this pass, so percent-of-gross items never feed into one
        ' another.
        AddToLog("        Calculate additions/deductions based on percentage of gross pay")
        For Each item In m_Earnings
            With item
                Select Case .PayItemType
                    Case modPayrollEnum.PRItemType.Addition, modPayrollEnum.PRItemType.Deduction, modPayrollEnum.PRItemType.CompanyContribution
                        Select Case .PayAddDedType
                            Case modPayrollEnum.PRAdditionDeductionType.PercentGross
                                If .PayItemType = modPayrollEnum.PRItemType.Addition Then
                                    ' Not rounded here, because the Amount getter rounds to cents.
                                    ' Example: gross 1000 at Rate 5 gives 50.00 for an addition
                                    ' and -50.00 for a deduction or company contribution.
                                    .Amount = fGross * (.Rate / 100)
                                Else
                                    .Amount = -(fGross * (.Rate / 100))
                                End If
                                AddToLog("            Calculated " & .PayItemName & " at " & Format(.Rate, "######0.000") & "% of gross: " & Format(.Amount, "######0.00"))
                            Case Else
                        End Select
                End Select
            End With
        Next

    End Sub

    Private Sub CalculateTaxItems()
        Dim tax As PayrollTax
        Dim fWageTot As Double = 0

        'Must calculate the federal tax first
        For Each tax In m_Taxes
            ' Only federal taxes with no company account run in this first pass, and their amounts
            ' are summed for the second pass.
            If tax.ReportingType = SolveTia.Models.PayrollEarningModel.PRReportingType.FederalTaxes And tax.CompanyAccountID.Length = 0 Then
                'set the federal withholding to 0
                tax.FederalWithholding = 0

                tax.Calculate(Me.PayPeriods)
                fWageTot += tax.Amount
                AddToLog(tax.Log)
            End If
        Next

        'Tax all other taxable items based on the taxable wages
        For Each tax In m_Taxes
            If Not (tax.ReportingType = SolveTia.Models.PayrollEarningModel.PRReportingType.FederalTaxes And tax.CompanyAccountID.Length = 0) Then
                'set the federal withholding to the negative of the annualized federal tax
                tax.FederalWithholding = -(fWageTot * Me.PayPeriods)

                tax.Calculate(Me.PayPeriods)
                AddToLog(tax.Log)
            End If

        Next
    End Sub
    Private Sub CalculateNetPayItems()

        Dim item As PayrollEarning
        Dim fAmount As Double

        ' Net is captured once, after taxes, while the percent-of-net items still hold the 0 set
        ' in the gross pass. Each of these items is therefore based on the net before any of them
        ' and does not affect the others.
        fAmount = NetAmount
        AddToLog("    Calculating Net Pay Items")

        For Each item In m_Earnings
            With item
                Select Case .PayItemType
                    ' Company contributions are not handled here, so one set to percent of net
                    ' keeps the 0 from the gross pass.
                    Case modPayrollEnum.PRItemType.Addition, modPayrollEnum.PRItemType.Deduction
                        If .PayAddDedType = modPayrollEnum.PRAdditionDeductionType.PercentNet Then
                            If .PayItemType = modPayrollEnum.PRItemType.Addition Then
                                ' Example: net 800 at Rate 10 gives 80.00 for an addition or
                                ' -80.00 for a deduction.
                                .Amount = Math.Round(fAmount * (.Rate / 100), 2)
                            Else
                                .Amount = Math.Round(-(fAmount * (.Rate / 100)), 2)
                            End If
                            AddToLog("        Calculated amount for " & .PayItemName & " based on " & .Rate.ToString & "% of Net: " & Format(.Amount, "######0.00"))
                        End If
                End Select
            End With
        Next

    End Sub
    Public Property EmployeeNumber() As String
        Get
            Return m_EmpNo
        End Get
        Set(ByVal Value As String)
            m_EmpNo = Value
        End Set
    End Property

    Public Property EmployeeName() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property
    Public Property EmployeeAddress() As String
        Get
            Return m_Address
        End Get
        Set(ByVal Value As String)
            m_Address = Value
        End Set
    End Property
    Public Property PayPeriodType() As modPayrollEnum.PRPayPeriodType
        Get
            Return m_PayPeriodType
        End Get
        Set(ByVal Value As modPayrollEnum.PRPayPeriodType)
            m_PayPeriodType = Value
        End Set
    End Property
    ''' <summary>
    ''' Number of pay periods per year, used to turn annual figures into per-period ones. Any period
    ''' type not listed is treated as yearly (1).
    ''' </summary>
    Public ReadOnly Property PayPeriods() As Integer
        Get
            Select Case Me.m_PayPeriodType
                Case modPayrollEnum.PRPayPeriodType.Biweekly
                    Return 26
                Case modPayrollEnum.PRPayPeriodType.Monthly
                    Return 12
                Case modPayrollEnum.PRPayPeriodType.Semimonthly
                    Return 24
                Case modPayrollEnum.PRPayPeriodType.Weekly
                    Return 52
                Case modPayrollEnum.PRPayPeriodType.Yearly
                    Return 1
                Case Else
                    Return 1
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Stores the reference, so the changes made by Calculate are visible through the caller's own
    ''' object.
    ''' </summary>
    Public Sub AddEarning(ByRef EarningObj As PayrollEarning)
        m_Earnings.Add(EarningObj)
    End Sub
    Public Sub AddTax(ByRef TaxObj As PayrollTax)
        m_Taxes.Add(TaxObj)
    End Sub
    ''' <summary>
    ''' Clears the lists in place, so any ArrayList obtained through Earnings or Taxes is emptied
    ''' too, while the item objects themselves are left unchanged.
    ''' </summary>
    Public Sub Dispose()
        m_Earnings.Clear()
        m_Taxes.Clear()
    End Sub

End Class
