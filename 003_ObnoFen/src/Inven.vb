Imports SolveTia
Imports ObnoFen.modADOLib

''' <summary>
''' Class catering to parts.  It must be noted, the parts database is
''' a bit loose in the sense of the definition of part changes as one
''' changes systems, sells price increases, etc.  What was once a single
''' part year to year may end up being 6 or 7 parts as time goes by.  This
''' is done to effectively manage fraud and reintroductions to the market.
''' </summary>
''' <remarks>Don't delete parts.  Just because you run out inventory
''' and customers the part doesn't mean 2-3 years down the road you 
''' won't have inventory and the customers won't come back.  Such is
''' the nature of old engineering systems</remarks>
Public Class Inven
    Implements IInven

    ''' <summary>
    ''' Set both the connection and the properties object before calling any method that reads
    ''' the database or settings.
    ''' </summary>
    Private m_objConn As DatabaseConnection = Nothing
    Private m_objProperties As ESCProperties = Nothing

    ''' <summary>
    ''' Translates part to the ESC format
    ''' </summary>
    ''' <param name="Part"></param>
    ''' <returns></returns>
    ''' <remarks>Despite it's name, this does not translate anything.  eSC grows more
    ''' complex as time goes by, so several part numbers reference the same abstract part.</remarks>
    Public Function TranslateItem(ByVal Part As String) As String Implements IInven.TranslateItem

        Dim tblInven As Recordset
        Dim strPart As String

        tblInven = TranslateItemReturnRecordset(Part)
        strPart = ""

        ' An unmatched part yields an empty string.
        If (tblInven Is Nothing) = False Then
            strPart = tblInven.Fields("Part").Value
            tblInven.Close()
        End If

        TranslateItem = strPart
    End Function

    ''' <summary>
    ''' Translates part to the ESC format and returns the record of it
    ''' </summary>
    ''' <param name="Part"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TranslateItemReturnRecordset(ByVal Part As String) As Recordset Implements IInven.TranslateItemReturnRecordset

        Dim invenRecords As New Recordset

        ' Lookup order is own part number, then vendor part number in VenParts, then Model,
        ' and the first match wins. The caller owns the open recordset returned and must close
        ' it. Nothing means no step matched.
        Call invenRecords.Open("SELECT * FROM Inven WHERE Part = '" & SQLStr(Part) & "'", m_objConn)
        If invenRecords.EOF = True Then
            invenRecords.Close()

            Call invenRecords.Open("SELECT Part FROM VenParts WHERE VenPart = '" & SQLStr(Part) & "'", m_objConn)
            If invenRecords.EOF = True Then
                invenRecords.Close()

                Call invenRecords.Open("SELECT Part FROM Inven WHERE Model = '" & SQLStr(Part) & "'", m_objConn)
                If invenRecords.EOF = True Then
                    invenRecords.Close()
                    Return (Nothing)
                Else
                    Part = invenRecords.Fields("Part").Value
                End If
            Else
                Part = invenRecords.Fields("Part").Value
            End If

            invenRecords.Close()

            ' The VenParts and Model queries return only Part, so the full Inven row is read
            ' again here.
            Call invenRecords.Open("SELECT * FROM Inven WHERE Part = '" & SQLStr(Part) & "'", m_objConn)
        End If
        ' A VenParts or Model match whose Part is no longer in Inven still ends as Nothing.
        If invenRecords.EOF = True Then
            invenRecords.Close()
            Return (Nothing)
        Else
            Return (invenRecords)
        End If
    End Function

    ''' <summary>
    ''' When eSC was first developed, it was intended to be displayed as a single line
    ''' in Inven.  It later grew into several lines and ESC was born.  The "short
    ''' description is thus simply the first 50 characters in the desc field.
    ''' </summary>
    ''' <param name="tblInven"></param>
    ''' <remarks></remarks>
    Public Sub StoreInvenSearchWords(ByRef tblInven As Recordset) Implements IInven.StoreInvenSearchWords

        Try
            With tblInven

                '-->
                '--> Store First 50 Characters Of The Desc In The ShortDesc
                '-->
                .Fields("ShortDesc").Value = Mid(CStr(.Fields("Desc").Value), 1, 50)

                '-->
                '--> Store First Five Characters Of First Five Words In Desc As Search Words
                '-->
                .Fields("Search1").Value = ""
                ' All five words are cleared first, so a shorter description leaves no words
                ' from an earlier one.
                .Fields("Search2").Value = ""
                .Fields("Search3").Value = ""
                .Fields("Search4").Value = ""
                .Fields("Search5").Value = ""

                If Not System.DBNull.Value Is .Fields("Desc").Value Then

                    Dim tmpStr As String = .Fields("Desc").Value

                    '+
                    '+ index = position of next word beginning at i
                    '+ i = position of next letter after word
                    '+ iIndex = number of words stored in search fields
                    '+
                    Dim index, i, iIndex As Short
                    i = 1
                    iIndex = 1

                    ' The loop stops after five words or when i reaches the length of the
                    ' text. Example: "FAN MOTOR 1/3HP" stores FAN, MOTOR and 1/3HP. Two spaces
                    ' in a row store an empty word in that slot.
                    While Not (i >= Len(tmpStr) Or iIndex = 6)

                        '+
                        '+ no spaces found, return last position in second loop
                        '+
                        index = InStr(i, tmpStr, " ")
                        If index = 0 Then index = Len(tmpStr) + 1

                        '+
                        '+ save first 5 characters of word from i position
                        '+ to advance to next word in string
                        '+
                        .Fields("Search" & iIndex).Value = Left(UCase(Mid(tmpStr, i, index - i)), 5)

                        '+
                        '+ increment next word index position and
                        '+ increment next search field
                        '+
                        iIndex = iIndex + 1
                        i = index + 1

                    End While

                End If

            End With

        Catch excpt As Exception

            ' Errors are shown, not thrown. Fields set before the error keep their new values.
            ShowMessageBox("StoreInvenSearchWords: " & excpt.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub

    ''' <summary>
    ''' Calculates the flat rate price of an item during quoting.  Bit of a monster as there is 
    ''' considerable bifurcation based on whether a trip charge is applied, discounts, etc
    ''' </summary>
    ''' <param name="Price"></param>
    ''' <param name="LabHrs"></param>
    ''' <param name="TripChg"></param>
    ''' <param name="LabAmt"></param>
    ''' <param name="Matl"></param>
    ''' <param name="tp"></param>
    ''' <param name="TaxAmt"></param>
    ''' <param name="TaxObj"></param>
    ''' <returns></returns>
    ''' <remarks>Because the FR is already discounted case, the function properly 
    ''' reverse engineers the tax by utilizing the factors in the discount case as a percentage
    ''' mark up on line item tax amounts coming from the CalculateLineItemTax routine
    ''' of the Tax Object</remarks>
    Public Function CalcFlatRatePrice(ByVal Price As Double, ByVal LabHrs As Double, ByRef TripChg As Double, _
                 ByRef LabAmt As Double, ByRef Matl As Double, ByVal tp As Short, _
                 ByRef TaxAmt As Double, ByRef TaxObj As TaxCodeBase) As Double Implements IInven.CalcFlatRatePrice

        '--> Vars
        Dim LabRate, AddlDisc, DiscAmt As Double
        Dim StateAmt, CityAmt, CountyAmt, DistrictAmt, SchoolAmt, LocalAmt As Double
        '-->
        '--> Store Price; If SalesTax, Add Tax Amount To Price
        '-->
        With m_objProperties

            'Define Trip Chg Property Out Of Library Here
            TripChg = .Value(ESCPropertiesBase.eProperties.propInvFRTripChgDbl)

            '-->
            '--> Store Labor Amount
            '-->
            LabRate = .Value(ESCPropertiesBase.eProperties.propInvFRLaborDbl)

            LabAmt = LabHrs * LabRate

            '-->
            '--> Store Material Amount
            '-->
            AddlDisc = .Value(ESCPropertiesBase.eProperties.propInvFRMatAdderDbl)

            ' When the flag is set, the adder is a percentage of Price; otherwise it is a flat
            ' amount. Example: Price 80 and adder 10 give Matl 88 as a percentage or 90 as a
            ' flat amount.
            If .Value(ESCPropertiesBase.eProperties.propInvFRMatDiscBool) = True Then
                Matl = Price * (AddlDisc / 100)
            Else
                Matl = AddlDisc
            End If

            Matl = Matl + Price

            ' Any tp outside 0 to 5 applies no extra charge or discount.
            Select Case tp

                '-->
                '--> Standard Rate (After Hours == False; Addt'l Charges == False)
                '-->
                Case 0

                    DiscAmt = 0

                    '-->
                    '--> Addt'l Charges == True
                    '-->
                Case 1

                    DiscAmt = 0
                    ' CalcAddl overwrites AddlDisc with the discount amount it took.
                    Call CalcAddl(Matl, LabAmt, TripChg, AddlDisc)

                    '-->
                    '--> After Hours == True
                    '-->
                Case 2

                    DiscAmt = 0
                    Call CalcAfterHr(LabAmt)

                    '-->
                    '--> After Hours == True and Addt'l Charges == True
                    '-->
                Case 3

                    DiscAmt = 0
                    ' After-hours is applied before the additional discount, so a labour
                    ' discount is taken on the raised labour.
                    Call CalcAfterHr(LabAmt)
                    Call CalcAddl(Matl, LabAmt, TripChg, AddlDisc)

                    '-->
                    '--> Service Agreement Discount
                    '-->
                Case 4

                    Call CalcServ(Matl, LabAmt)

                    '--> 
                    '--> Service Agreement Discount and Addt'l Charges is True
                    '-->
                Case 5

                    ' The additional discount runs before the service discount, so the service
                    ' percentage applies to amounts already reduced.
                    Call CalcAddl(Matl, LabAmt, TripChg, AddlDisc)
                    Call CalcServ(Matl, LabAmt)

            End Select

            ' Amounts are rounded to two places before tax, so tax is worked out on the same
            ' figures handed back to the caller.
            LabAmt = Val(Format(LabAmt, "######0.00"))
            TripChg = Val(Format(TripChg, "######0.00"))
            Matl = Val(Format(Matl, "######0.00"))

            '-->
            '--> Calculate Taxes And Add To Taxes Due
            '-->
            If TaxObj.SalesTax = True Then

                '-->
                '--> Calculate Tax Object
                '-->
                TaxObj.CalculateLineItemTax("FRP", Matl + LabAmt + TripChg, LabAmt, Matl, TripChg, _
                                           "F", StateAmt, CountyAmt, _
                                           CityAmt, DistrictAmt, SchoolAmt, LocalAmt)

                TaxAmt = StateAmt + CountyAmt + CityAmt + DistrictAmt + SchoolAmt + LocalAmt

            Else

                TaxAmt = 0

            End If

            TaxAmt = Val(Format(TaxAmt, "######0.00"))

            ' The returned price includes tax. LabAmt, TripChg, Matl and TaxAmt also go back
            ' through their ByRef arguments.
            CalcFlatRatePrice = LabAmt + TripChg + Matl + TaxAmt

            If .Value(ESCPropertiesBase.eProperties.propInvFRRoundBool) = True Then
                CalcRoundFlatRate(LabAmt + TripChg + Matl, LabAmt)
            End If

        End With

    End Function

    '-->
    '--> Calculate Flat Rate After Hours Charge
    '-->
    Private Sub CalcAfterHr(ByRef LabAmt As Double)

        ' This is a 50 percent after-hours premium, so 60 becomes 90.
        LabAmt = LabAmt + (LabAmt * 0.5)

    End Sub

    '-->
    '--> Calculate Flat Rate Addt'l Charges
    '-->
    Private Sub CalcAddl(ByRef Matl As Double, ByRef LabAmt As Double, ByRef TripChg As Double, _
                         ByRef AddlDisc As Double)

        With m_objProperties

            '-->
            '--> Calculate Addt'l Trip Charge
            '-->
            If .Value(ESCPropertiesBase.eProperties.propInvFRAddlTripBool) = True Then

                ' When this option is set, the trip charge is waived and no discount is
                ' applied.
                TripChg = 0

                '-->
                '--> Calculate Addt'l Discount
                '-->
            Else

                Select Case .Value(ESCPropertiesBase.eProperties.propInvFRDiscApply)

                    '-->
                    '--> Apply To Matl
                    '-->
                    Case "0"
                        AddlDisc = Matl * (.Value(ESCPropertiesBase.eProperties.propInvFRRepDiscDbl) / 100)
                        Matl = Matl - AddlDisc

                        '-->
                        '--> Apply To Labor
                        '-->
                    Case "1"
                        AddlDisc = LabAmt * (.Value(ESCPropertiesBase.eProperties.propInvFRRepDiscDbl) / 100)
                        LabAmt = LabAmt - AddlDisc

                        '-->
                        '--> Apply Equally To Both
                        '-->
                    Case Else
                        ' The discount is worked out on labour plus material and split evenly.
                        ' Each side loses half even when their sizes differ.
                        AddlDisc = (LabAmt + Matl) * (.Value(ESCPropertiesBase.eProperties.propInvFRRepDiscDbl) / 100)
                        Matl = Matl - (AddlDisc / 2)
                        LabAmt = LabAmt - (AddlDisc / 2)

                End Select

                '-->
                '--> If there's a negative number or zeros show up
                '--> Adjust the labor so that they don't
                '-->
                If Matl < 0 Then
                    ' A negative material amount is moved onto labour, and then a negative
                    ' labour amount back onto material. The line total is kept, and each
                    ' amount stays at zero or above when the total allows. Example: Matl -5
                    ' and LabAmt 40 become 0 and 35.
                    LabAmt = LabAmt + Matl
                    Matl = 0
                End If

                If LabAmt < 0 Then
                    Matl = Matl + LabAmt
                    LabAmt = 0
                End If

            End If

        End With

    End Sub

    '-->
    '--> Calculate Flat Rate Service Agreement
    '-->
    Private Sub CalcServ(ByRef Matl As Double, ByRef LabAmt As Double)

        Dim ServDisc As Double

        ServDisc = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvFRSADiscPercDbl) / 100

        ' Any type other than M, L or B leaves both amounts as they were.
        Select Case m_objProperties.Value(ESCPropertiesBase.eProperties.propInvFRSADiscType)

            Case "M"
                Matl = Matl - (Matl * ServDisc)

            Case "L"
                LabAmt = LabAmt - (LabAmt * ServDisc)

            Case "B"
                Matl = Matl - (Matl * ServDisc)
                LabAmt = LabAmt - (LabAmt * ServDisc)

        End Select

        ' A service discount over 100 percent is clipped to zero here rather than shifted onto
        ' the other amount as in CalcAddl.
        If Matl < 0 Then Matl = 0
        If LabAmt < 0 Then LabAmt = 0

    End Sub

    ''' <summary>
    ''' Rounds the FRP if that option is set in properties
    ''' </summary>
    ''' <param name="FRP"></param>
    ''' <param name="Lab"></param>
    ''' <remarks></remarks>
    Public Sub CalcRoundFlatRate(ByRef FRP As Double, ByRef Lab As Double) Implements IInven.CalcRoundFlatRate

        Dim tmpFRP As Double

        tmpFRP = Val(Format(FRP, "#######"))
        ' The amount removed by rounding comes off labour, so labour plus the other amounts
        ' still adds up to the rounded total. Example: FRP 123.45 and Lab 50 give FRP 123 and
        ' Lab 49.55. A total that rounds up raises labour instead.
        Lab = Lab - (FRP - tmpFRP)
        FRP = tmpFRP

    End Sub

    ''' <summary>
    ''' Calculates the price of a pre-built assembly
    ''' </summary>
    ''' <param name="Parts"></param>
    ''' <param name="Quan"></param>
    ''' <param name="AverageC"></param>
    ''' <param name="BPrice"></param>
    ''' <remarks>eSC allows you to create a parent part that consists of several 
    ''' other parts.  This calculates what the aggregate price of this part is.</remarks>
    Public Sub CalcAssemblyCost(ByRef Parts() As String, ByRef Quan() As Double, ByRef AverageC As Double, ByRef BPrice As Double) Implements IInven.CalcAssemblyCost

        Dim tmpAverageC As Double
        Dim tmpBPrice As Double
        Dim tmpRecord As Recordset
        Dim i As Short

        tmpAverageC = 0
        tmpBPrice = 0

        '-->
        '--> Go Through All Assemblies
        '-->
        For i = 0 To UBound(Parts)

            ' Quan is read at the same index as Parts, so it needs at least as many entries.
            ' Blank parts and zero or negative quantities are skipped.
            If Len(Parts(i)) > 0 And Val(Quan(i)) > 0 Then

                '-->
                '--> Find Prices Of Each Sub-Part
                '-->
                tmpRecord = New Recordset

                With tmpRecord

                    .Open("SELECT AverageC, BPrice, BuySellR FROM Inven WHERE Part = '" & _
                         SQLStr(Parts(i)) & "'", m_objConn)

                    '-->
                    '--> Add Part's AverageC & BPrice To Total
                    '-->
                    If .Fields("BuySellR").Value <> 0 Then
                        ' Each price is divided by BuySellR before being multiplied by
                        ' quantity. Example: BPrice 12, BuySellR 4 and Quan 2 add 6. Parts
                        ' whose BuySellR is 0 add nothing.
                        tmpBPrice = tmpBPrice + ((tmpRecord.Fields("BPrice").Value / .Fields("BuySellR").Value) * Quan(i))
                        tmpAverageC = tmpAverageC + ((tmpRecord.Fields("AverageC").Value / .Fields("BuySellR").Value) * Quan(i))
                    End If

                    .Close()

                End With

            End If

        Next i

        AverageC = Math.Round(tmpAverageC, 5)
        BPrice = Math.Round(tmpBPrice, 5)

    End Sub

    ''' <summary>
    ''' Eliminate parts that were created for a FRP case subsequently deleted in error
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearUnusedClarkParts() Implements IInven.ClearUnusedClarkParts

        ' The array always holds one empty slot past the last part read. An empty result still
        ' has one element, and the delete loop stops one short of the upper bound.
        Dim strPartsToDelete(0) As String
        Dim i As Integer

        '--> Get An Array Of Parts To Delete
        Dim rstPartsToDelete As New Recordset
        With rstPartsToDelete
            .Open("SELECT Inven.Part FROM Inven LEFT JOIN InvenAct ON Inven.Part = InvenAct.Part WHERE FR = 'CL' and InvenAct.Part is null", m_objConn)
            Do Until .EOF
                strPartsToDelete(UBound(strPartsToDelete)) = .Fields("Part").Value
                ReDim Preserve strPartsToDelete(UBound(strPartsToDelete) + 1)
                .MoveNext()
            Loop
            .Close()
        End With

        '--> Delete Orphaned Clark Parts
        For i = 0 To UBound(strPartsToDelete) - 1
            ' Only parts with FR = 'CL' and no InvenAct rows were collected. The reading
            ' recordset is already closed, and deletes run one at a time with a 30 ms pause
            ' after each.
            Call m_objConn.Execute("DELETE FROM Inven WHERE Part = '" & SQLStr(strPartsToDelete(i)) & "'")

            System.Threading.Thread.Sleep(30)
        Next

    End Sub

    ''' <summary>
    ''' Calculates the markup of parts based on price codes within
    ''' ranges.  Ranges are not dollar figures, rather cost-to-base cost which
    ''' typically amortizes the inventory carrying cost into the calculations
    ''' </summary>
    ''' <param name="MarkupCode"></param>
    ''' <param name="PriceCode"></param>
    ''' <param name="Cost"></param>
    ''' <param name="ratio"></param>
    ''' <returns></returns>
    ''' <remarks>Elimated recursion by eliminating the range of 0 to 0</remarks>
    Public Function CalcMarkup(ByVal MarkupCode As String, ByVal PriceCode As String, ByVal Cost As Double, ByVal ratio As Double) As Double Implements IInven.CalcMarkup
        '--> Note: This routine doesn't support a CustID=455 Format 
        '--> input value "PriceCode" is a single character instead of C1, C8, C9, C12

        Dim tmpCost As Double = 0


        Try

            ' A zero ratio returns 0 without reading the table, which also keeps the division
            ' from running.
            If ratio <> 0 Then

                Dim tmpRecord As New Recordset
                With tmpRecord

                    ' This query uses the properties object's connection, not m_objConn, so
                    ' both must be set.
                    .Open("SELECT * FROM InMarkup WHERE Markup = '" & SQLStr(MarkupCode) & "' and Price = '" & SQLStr(PriceCode) & "' ORDER BY Range;", m_objProperties.ConnectionObject)
                    Do Until .EOF

                        ' Cost / ratio is rounded to two places and compared with both bounds
                        ' inclusive. The first row in Range order that matches wins, and no
                        ' match leaves 0. Example: Cost 50, ratio 2 and a row Cost of 150 give
                        ' 25 * 1.5 = 37.5.
                        If FinRound((Cost / ratio), 2) >= (.Fields("MoreThan").Value) And FinRound((Cost / ratio), 2) <= (.Fields("LessThan").Value) Then

                            Dim tmpDec As Double = (.Fields("Cost").Value) / 100
                            tmpCost = (Cost / ratio) * tmpDec

                            If m_objProperties.Value(ESCPropertiesBase.eProperties.propInvExtPriceDecBool) = False Then
                                tmpCost = Val(Format(tmpCost, "#######.##"))
                            Else
                                tmpCost = Val(Format(tmpCost, "#######.#####"))
                            End If

                            Exit Do

                        End If

                        .MoveNext()

                    Loop
                    .Close()

                End With


            End If

        Catch excpt As Exception

            'Manage Error Handling
            tmpCost = 0

        End Try

        ' Any error also returns 0, so a failure looks the same as a cost with no matching
        ' range.
        CalcMarkup = tmpCost

    End Function


    Public Sub Dispose() Implements IInven.Dispose
    End Sub

    Public Property ConnectionObject() As DatabaseConnection Implements IInven.ConnectionObject
        Get
            Return (m_objConn)
        End Get
        Set(ByVal Value As DatabaseConnection)
            m_objConn = Value
        End Set
    End Property

    Public Property PropertiesObject() As ESCProperties Implements IInven.PropertiesObject
        Get
            Return (m_objProperties)
        End Get
        Set(ByVal Value As ESCProperties)
            m_objProperties = Value
        End Set
    End Property

End Class
