' Builds the default layout for the deposit ticket export by filling a clsDesignInvoice design
' object that the caller supplies. The object is checked for existing items first. It then gets a
' "Deposit" body holding a five-column "Body" grid, header labels only when it had no items,
' deposit-level fields, and "Item" fields for cash plus 32 check number/amount pairs. Everything
' is appended through the object's AddBody, AddLabel, AddColumn and AddField calls in a fixed
' order, so later elements are added after the body they refer to. Checks 1 to 18 are laid out in
' three side-by-side stacks, and checks 19 to 32 all share one default rectangle.
Imports System.Data.SqlClient
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports VB6 = ObnoFen.Compatibility.VB6
Imports SolveTia

Partial Public Class DesignDefaultForms

    ''' <summary>
    ''' Changes the design object only through its Add methods and never assigns DesignObj itself,
    ''' so the ByRef parameter leaves the caller holding the same instance, now with the default
    ''' elements appended.
    ''' </summary>
    Public Sub CreateDefaultDepositTicket(ByRef DesignObj As clsDesignInvoice)

        ' Create Deposit Ticket Export Default Layout
        Dim HasItemLayout As Boolean

        ' All the Add calls below go through this one object, so every element lands in the same
        ' design and keeps the call order shown.
        With DesignObj
            ' ItemCount is read before any Add call, so the count reflects only what the design
            ' held on entry and none of this method's own additions. Zero means a fresh design,
            ' which gets the header labels. Any nonzero count skips them, while the body, columns
            ' and fields below are still added.
            If .ItemCount = 0 Then
                HasItemLayout = False
            Else
                HasItemLayout = True
            End If
            ' The "Body" grid lives inside this "Deposit" body, and the AddColumn calls later name
            ' "Body" as their target, so this call has to come before them. The 25 matches the
            ' left edge shared by the first column header and the Memo field.
            .AddBody("Deposit", "Body", 25, 444, 606, 1, "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, True)
            ' Labels are only added to a design that started with no items. A design that already
            ' had items keeps its existing labels and gets no duplicate headers.
            If HasItemLayout = False Then
                ' The title label spans x 19 to 225 (19 + 206). The "Deposit No" field at x 238 on
                ' the same y of 331 sits just to its right, so the number reads after the title.
                .AddLabel(19, 331, 206, 25, "Deposit Summary", "Arial", 14, True, False, False, 0, &HFFFFFF, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                ' The five header labels butt edge to edge across the page: 25 + 75 = 100, 100 +
                ' 100 = 200, 200 + 250 = 450, 450 + 262 = 712, and 712 + 88 = 800. Those widths
                ' are the same 75, 100, 250, 262 and 88 that AddColumn uses below, so each header
                ' lines up over its grid column.
                .AddLabel(25, 419, 75, 19, "Chk No.", "Arial", 8, True, False, False, 0, &HFFFFFF, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(100, 419, 100, 19, "Pmt Method", "Arial", 8, True, False, False, 0, &HFFFFFF, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                .AddLabel(200, 419, 250, 19, "Rcd From", "Arial", 8, True, False, False, 0, &HFFFFFF, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                ' This label is added before the Memo label but is placed at x 712, the last slot.
                ' Placement comes from the coordinates, not from the order of the AddLabel calls.
                .AddLabel(712, 419, 88, 19, "Amount", "Arial", 8, True, False, False, 0, &HFFFFFF, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                ' The text ends with a space because the "Date" field is placed on roughly the
                ' same line at x 219, so the date appears right after this phrase.
                .AddLabel(25, 362, 206, 26, "Summary of Deposits to Checking on ", "Arial", 8, False, False, False, 0, &HFFFFFF, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                ' Unlike the other headers, this one passes 0 instead of &HFFFFFF in the first
                ' color slot and uses no frame. Its position still fills the 450 to 712 gap
                ' between "Rcd From" and "Amount".
                .AddLabel(450, 419, 262, 19, "Memo", "Arial", 8, True, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End If
            ' Columns are appended to the "Body" grid in this order, and their widths (75, 100,
            ' 250, 262, 88) add up to 775. That equals the width of the Memo field, so the grid
            ' and the memo line share the same 25 to 800 span.
            .AddColumn("Body", "Check Number", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 75, True)
            .AddColumn("Body", "Payment Method", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 100, True)
            ' The column alignment is passed separately from the header label's alignment, so the
            ' two can differ. Changing one does not change the other.
            .AddColumn("Body", "Received From", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 250, True)
            .AddColumn("Body", "Memo", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 262, True)
            .AddColumn("Body", "Amount", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 88, True)
            ' The first argument picks the section that owns the field, here "Deposit" or "Item".
            ' The bracketed string is the value the field shows, and the name before it must be
            ' unique, as the three date fields below show.
            .AddField("Deposit", 238, 331, 168, 25, "Deposit No", "[DepNo]", "Arial", 14, True, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            ' The memo line runs from x 25 to 800 (25 + 775), across the full width of the column
            ' grid, just below the deposit summary line.
            .AddField("Deposit", 25, 388, 775, 24, "Memo", "[Memo]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            ' "Date", "Date2" and "Date3" all show the same [Date] value but have distinct names.
            ' One date can therefore appear in three places: beside the summary phrase, near the
            ' top right at x 706, and inside the item area at x 54, y 140.
            .AddField("Deposit", 219, 369, 93, 19, "Date", "[Date]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Deposit", 706, 338, 94, 18, "Date2", "[Date]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Deposit", 54, 140, 94, 19, "Date3", "[Date]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            ' This field is in the "Item" section, while "Total" on the same y of 252 is in
            ' "Deposit". The item count and the deposit total share a row but come from different
            ' sections.
            .AddField("Item", 536, 252, 44, 19, "Total Items", "[Items]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            ' Right-aligned and starting at x 662, the same left edge as the third stack of check
            ' amounts. The total therefore lines up under those amounts, and its 138 width carries
            ' it to 800.
            .AddField("Deposit", 662, 252, 138, 19, "Total", "[Total]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            ' Cash sits at the top of the first amount stack (x 288, y 14). Checks 1 to 6 continue
            ' down the same x, so that stack holds seven rows: cash plus six checks.
            .AddField("Item", 288, 14, 112, 19, "Cash Amt", "[Cash]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            ' Each check is a pair with the same index: the number field holds [ChkN] and the
            ' amount field holds [ChkAmountN]. In stack one, numbers sit at x 186 to 187 (width
            ' 81) and amounts at x 288 (width 112). Rows step about 28 units: 42, 70, 98, 126, 153
            ' to 154, 181.
            .AddField("Item", 186, 42, 81, 19, "Chk No 1", "[Chk1]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 288, 43, 112, 18, "Chk Amt 1", "[ChkAmount1]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 187, 70, 81, 19, "Chk No 2", "[Chk2]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 288, 70, 112, 19, "Chk Amt 2", "[ChkAmount2]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 187, 98, 81, 18, "Chk No 3", "[Chk3]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 288, 98, 112, 19, "Chk Amt 3", "[ChkAmount3]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 187, 126, 81, 19, "Chk No 4", "[Chk4]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 288, 126, 112, 19, "Chk Amt 4", "[ChkAmount4]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            ' The y values of the number and the amount differ by one unit here (153 and 154). The
            ' pair still reads as one row because both are 18 to 19 units tall.
            .AddField("Item", 187, 153, 81, 18, "Chk No 5", "[Chk5]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 288, 154, 112, 19, "Chk Amt 5", "[ChkAmount5]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 187, 181, 81, 19, "Chk No 6", "[Chk6]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 288, 181, 112, 19, "Chk Amt 6", "[ChkAmount6]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            ' The second stack starts over at the top row, y 14, with numbers at x 406 (width 56)
            ' and amounts at x 475 (width 119). Checks 7 to 13 fill seven rows down to y 181.
            .AddField("Item", 406, 14, 56, 19, "Chk No 7", "[Chk7]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 475, 14, 119, 19, "Chk Amt 7", "[ChkAmount7]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 406, 43, 56, 18, "Chk No 8", "[Chk8]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 475, 43, 119, 18, "Chk Amt 8", "[ChkAmount8]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 406, 70, 56, 19, "Chk No 9", "[Chk9]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 475, 70, 119, 19, "Chk Amt 9", "[ChkAmount9]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 406, 98, 56, 19, "Chk No 10", "[Chk10]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 475, 98, 119, 19, "Chk Amt 10", "[ChkAmount10]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 406, 126, 56, 19, "Chk No 11", "[Chk11]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 475, 126, 119, 19, "Chk Amt 11", "[ChkAmount11]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 406, 154, 56, 19, "Chk No 12", "[Chk12]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 475, 154, 119, 19, "Chk Amt 12", "[ChkAmount12]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 406, 181, 56, 19, "Chk No 13", "[Chk13]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 475, 181, 119, 19, "Chk Amt 13", "[ChkAmount13]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            ' The third stack uses numbers at x 594 (width 62) and amounts at x 662 (width 126),
            ' ending at 788. Only checks 14 to 18 go here, in rows y 14 to 126, so the last two
            ' rows of this stack stay empty. With cash included, the three stacks give 19 placed
            ' item slots.
            .AddField("Item", 594, 14, 62, 19, "Chk No 14", "[Chk14]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 662, 14, 126, 19, "Chk Amt 14", "[ChkAmount14]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 594, 43, 62, 18, "Chk No 15", "[Chk15]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 662, 43, 126, 18, "Chk Amt 15", "[ChkAmount15]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 594, 70, 62, 19, "Chk No 16", "[Chk16]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 662, 70, 126, 19, "Chk Amt 16", "[ChkAmount16]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 594, 98, 62, 19, "Chk No 17", "[Chk17]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 662, 98, 126, 19, "Chk Amt 17", "[ChkAmount17]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 594, 126, 62, 19, "Chk No 18", "[Chk18]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 662, 126, 126, 19, "Chk Amt 18", "[ChkAmount18]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            ' Checks 19 to 32 are still created so their [ChkN] and [ChkAmountN] values exist in
            ' the design. They all share one default rectangle at 25, 25, sized 400 by 25, with
            ' left alignment and False in the flag just before the frame style, where the placed
            ' fields pass True.
            .AddField("Item", 25, 25, 400, 25, "Chk No 19", "[Chk19]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 19", "[ChkAmount19]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 20", "[Chk20]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 20", "[ChkAmount20]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 21", "[Chk21]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 21", "[ChkAmount21]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 22", "[Chk22]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 22", "[ChkAmount22]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 23", "[Chk23]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 23", "[ChkAmount23]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 24", "[Chk24]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 24", "[ChkAmount24]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 25", "[Chk25]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 25", "[ChkAmount25]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 26", "[Chk26]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 26", "[ChkAmount26]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 27", "[Chk27]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 27", "[ChkAmount27]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 28", "[Chk28]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 28", "[ChkAmount28]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 29", "[Chk29]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 29", "[ChkAmount29]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 30", "[Chk30]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 30", "[ChkAmount30]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            .AddField("Item", 25, 25, 400, 25, "Chk No 31", "[Chk31]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 31", "[ChkAmount31]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)

            ' The last pair follows the same pattern, so the design holds 32 numbered check pairs
            ' in total. Only the first 18 have their own positions on the ticket.
            .AddField("Item", 25, 25, 400, 25, "Chk No 32", "[Chk32]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            .AddField("Item", 25, 25, 400, 25, "Chk Amt 32", "[ChkAmount32]", "Arial", 8, False, False, False, 0, 0, &HFFFFFF, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
        End With


    End Sub

End Class
