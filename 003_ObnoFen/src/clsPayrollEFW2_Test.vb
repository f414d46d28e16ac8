' Console harness that builds a small EFW2 export record by record and prints it. A FormBuilder
' receives records in this order: an RA with address and contact fields, then an RE, two RWs, an
' RO and an RS. Next come RT and RU records taken from the builder, then an RV, a second RE with
' one RW, another builder RT, and finally the builder's RF. Only the RA steps check their return
' codes; the export's code is checked once at the end.
Imports ObnoFen.PayrollEFW2

Module clsPayrollEFW2_Test
    Sub Main()
        Dim EFW2Builder As PayrollEFW2_2007.FormBuilder
        Dim EFW2 As PayrollEFW2_2007

        EFW2Builder = New PayrollEFW2_2007.FormBuilder

        ' Nested With blocks rebind the leading dot, so .SetValue acts on each record, and only
        ' .Export at the end refers to the builder.
        With EFW2Builder
            EFW2 = New PayrollEFW2_2007
            ' Reused for each RA step; a failed step prints the return code name followed by
            ' EFW2Builder.ErrorDescription, because the format string places argument 1 before
            ' argument 0.
            Dim ReturnCode As PayrollEFW2.ReturnCodes = PayrollEFW2.ReturnCodes.Ok

            Dim RARecord As New PayrollEFW2_2007.Records.RA
            With RARecord
                ReturnCode = .SetValue(PayrollEFW2_2007.Records.RA.Fields.City, "Fort Myers")

                If ReturnCode <> PayrollEFW2.ReturnCodes.Ok Then
                    Console.WriteLine("{1}: {0}", EFW2Builder.ErrorDescription, ReturnCode.ToString)
                End If

                ReturnCode = .SetValue(PayrollEFW2_2007.Records.RA.Fields.StateAbbreviation, "FL")

                If ReturnCode <> PayrollEFW2.ReturnCodes.Ok Then
                    Console.WriteLine("{1}: {0}", EFW2Builder.ErrorDescription, ReturnCode.ToString)
                End If
                ReturnCode = .SetValue(PayrollEFW2_2007.Records.RA.Fields.ZIPCode, "33907")

                If ReturnCode <> PayrollEFW2.ReturnCodes.Ok Then
                    Console.WriteLine("{1}: {0}", EFW2Builder.ErrorDescription, ReturnCode.ToString)
                End If
                ReturnCode = .SetValue(PayrollEFW2_2007.Records.RA.Fields.ContactEMail, "jdoe@sample.example")

                If ReturnCode <> PayrollEFW2.ReturnCodes.Ok Then
                    Console.WriteLine("{1}: {0}", EFW2Builder.ErrorDescription, ReturnCode.ToString)
                End If

                ' AddRecord takes the common IEFW2Record interface, so each concrete record is
                ' cast before it is added.
                ReturnCode = EFW2Builder.AddRecord(DirectCast(RARecord, PayrollEFW2.IEFW2Record))

                If ReturnCode <> PayrollEFW2.ReturnCodes.Ok Then
                    Console.WriteLine("{1}: {0}", EFW2Builder.ErrorDescription, ReturnCode.ToString)
                End If
            End With


            Dim RERecord As New PayrollEFW2_2007.Records.RE
            With RERecord
                .SetValue(PayrollEFW2_2007.Records.RE.Fields.EmploymentCode, "X")
                EFW2Builder.AddRecord(DirectCast(RERecord, PayrollEFW2.IEFW2Record))
            End With


            Dim RWRecord As New PayrollEFW2_2007.Records.RW
            With RWRecord
                ' Field values, amounts included, are passed as strings; from here on the results
                ' of SetValue and AddRecord are not checked.
                .SetValue(PayrollEFW2_2007.Records.RW.Fields.SocialSecurityNumber, "000000000")
                .SetValue(PayrollEFW2_2007.Records.RW.Fields.WagesTipsOtherCompensation, "5501")
                .SetValue(PayrollEFW2_2007.Records.RW.Fields.FederalIncomeTaxWithheld, "8888888888")
                EFW2Builder.AddRecord(DirectCast(RWRecord, PayrollEFW2.IEFW2Record))
            End With
            Dim RWRecord2 As New PayrollEFW2_2007.Records.RW
            With RWRecord2
                .SetValue(PayrollEFW2_2007.Records.RW.Fields.WagesTipsOtherCompensation, "49")
                EFW2Builder.AddRecord(DirectCast(RWRecord2, PayrollEFW2.IEFW2Record))
            End With

            Dim RORecord As New PayrollEFW2_2007.Records.RO
            With RORecord
                .SetValue(PayrollEFW2_2007.Records.RO.Fields.AllocatedTips, "5000")
                EFW2Builder.AddRecord(DirectCast(RORecord, PayrollEFW2.IEFW2Record))
            End With

            Dim RSRecord As New PayrollEFW2_2007.Records.RS
            With RSRecord
                .SetValue(PayrollEFW2_2007.Records.RS.Fields.StateCode, "14")
                EFW2Builder.AddRecord(DirectCast(RSRecord, PayrollEFW2.IEFW2Record))
            End With

            ' RT and RU are fetched from the builder instead of being constructed, then added so
            ' that they follow the records already in place.
            Dim RTRecord As PayrollEFW2_2007.Records.RT = EFW2Builder.GetCurrentRT
            EFW2Builder.AddRecord(DirectCast(RTRecord, PayrollEFW2.IEFW2Record))
            Dim RURecord As PayrollEFW2_2007.Records.RU = EFW2Builder.GetCurrentRU
            EFW2Builder.AddRecord(DirectCast(RURecord, PayrollEFW2.IEFW2Record))

            Dim RVRecord As New PayrollEFW2_2007.Records.RV
            With RVRecord
                .SetValue(PayrollEFW2_2007.Records.RV.Fields.SupplementalData, "Hello World")
                EFW2Builder.AddRecord(DirectCast(RVRecord, PayrollEFW2.IEFW2Record))
            End With
            ' A second RE starts another group after the first RT and RU, with one RW under it.
            Dim RERecord2 As New PayrollEFW2_2007.Records.RE
            With RERecord2
                .SetValue(PayrollEFW2_2007.Records.RE.Fields.AgentForEIN, "432544321")
                EFW2Builder.AddRecord(DirectCast(RERecord2, PayrollEFW2.IEFW2Record))
            End With

            Dim RWRecord3 As New PayrollEFW2_2007.Records.RW
            With RWRecord3
                .SetValue(PayrollEFW2_2007.Records.RW.Fields.City, "NAPLES")
                .SetValue(PayrollEFW2_2007.Records.RW.Fields.WagesTipsOtherCompensation, "23000")
                EFW2Builder.AddRecord(DirectCast(RWRecord3, PayrollEFW2.IEFW2Record))
            End With

            ' Only an RT follows this second group before the RF.
            EFW2Builder.AddRecord(DirectCast(EFW2Builder.GetCurrentRT, PayrollEFW2.IEFW2Record))

            ' The RF is also fetched from the builder and added last, just before the export.
            Dim RFRecord As PayrollEFW2_2007.Records.RF = EFW2Builder.GetCurrentRF
            EFW2Builder.AddRecord(DirectCast(RFRecord, PayrollEFW2.IEFW2Record))

            Dim RcCode As PayrollEFW2.ReturnCodes
            ' The exported text is written to the console, and RcCode, which is passed to Export,
            ' is compared with 0 afterward to decide whether to print ErrorDescription.
            Console.WriteLine(.Export(RcCode))

            If RcCode <> 0 Then
                Console.WriteLine(EFW2Builder.ErrorDescription)
            End If

        End With

        ' Waits for a key press so the console output stays visible.
        Console.ReadKey()


    End Sub
End Module
