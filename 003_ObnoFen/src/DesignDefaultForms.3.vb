' Builds the default payroll check layout on a design object: a check section with a pay-item body
' area, column definitions for earnings, taxes, deductions and additions, placeholder fields for
' the check face and its stub, and a second, lower copy of the stub in a "Duplicate" section. The
' single method works only by calling the design object's AddBody, AddLabel, AddColumn and
' AddField, and the only value it reads back is ItemCount. When the design already holds items,
' the fixed header and caption labels are skipped, but the body, the columns and every field are
' still added.
Partial Public Class DesignDefaultForms

#Region " Design Paystub "
    ''' <summary>
    ''' Fills DesignObj in place and never reassigns the parameter, so the caller keeps the same
    ''' object with the new body, labels, columns and fields appended. Positions are passed as x, y,
    ''' width, height; the duplicate block uses y values roughly 350 greater than the matching stub
    ''' elements.
    ''' </summary>
    Public Sub CreateDefaultPayrollCheck(ByRef DesignObj As clsDesignInvoice)

        ' True when the design already contains items; it decides only whether the fixed header
        ' and caption labels are drawn.
        Dim bHasPayItems As Boolean

        With DesignObj
            ' Only an ItemCount of exactly zero counts as a blank design; any other value takes
            ' the Else branch.
            If .ItemCount = 0 Then
                bHasPayItems = False
            Else
                bHasPayItems = True
            End If
            ' The body starts at x=25, y=434, one unit below the header row drawn at y=414 with
            ' height 19 (414+19=433). It is 200 wide and 1 high here, and it is added whether or
            ' not items exist.
            .AddBody("Check", "Body", 25, 434, 200, 1, "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, True, False, 0)
            ' Because labels are added only on this branch, running the method on a design that
            ' already has items does not stack a second set of header labels on top of the first.
            If bHasPayItems = False Then
                'Create "BLANK" Paystub
                'Header
                .AddLabel(25, 414, 75, 19, "Earning", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                ' The header cells sit edge to edge, with each x equal to the previous x plus its
                ' width: Earning at 25+75 gives Hrs at 100, 100+38 gives Rate at 138, and the last
                ' YTD cell ends at 756+44=800.
                .AddLabel(100, 414, 38, 19, "Hrs", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(138, 414, 62, 19, "Rate", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(200, 414, 62, 19, "Pay", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(262, 414, 63, 19, "YTD", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)

                ' Each group (Taxes, Deduct, Add) opens with a centred title cell followed by
                ' right-aligned Amnt and YTD cells, the same pattern as the centred Earning cell
                ' followed by right-aligned numeric cells.
                .AddLabel(325, 414, 63, 19, "Taxes", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(388, 414, 50, 19, "Amnt", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(438, 414, 56, 19, "YTD", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)

                ' Deduct starts at 494, where the tax YTD cell ends (438+56).
                .AddLabel(494, 414, 62, 19, "Deduct", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(556, 414, 44, 19, "Amnt", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(600, 414, 44, 19, "YTD", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)

                ' Add starts at 644 = 600+44, and with Amnt at 712 and YTD at 756 the row closes
                ' at 800, so the header spans 775 units from x=25.
                .AddLabel(644, 414, 68, 19, "Add", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(712, 414, 44, 19, "Amnt", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(756, 414, 44, 19, "YTD", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                'Other Body Elements
                .AddLabel(15, 643, 50, 12, "Net", "Arial", 9, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

                ' The Check Date caption runs from y=394 to 412 (height 18), just above the header
                ' row at 414. The Pay To Stub field added later spans y=375 to 394 (height 19),
                ' ending where this caption begins.
                .AddLabel(25, 394, 100, 18, "Check Date:", "Arial", 9, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

                'Duplicate Info
                .AddLabel(40, 742, 87, 25, "Check Date:", "Arial", 9, True, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
                ' The duplicate header row repeats the top row's x positions, widths and texts at
                ' y=769, 355 units lower (769-414). The calls come in a different order but cover
                ' the same fourteen cells, so the row is still contiguous from 25 to 800.
                .AddLabel(25, 769, 75, 19, "Earning", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(100, 769, 38, 19, "Hrs", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(138, 769, 62, 19, "Rate", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(200, 769, 62, 19, "Pay", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(262, 769, 63, 19, "YTD", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)

                .AddLabel(325, 769, 63, 19, "Taxes", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(388, 769, 50, 19, "Amnt", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                ' Although it is listed among the tax cells, this YTD cell at x=756 occupies the
                ' last slot of the row, the same position as the addition YTD in the top row.
                .AddLabel(756, 769, 44, 19, "YTD", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)

                .AddLabel(494, 769, 62, 19, "Deduct", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(712, 769, 44, 19, "Amnt", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(600, 769, 44, 19, "YTD", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)

                .AddLabel(644, 769, 68, 19, "Add", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(556, 769, 44, 19, "Amnt", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(438, 769, 56, 19, "YTD", "Arial", 8, True, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)

                ' The duplicate Net caption at y=996 falls inside the 791 to 1016 band (791+225)
                ' that the Body Duplicate field occupies, beside the Net Duplicate field at
                ' 75,1002.
                .AddLabel(25, 996, 56, 25, "Net", "Arial", 9, True, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            End If

            'Body Items
            .AddColumn("Body", "Earning", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 75, True)
            ' Fourteen columns are defined in the same left-to-right order as the fourteen header
            ' cells. Their widths mostly repeat the header cell widths, for example 75, 38, 62, 62
            ' and 63 for the earning group.
            .AddColumn("Body", "Earning Hours", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 38, True)
            .AddColumn("Body", "Earning Rate", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 62, True)
            .AddColumn("Body", "Earning Pay", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 62, True)
            .AddColumn("Body", "Earning YTD", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 63, True)
            .AddColumn("Body", "Tax", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 62, True)
            .AddColumn("Body", "Tax Amount", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 50, True)
            .AddColumn("Body", "Tax YTD", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 56, True)
            .AddColumn("Body", "Deduction", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 63, True)
            .AddColumn("Body", "Deduction Amount", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 44, True)
            .AddColumn("Body", "Deduction YTD", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 44, True)
            .AddColumn("Body", "Addition", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 68, True)
            .AddColumn("Body", "Addition Amount", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 44, True)
            ' The columns are added outside the If, so every call appends this full column set,
            ' including on a design that already has items.
            .AddColumn("Body", "Addition YTD", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 43, True)

            'Paystub Items
            .AddField("Check", 25, 25, 400, 25, "Account", "[Account]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' For every field in this method placed at 0,0, the Boolean argument after the
            ' alignment is False; positioned fields on the stub use True.
            .AddField("Check", 0, 0, 400, 25, "Pay To", "[Pay To]", "Arial", 9, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Pay To Stub uses the same grey values and square frame as the header labels, forming
            ' a 400-wide bar from y=375 to 394 directly above the Check Date caption.
            .AddField("Check", 25, 375, 400, 19, "Pay To Stub", "[Pay To Stub]", "Arial", 9, False, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1, 0, False, False)

            ' The sample address is three bracketed lines joined with vbCrLf, so this field is 81
            ' high to hold them at size 10; the duplicate copy fits the same text into a 50-high
            ' box at size 8.
            .AddField("Check", 78, 187, 400, 81, "Address", "[John Doe]" & vbCrLf & "[999 Broadway]" & vbCrLf & "[City, State Zip]", "Arial", 10, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 50, 281, 450, 26, "Memo", "[Memo]", "Arial", 10, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 244, 395, 400, 25, "Memo Stub", "[Memo Stub]", "Arial", 9, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 575, 525, 100, 25, "Check Number", "[Check Number]", "Arial", 9, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 700, 25, 100, 25, "Check Number Stub", "[Check # Stub]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Date and Amount on the check face use size 11 with centred alignment, unlike the
            ' left-aligned stub fields at size 9.
            .AddField("Check", 676, 59, 94, 26, "Date", "[Date]", "Arial", 11, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 112, 395, 119, 25, "Date Stub", "[Date Stub]", "Arial", 9, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            .AddField("Check", 692, 158, 100, 26, "Amount", "[Amount]", "Arial", 11, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Net sits at 72,642, just right of the Net caption label at 15,643 (width 50) that
            ' the blank layout adds.
            .AddField("Check", 72, 642, 100, 25, "Net", "[Net]", "Arial", 9, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 50, 147, 600, 25, "Verbose Amount", "[One Hundred Five and 00/100 DOLLARS]", "Arial", 10, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 0, 0, 400, 25, "Social Security No", "[5555]", "Arial", 9, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Duplicate Fields 
            .AddField("Duplicate", 25, 791, 775, 225, "Body Duplicate", "[Duplicate Body]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Fields in the Duplicate section repeat the Check field names with a "Duplicate"
            ' suffix. Stub fields move down about 350 units (Pay To Stub from 375 to 726, Memo
            ' Stub from 395 to 747), while face-only values stay at 0,0 with size 8.
            .AddField("Duplicate", 0, 0, 400, 25, "Account Duplicate", "[Account]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 400, 25, "Pay To Duplicate", "[Pay To]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Pay To Stub Duplicate keeps the grey square-framed style of its stub counterpart,
            ' spanning y=726 to 745 above the duplicate Check Date caption at 742.
            .AddField("Duplicate", 25, 726, 400, 19, "Pay To Stub Duplicate", "[Pay To Stub]", "Arial", 9, False, False, False, 0, &HD3D3D3, &HD3D3D3, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 400, 50, "Address Duplicate", "[John Doe]" & vbCrLf & "[999 Broadway]" & vbCrLf & "[City, State Zip]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 450, 25, "Memo Duplicate", "[Memo]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Memo Stub Duplicate at x=238 and Date Stub Duplicate at x=115 share y=747, forming
            ' one line above the duplicate header row that starts at 769.
            .AddField("Duplicate", 238, 747, 450, 24, "Memo Stub Duplicate", "[Memo]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 100, 25, "Check Number Duplicate", "[Check Number]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 100, 25, "Check Number Stub Duplicate", "[Check # Stub]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 75, 25, "Date Duplicate", "[Date]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Date Stub Duplicate uses size 9 like the stub date, while the 0,0 Date Duplicate
            ' above uses size 8.
            .AddField("Duplicate", 115, 747, 75, 25, "Date Stub Duplicate", "[Date]", "Arial", 9, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 100, 25, "Amount Duplicate", "[Amount]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Net Duplicate at 75,1002 lies inside the Body Duplicate band (791 to 1016) and
            ' carries the same [Amount] sample text as Amount Duplicate.
            .AddField("Duplicate", 75, 1002, 100, 25, "Net Duplicate", "[Amount]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Verbose Amount Duplicate keeps the 600-wide size of the check-face field, but like
            ' the other face-only duplicates it sits at 0,0 with size 8.
            .AddField("Duplicate", 0, 0, 600, 25, "Verbose Amount Duplicate", "[One Hundred Five and 00/100 DOLLARS]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

        End With

    End Sub
#End Region

End Class
