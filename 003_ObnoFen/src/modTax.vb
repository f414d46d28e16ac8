''' <summary>
''' Computes up to six tax amounts for one charge from a tax-code record whose fields give, for each
''' tax slot, a percentage rate and 1/0 flags saying which bases it applies to. CalculateTax sorts
''' the charge into labor, material, other and service-agreement bases, then calls CalculateTaxLow
''' once per slot, in order from 1 to 6. When the record's Piggy field is true, each computed tax is
''' added to a running total that later slots are also charged on, so later taxes include tax on
''' earlier ones.
''' </summary>
Public Module modTax
    Sub CalculateTax(ByRef tblTaxCode As SolveTia.Recordset, ByVal Repair As String, ByVal Amount As Double, ByVal LaborRet As Double, ByVal MatRet As Double, ByVal OtherRet As Double, ByVal pType As String, _
               ByRef Tax1 As Double, ByRef Tax2 As Double, ByRef Tax3 As Double, ByRef Tax4 As Double, ByRef Tax5 As Double, ByRef Tax6 As Double)
        'Calculate the tax on the amount passed
        Dim LabBase As Double
        Dim MatBase As Double
        Dim OtherBase As Double
        Dim SABase As Double
        Dim Piggy As Boolean
        Dim PiggyTax As Double
        Tax1 = 0
        Tax2 = 0
        Tax3 = 0
        Tax4 = 0
        ' A zero amount returns at once, with Tax1 through Tax4 at zero and the record unread.
        If Amount = 0 Then GoTo CalculateTax_Exit
        Piggy = tblTaxCode.Fields("Piggy").Value
        PiggyTax = 0
        If Len(Repair) = 0 Then
            LabBase = 0
            MatBase = 0
            OtherBase = 0
            SABase = 0
            ' Without a repair, the whole Amount goes to one base chosen by pType: L is labor, M
            ' or E is material, A is service agreement, and O, D or C is other; any other code
            ' leaves every base at zero.
            If pType = "L" Then LabBase = Amount _
            Else If pType = "M" Or pType = "E" Then MatBase = Amount _
            Else If pType = "A" Then SABase = Amount _
            Else If pType = "O" Or pType = "D" Or pType = "C" Then OtherBase = Amount
        Else
            ' With a repair, the three retained amounts become the bases, and Amount matters only
            ' for the zero check above.
            LabBase = LaborRet
            MatBase = MatRet
            OtherBase = OtherRet
            SABase = 0 'This must equal the total price
        End If
        Tax1 = CalculateTaxLow(Math.Round(tblTaxCode.Fields("Rate1").Value, 3), tblTaxCode.Fields("Labor1").Value, tblTaxCode.Fields("Material1").Value, tblTaxCode.Fields("Other1").Value, tblTaxCode.Fields("ServAgr1").Value, LabBase, MatBase, OtherBase, SABase, PiggyTax)
        ' For example, with Piggy set and a labor base of 100, a Rate1 of 5 gives a Tax1 of 5.00,
        ' so Tax2 at rate 2 becomes 100 × 0.02 + 5 × 0.02 = 2.10.
        If Piggy Then PiggyTax = PiggyTax + Tax1
        Tax2 = CalculateTaxLow(Math.Round(tblTaxCode.Fields("Rate2").Value, 3), tblTaxCode.Fields("Labor2").Value, tblTaxCode.Fields("Material2").Value, tblTaxCode.Fields("Other2").Value, tblTaxCode.Fields("ServAgr2").Value, LabBase, MatBase, OtherBase, SABase, PiggyTax)
        If Piggy Then PiggyTax = PiggyTax + Tax2
        Tax3 = CalculateTaxLow(Math.Round(tblTaxCode.Fields("Rate3").Value, 3), tblTaxCode.Fields("Labor3").Value, tblTaxCode.Fields("Material3").Value, tblTaxCode.Fields("Other3").Value, tblTaxCode.Fields("ServAgr3").Value, LabBase, MatBase, OtherBase, SABase, PiggyTax)
        If Piggy Then PiggyTax = PiggyTax + Tax3
        Tax4 = CalculateTaxLow(Math.Round(tblTaxCode.Fields("Rate4").Value, 3), tblTaxCode.Fields("Labor4").Value, tblTaxCode.Fields("Material4").Value, tblTaxCode.Fields("Other4").Value, tblTaxCode.Fields("ServAgr4").Value, LabBase, MatBase, OtherBase, SABase, PiggyTax)
        If Piggy Then PiggyTax = PiggyTax + Tax4
        Tax5 = CalculateTaxLow(Math.Round(tblTaxCode.Fields("Rate5").Value, 3), tblTaxCode.Fields("Labor5").Value, tblTaxCode.Fields("Material5").Value, tblTaxCode.Fields("Other5").Value, tblTaxCode.Fields("ServAgr5").Value, LabBase, MatBase, OtherBase, SABase, PiggyTax)
        If Piggy Then PiggyTax = PiggyTax + Tax5
        Tax6 = CalculateTaxLow(Math.Round(tblTaxCode.Fields("Rate6").Value, 3), tblTaxCode.Fields("Labor6").Value, tblTaxCode.Fields("Material6").Value, tblTaxCode.Fields("Other6").Value, tblTaxCode.Fields("ServAgr6").Value, LabBase, MatBase, OtherBase, SABase, PiggyTax)
CalculateTax_Exit:
    End Sub

    Function CalculateTaxLow(ByVal Rate As Double, ByVal Labor As Integer, ByVal Mat As Integer, ByVal Other As Integer, ByVal SA As Integer, _
               ByVal LabBase As Double, ByVal MatBase As Double, ByVal OtherBase As Double, ByVal SABase As Double, ByVal PiggyTax As Double) As Double
        'Actually calculate the tax on the amounts passed
        Dim t As Double

        t = 0
        ' Rate is a percentage, so it is divided by 100, and each base counts only when its flag
        ' is exactly 1.
        If Labor = 1 Then t = t + (LabBase * (Rate / 100))
        If Mat = 1 Then t = t + (MatBase * (Rate / 100))
        If Other = 1 Then t = t + (OtherBase * (Rate / 100))
        If SA = 1 Then t = t + (SABase * (Rate / 100))
        ' The carried earlier taxes are charged whatever the base flags say.
        If PiggyTax <> 0 Then t = t + (PiggyTax * (Rate / 100))

        CalculateTaxLow = FinRound(t, 2)

    End Function

End Module
