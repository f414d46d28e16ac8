' Builds the default field layout for a 1099 design by calling AddField on the passed
' clsDesignInvoice once per field, in a fixed sequence. Each call supplies a group string, a field
' name and bracketed placeholder text, followed by one shared set of formatting arguments. As a
' result, the fields differ only in group, name and default text. The box fields are added twice:
' the second copy of each name ends in " 2". After them comes a single block of filer details and
' totals tagged "Payer". The method keeps no state of its own, and everything it produces is held
' by the design object the caller passes in.
Partial Public Class DesignDefaultForms
    '================================in just submit 1099 forms==================================
    Public Sub CreateDefault1099(ByRef DesignObj As clsDesignInvoice)
        ' boa1099 records whether the design already held items when the call began. The AddField
        ' sequence below runs the same way whichever value it takes.
        Dim boa1099 As Boolean = False
        ' The With block sends every call to the object the caller passed. Nothing here assigns a
        ' new instance, so the fields are added to the caller's existing design.
        With DesignObj
            ' An ItemCount of exactly zero gives False, and any other count gives True, including
            ' items left over from an earlier call. Nothing here removes existing items first, so
            ' running the method on a design that already has fields calls AddField for the whole
            ' list again on top of them.
            If .ItemCount = 0 Then
                boa1099 = False
            Else
                boa1099 = True
            End If
            'print order is managed
            'Payer
            .AddField("Company", 0, 0, 300, 25, "Payer's Address", "[Payer]" & vbNewLine & "[Address]" & vbNewLine & "[City, State Zip]" & vbNewLine & "[Phone: ###-###-####]" & vbNewLine & "[Fax: ###-###-####]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Every call in this method passes the same trailing arguments: 0, 0, 300, 25, Arial
            ' at size 10, three False flags, 0, 0, the value &HCFCFCF, centred alignment, False,
            ' no frame, 1, 0, False, False. No shared variable holds these values, so changing the
            ' default look of all fields means editing every call.
            .AddField("Company", 0, 0, 300, 25, "Payer's Phone", "[555-555-5555]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The first argument is the group the field belongs to. This call and the other "Paid"
            ' calls carry amount placeholders whose bracketed text matches the field name, e.g.
            ' "Rents" shows "[Rents]".
            .AddField("Paid", 0, 0, 300, 25, "Rents", "[Rents]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Royalties", "[Royalties]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Other Income", "[Other Income]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Withholding amounts are tagged "Tax WH" rather than "Paid", which keeps them in a
            ' separate group from the paid amounts around them.
            .AddField("Tax WH", 0, 0, 300, 25, "Fed Income Tax WH", "[Fed Income Tax WH]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The payer's federal ID is tagged "Company", like the address and phone at the top,
            ' even though it follows a withholding field in call order.
            .AddField("Company", 0, 0, 300, 25, "Payer's Fed ID Num", "[Payer's Fed ID Num]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            'Recipient
            .AddField("Vendor", 0, 0, 300, 25, "Recipient's ID Num", "[Recipient's ID Num]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Under the Recipient heading the group argument still varies. Amounts such as this
            ' one are tagged "Paid", while the name, address, account and ID fields are tagged
            ' "Vendor". The string passed sets the group, not the heading.
            .AddField("Paid", 0, 0, 300, 25, "Fishing Boat Proceeds", "[Fishing Boat Proceeds]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Med and Health Care", "[Med and Health Care]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Vendor", 0, 0, 300, 25, "Recipient's Name", "[Recipient Name]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Default text can span several lines because vbNewLine joins the placeholders. This
            ' field starts with two lines, and the payer address block starts with five.
            .AddField("Vendor", 0, 0, 300, 25, "Recipient's Address", "[Recipient Address]" & vbNewLine & "[Address 2]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Vendor", 0, 0, 300, 25, "Recipient's City/State/Zip", "[Recipient CSZ]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Non-Emp Comp", "[Non-Emp Comp]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Substitute Payments", "[Substitute Payments]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' This field and the "2nd TIN not." fields get the literal text "X" rather than a
            ' bracketed placeholder.
            .AddField("Paid", 0, 0, 300, 25, "Direct Sales > $5000", "X", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Crop Insurance Proc", "[Crop Insurance Proc]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Vendor", 0, 0, 300, 25, "Account Number", "[Account Number]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Vendor", 0, 0, 300, 25, "2nd TIN not.", "X", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Excess Goldn Para", "[Excess Goldn Para]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Gross Proc Attrny", "[Gross Proc Attrny]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Sec 409A Def", "[Sec 409A Def]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Sec 409A Income", "[Sec 409A Income]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Tax WH", 0, 0, 300, 25, "State Tax WH", "[State Tax WH]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The state number is grouped with "Company", while the state tax and state income
            ' beside it are "Tax WH" and "Paid".
            .AddField("Company", 0, 0, 300, 25, "State/Payer's State #", "[State/Payer's State #]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "State Income", "[State Income]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "State Income", "[State Income]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Foreign Tax", "[Foreign Tax]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Foreign or US Poss", "[Foreign or US Poss]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' From here the earlier fields are repeated with " 2" appended to each name, while the
            ' default text stays unchanged. Both copies therefore show identical placeholders, and
            ' only the name tells them apart. A field added to the first set needs a matching
            ' suffixed call in this set to keep the two sequences parallel.
            .AddField("Company", 0, 0, 300, 25, "Payer's Address 2", "[Payer]" & vbNewLine & "[Address]" & vbNewLine & "[City, State Zip]" & vbNewLine & "[Phone: ###-###-####]" & vbNewLine & "[Fax: ###-###-####]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Company", 0, 0, 300, 25, "Payer's Phone 2", "[555-555-5555]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Rents 2", "[Rents]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Royalties 2", "[Royalties]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Other Income 2", "[Other Income]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Each suffixed copy repeats its original's group, text and formatting, e.g. "Fed
            ' Income Tax WH 2" stays in "Tax WH" and "Payer's Fed ID Num 2" stays in "Company".
            .AddField("Tax WH", 0, 0, 300, 25, "Fed Income Tax WH 2", "[Fed Income Tax WH]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Company", 0, 0, 300, 25, "Payer's Fed ID Num 2", "[Payer's Fed ID Num]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            'Recipient
            .AddField("Vendor", 0, 0, 300, 25, "Recipient's ID Num 2", "[Recipient's ID Num]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Fishing Boat Proceeds 2", "[Fishing Boat Proceeds]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Med and Health Care 2", "[Med and Health Care]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Vendor", 0, 0, 300, 25, "Recipient's Name 2", "[Recipient Name]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The trailing " 2" in the name marks the second copy. The "[Address 2]" inside the
            ' text is the second address line, and it appears in both copies.
            .AddField("Vendor", 0, 0, 300, 25, "Recipient's Address 2", "[Recipient Address]" & vbNewLine & "[Address 2]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Vendor", 0, 0, 300, 25, "Recipient's City/State/Zip 2", "[Recipient CSZ]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Non-Emp Comp 2", "[Non-Emp Comp]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Substitute Payments 2", "[Substitute Payments]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The "X" default text carries over unchanged to the suffixed copy, just as the
            ' bracketed placeholders do.
            .AddField("Paid", 0, 0, 300, 25, "Direct Sales > $5000 2", "X", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Crop Insurance Proc 2", "[Crop Insurance Proc]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Vendor", 0, 0, 300, 25, "Account Number 2", "[Account Number]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Vendor", 0, 0, 300, 25, "2nd TIN not. 2", "X", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Excess Goldn Para 2", "[Excess Goldn Para]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Gross Proc Attrny 2", "[Gross Proc Attrny]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Sec 409A Def 2", "[Sec 409A Def]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Sec 409A Income 2", "[Sec 409A Income]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Tax WH", 0, 0, 300, 25, "State Tax WH 2", "[State Tax WH]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Company", 0, 0, 300, 25, "State/Payer's State # 2", "[State/Payer's State #]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "State Income 2", "[State Income]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Foreign Tax 2", "[Foreign Tax]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Paid", 0, 0, 300, 25, "Foreign or US Poss 2", "[Foreign or US Poss]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The remaining calls are tagged "Payer" and appear only once, with no " 2" copy. They
            ' hold the filer's identity and contact details rather than box amounts.
            .AddField("Payer", 0, 0, 300, 25, "Filer's Fed ID Num", "[Fed ID Num]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Payer", 0, 0, 300, 25, "Filer's Name", "[Filer's Name]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Payer", 0, 0, 300, 25, "Filer's Street Address", "[Filer's Street Address]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Payer", 0, 0, 300, 25, "Filer's City State Zip", "[Filer's City State Zip]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Payer", 0, 0, 300, 25, "Filer's Phone", "[Filer's Phone]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Payer", 0, 0, 300, 25, "Filer's Fax", "[Filer's Fax]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' These totals use short bracket text that differs from the field name, e.g. "Total
            ' Amount Reported" shows "[Reported]" and "Total Number of Forms" shows "[Total
            ' Forms]". The placeholder therefore cannot be derived from the name.
            .AddField("Payer", 0, 0, 300, 25, "Total Amount Reported", "[Reported]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Payer", 0, 0, 300, 25, "Total Fed Income Tax WH", "[Fed Tax WH]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Payer", 0, 0, 300, 25, "Total Number of Forms", "[Total Forms]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Payer", 0, 0, 300, 25, "Contact", "[Contact]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Email is the final call, so it is the last field added. Because call order here
            ' decides print order, a new field belongs at the point in this sequence where it
            ' should print, not simply at the end.
            .AddField("Payer", 0, 0, 300, 25, "Email", "[Email]", "Arial", 10, False, False, False, 0, 0, &HCFCFCF, DesignInvAlign.DesignInvAlignCenter, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
    End Sub


End Class
