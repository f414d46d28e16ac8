' Builds a default purchase-order layout on a clsDesignInvoice by calling its add methods in a
' fixed order. First it creates a body grid with its columns. Then it places data fields, whose
' bracketed text is placeholder content. Then, only when the design object held no items on entry,
' it adds the static caption labels, a frame and divider lines. Every coordinate is hard-coded, so
' moving one element usually means adjusting its neighbours too.
Imports ObnoFen.modDesignInvoice
Imports ObnoFen.modDesignInvoice.DesignInvAlign
Imports ObnoFen.modDesignInvoice.DesignInvFrameStyle

Partial Public Class DesignDefaultForms

    ''' <summary>
    ''' Fills DesignObj in place and returns nothing; the caller supplies the design object.
    ''' </summary>
    Public Sub CreateDefaultPO(ByVal DesignObj As clsDesignInvoice)

        Dim PartExist As Boolean = False

        With DesignObj

            ' ItemCount is read before any Add call below, so this decision reflects the object's
            ' state on entry, not the elements this method is about to add.
            If .ItemCount = 0 Then
                PartExist = False
            Else
                PartExist = True
            End If

            ' The body starts at y 369, directly under the column header labels at y 350 with
            ' height 19 (350 + 19 = 369).
            .AddBody("PO", "Body", 25, 369, 643, 1, "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvFrameSquare, True, False, 0)

            ' Widths of the five columns passed True sum to 94 + 137 + 319 + 100 + 100 = 750,
            ' matching the 25 to 775 span used by the header labels and the frame below. The four
            ' columns passed False have no header label in this layout.
            .AddColumn("Body", "Quan", DesignInvAlignCenter, 94, True)
            .AddColumn("Body", "Part", DesignInvAlignLeft, 137, True)
            .AddColumn("Body", "Description", DesignInvAlignLeft, 319, True)
            .AddColumn("Body", "Price", DesignInvAlignRight, 100, True)
            .AddColumn("Body", "Amount", DesignInvAlignRight, 100, True)
            .AddColumn("Body", "Job", DesignInvAlignLeft, 200, False)
            .AddColumn("Body", "Dispatch", DesignInvAlignLeft, 137, False)
            .AddColumn("Body", "Job", DesignInvAlignLeft, 200, False)
            .AddColumn("Body", "Dispatch", DesignInvAlignLeft, 200, False)

            ' The placeholder text is several bracketed lines joined with vbNewLine, one per line
            ' of the block.
            .AddField("PO", 25, 62, 300, 100, "Company Address", "[Company Name]" & vbNewLine & "[Address]" & vbNewLine _
                             & "[City, State Zip]" & vbNewLine & "[Phone: ###-###-####]" & vbNewLine & "[Fax: ###-###-####]", "Arial", 8, False _
                             , False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("Vendor", 25, 194, 387, 75, "Vendor", "[Vendor]" & vbNewLine & "[Address 1]" & vbNewLine & "[Address 2]" & vbNewLine & "[City, State Zip]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)

            ' Fields at position 0,0 that are passed False in the argument after the alignment
            ' share that combination throughout this method, unlike the positioned fields, which
            ' are passed True.
            .AddField("Vendor", 0, 0, 100, 25, "Account Number", "[Account Number]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 475, 194, 300, 75, "Ship To", "[Ship To]" & vbNewLine & "[Address 1]" & vbNewLine & "[Address 2]" & vbNewLine & "[City, State Zip]", "Arial", 9, True _
                     , False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 481, 38, 294, 24, "Title", "[Title]", "Arial", 14, True _
                  , False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 481, 100, 94, 25, "Date", "[Date]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 588, 100, 187, 25, "PO Number", "[PO #]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 50, 325, 200, 25, "Ship Via", "[Ship Via]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 294, 325, 262, 25, "Terms", "[Terms]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 600, 325, 150, 25, "Date Expected", "[Date Expected]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 0, 0, 100, 25, "Customer", "[Customer]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 0, 0, 100, 25, "Memo/RMA", "[Memo/RMA]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)

            .AddField("Vendor", 0, 0, 100, 25, "Phone 1", "[Phone 1]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)

            .AddField("Vendor", 0, 0, 100, 25, "Phone 2", "[Phone 2]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)

            .AddField("Vendor", 75, 275, 100, 20, "Fax", "[Fax]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)

            ' QBColor(0) and QBColor(15) give black (0) and white (16777215), the same values
            ' written numerically in the other fields.
            .AddField("PO", 675, 12, 100, 25, "Page", "[Page #]", "Arial", 9, True _
                        , False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlignRight, True, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 0, 0, 100, 25, "Buyer", "[Buyer]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)

            .AddField("PO", 0, 0, 100, 25, "Confirm To", "[Confirm To]", "Arial", 9, True _
                      , False, False, 0, 0, 16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)

            ' Captions, the frame and the lines are added only when ItemCount was zero on entry. A
            ' design that already held items therefore gets the body and fields but no static
            ' decoration.
            If PartExist = False Then
                ' Caption labels pass 16777215 (white) and 8421504 (gray) in the color arguments
                ' and use square frames. Each caption sits just above its field, for example DATE
                ' at y 75 with height 19 above the Date field at y 100.
                .AddLabel(25, 169, 87, 19, "VENDOR:", "Arial", 10, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(475, 169, 87, 19, "SHIP TO:", "Arial", 10, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(481, 75, 94, 19, "DATE", "Arial", 10, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(588, 75, 187, 19, "PO #", "Arial", 10, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(25, 300, 250, 19, "SHIP VIA", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(275, 300, 300, 19, "TERMS", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(575, 300, 200, 19, "DATE EXPECTED", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(25, 350, 94, 19, "QUAN", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                ' DESCRIPTION starts at x 119 (25 + 94) and is 456 wide (137 + 319), so it spans
                ' both the Part and Description columns and ends at 575, where PRICE EACH begins.
                .AddLabel(119, 350, 456, 19, "DESCRIPTION", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(575, 350, 100, 19, "PRICE EACH", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(675, 350, 100, 19, "AMOUNT", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                ' Unlike the other captions, FAX has no gray fill or border. It sits beside the
                ' Vendor Fax field at x 75, y 275.
                .AddLabel(25, 275, 50, 20, "FAX", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlignLeft, DesignInvFrameNone, 1)

                ' The frame runs from y 319 to 350, between the SHIP VIA/TERMS/DATE EXPECTED
                ' captions (300 + 19) and the column headers at 350. Its 750 width covers x 25 to
                ' 775.
                .AddFrame(25, 319, 750, 31, DesignInvFrameSquare, 1, 0, 16777215)
                ' The vertical lines at x 275 and 575 divide the frame into three cells aligned
                ' with the caption boundaries above: 25 to 275, 275 to 575 and 575 to 775.
                .AddLine(275, 319, 275, 350, 0, 1)
                .AddLine(575, 319, 575, 350, 0, 1)
            End If

        End With

    End Sub

End Class
