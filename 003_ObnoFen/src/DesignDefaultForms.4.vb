' Builds a default invoice layout on a caller-supplied clsDesignInvoice by adding a line-item
' body, its columns and a large set of named placeholder fields, plus, in one case, printed header
' labels with a framed row. Control runs in one straight pass inside a With block, and the
' parameters choose the body frame style, column widths and visibility, the size and visibility of
' the company block, and whether labels are drawn at all. Placed elements share one horizontal
' grid with a left margin of 25 and a right edge of 775 (25 + 750), so header labels, fields, body
' columns, frame and lines meet at the same boundaries, such as 119, 275, 481, 575 and 675.
' ItemCount is read once, before anything is added, and together with PlainPaper it decides
' whether the labels, frame and lines at the end are added. Option Strict Off lets the numeric
' literals and QBColor results be passed to the design methods with implicit conversions.
Option Strict Off
Option Explicit On
Partial Public Class DesignDefaultForms

    ''' <summary>
    ''' Fills DesignObj in one pass and returns nothing; all effects are the Add calls made on that
    ''' object, and the DesignObj reference itself is never reassigned. There is no clear or remove
    ''' call, so whatever the object already holds is left for the Add methods to deal with.
    ''' PlainPaper picks the body frame style and gates the label block; CompanyVisible only affects
    ''' the company address field; LabelAtTop is used only as the text of the title label inside the
    ''' label block; PriceColumns picks the Description width and whether Price and Amount are
    ''' shown.
    ''' </summary>
    Public Sub CreateDefaultInvoice(ByRef DesignObj As clsDesignInvoice, ByVal PlainPaper As Boolean, ByVal CompanyVisible As Boolean, ByVal LabelAtTop As String, ByVal PriceColumns As Boolean)
        ' Both branches of the If below overwrite this value, so the initializer never decides
        ' anything. The value is read once, at the end, where only False lets the label, frame and
        ' line block run.
        Dim NoItems As Boolean = False
        With DesignObj
            ' ItemCount is read before this method calls any Add method, so it reflects the
            ' object's content on entry. A count of 0 leaves NoItems False and any other count
            ' sets it True. Example: a new object with ItemCount 0 gives NoItems False, so the
            ' labels can be drawn; an object that already reports ItemCount 3 gives NoItems True,
            ' and the label block at the end is skipped even when PlainPaper is True.
            If .ItemCount = 0 Then
                NoItems = False
            Else
                NoItems = True
            End If
            ' The two AddBody calls differ only in the frame style argument. Position, size, font,
            ' colors and the trailing flags are identical, so a change to any other body argument
            ' must be made in both branches to keep plain-paper and non-plain output the same
            ' apart from the border.
            If PlainPaper Then
                ' The body's left edge of 25 matches the Quan column header, and 369 equals 350 +
                ' 19, the bottom edge of the QUAN and DESCRIPTION header labels added later, so
                ' the item area begins right under them. The name "Body" given here is the first
                ' argument of every AddColumn call below, so renaming the body means changing all
                ' seven column calls as well.
                .AddBody("Invoice", "Body", 25, 369, 643, 1, "Arial", 9, False, False, False, 0, 0, 16777215, _
                    modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, _
                    True, False, 0)
            Else
                ' This branch runs when PlainPaper is False. That is also the case in which the
                ' label block at the end is skipped, so the resulting layout holds only fields and
                ' columns, with no printed borders or captions from this method.
                .AddBody("Invoice", "Body", 25, 369, 643, 1, "Arial", 9, False, False, False, 0, 0, 16777215, _
                    modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, _
                    True, False, 0)
            End If
            ' Columns are added left to right, and their widths fill the 750 span from x 25 to
            ' 775. Quan is 94 wide, ending at 119, which is the width and right edge of the QUAN
            ' header label, and centered alignment suits short quantities in that narrow column.
            .AddColumn("Body", "Quan", modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, 94, True)
            ' Part has no header label of its own. The DESCRIPTION label starts at 119 and covers
            ' Part plus Description: 100 + 356 = 456 in the priced layout and 100 + 556 = 656 in
            ' the other, so any change to Part's width must be reflected in that label width too.
            .AddColumn("Body", "Part", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 100, True)
            ' Both branches add the same three columns (Description, Price, Amount) in the same
            ' order; only Description's width and the final flag on Price and Amount differ. The
            ' column list therefore has the same members and sequence in either layout.
            If PriceColumns Then
                ' With prices shown, the five visible widths add up to 94 + 100 + 356 + 100 + 100
                ' = 750, so the last column ends exactly at the 775 right edge shared by the
                ' header labels, frame and right-hand fields.
                .AddColumn("Body", "Description", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 356, True)
                ' Price begins at 25 + 94 + 100 + 356 = 575 and spans 100, matching the PRICE EACH
                ' label at 575 with width 100. Right alignment keeps the amounts lined up on their
                ' right edge.
                .AddColumn("Body", "Price", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 100, True)
                ' Amount covers 675 to 775, under the AMOUNT label of the same position and width,
                ' and is right-aligned like Price.
                .AddColumn("Body", "Amount", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 100, True)
            Else
                ' Description grows by 200, the combined width of the hidden Price and Amount
                ' columns, so the visible columns still total 94 + 100 + 556 = 750 and end at 775,
                ' under the 656-wide DESCRIPTION label.
                .AddColumn("Body", "Description", DesignInvAlign.DesignInvAlignLeft, 556, True)
                ' Price and Amount are still added, with the final flag False, so the column set
                ' stays the same as in the priced layout. Their widths of 100 are still passed, so
                ' turning the flag back on without narrowing Description would make the five
                ' columns total 950, ending at 975, past the 775 edge used everywhere else.
                .AddColumn("Body", "Price", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 100, False)
                .AddColumn("Body", "Amount", modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 100, False)
            End If
            ' Warehouse and Warranty come after the main five columns, 50 wide each, with the
            ' final flag False in both layouts. Enabling either one without taking 50 from another
            ' column would push the row past 775.
            .AddColumn("Body", "Warehouse", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 50, False)
            .AddColumn("Body", "Warranty", modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 50, False)

            ' CompanyVisible changes only two arguments of the Company Address field: the height,
            ' 100 versus 76, and the flag after the alignment argument, True versus False.
            ' Section, name, position, placeholder text and styling are the same in both calls.
            If CompanyVisible Then
                ' The placeholder is five bracketed lines joined with vbCrLf, and the ### groups
                ' mark digit positions. At top 62 with height 100, the block ends at 162, above
                ' the BILL TO label at 169. Centered alignment and a 300 width keep the block in
                ' the left half of the page, clear of the title and date area that starts at 481.
                .AddField("Invoice", 25, 62, 300, 100, "Company Address", "[Company Name]" & vbCrLf & _
                "[Address]" & vbCrLf & _
                "[City, State Zip]" & vbCrLf & _
                "[Phone: ###-###-####]" & vbCrLf & _
                "[Fax: ###-###-####]", "Arial", 8, False, False, False, 0, 0, 13619151, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            Else
                ' Height 76 ends the block at 138 instead of 162. The same five-line placeholder
                ' is kept, so only the flag and the height tell the two cases apart, and anything
                ' that reads the field's text sees the same content either way.
                .AddField("Invoice", 25, 62, 300, 76, "Company Address", "[Company Name]" & vbCrLf & _
                "[Address]" & vbCrLf & _
                "[City, State Zip]" & vbCrLf & _
                "[Phone: ###-###-####]" & vbCrLf & _
                "[Fax: ###-###-####]", "Arial", 8, False, False, False, 0, 0, 13619151, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            End If
            ' Bill To is in the "Customer" section, while the neighbouring Ship To is in
            ' "Invoice"; the first argument groups fields, and these two do not share a group. Its
            ' top of 194 is 169 + 19 + 6, six units below the bottom of the BILL TO label. At
            ' width 387 it ends at 412, and height 75 ends it at 269, clear of the label row at
            ' 300.
            .AddField("Customer", 25, 194, 387, 75, "Bill To", "[Bill To]" & vbCrLf & _
                "[Address 1]" & vbCrLf & _
                "[Address 2]" & vbCrLf & _
                "[City, State Zip]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Ship To starts at 475, the same left edge as the SHIP TO label, and its width of 300
            ' ends it at the shared 775 right edge. Its four-line placeholder mirrors Bill To's,
            ' so both address blocks have the same height of 75.
            .AddField("Invoice", 475, 194, 300, 75, "Ship To", "[Ship To]" & vbCrLf & _
                "[Address 1]" & vbCrLf & _
                "[Address 2]" & vbCrLf & _
                "[City, State Zip]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The P.O. field covers 50 to 250 at y 325 to 350. Its center, 150, matches the center
            ' of the P.O. NUMBER label (25 to 275), so the value sits centered under its caption
            ' and inside the first cell of the frame drawn from 319 to 350.
            .AddField("Invoice", 50, 325, 200, 25, "Purchase Order", "[Purchase Order]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Terms covers 294 to 556, center 425, which is the center of the TERMS label spanning
            ' 275 to 575. It lies between the vertical lines at 275 and 575 that divide the framed
            ' row.
            .AddField("Invoice", 294, 325, 262, 25, "Terms", "[Terms]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Sales Person covers 600 to 750, center 675, matching the SALES PERSON label from 575
            ' to 775. Its flag after alignment is False, unlike the Sales Person Name field that
            ' follows.
            .AddField("Sales Person", 600, 325, 150, 25, "Sales Person", "[Sales Person]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Sales Person Name uses the same rectangle, 600, 325, 150, 25, as the Sales Person
            ' field but with the flag True, so in the default layout the name is the one of the
            ' pair marked for display in that cell. Its colors come from QBColor(0) and
            ' QBColor(15), the VB function's black and white, where most fields pass literal
            ' values in the same positions.
            .AddField("Sales Person", 600, 325, 150, 25, "Sales Person Name", "[Sales Person Name]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Date, Invoice Number and Customer Number form a row at y 100 to 125, each under a
            ' caption at y 75 whose bottom is 94, leaving a six-unit gap. Date covers 481 to 575,
            ' the same left edge and width (94) as the DATE label.
            .AddField("Invoice", 481, 100, 94, 25, "Invoice Date", "[Date]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Invoice Number spans 588 to 675 with width 87, matching the INVOICE # label, and
            ' leaves a 13-unit gap after Date (575 to 588), the same gap as between the captions.
            .AddField("Invoice", 588, 100, 87, 25, "Invoice Number", "[Invoice #]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Customer Number spans 688 to 775, again 13 units after the previous field and ending
            ' on the shared right edge. Its section is "Customer", while its two neighbours are
            ' "Invoice".
            .AddField("Customer", 688, 100, 87, 25, "Customer Number", "[Cust #]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Page sits in a strip at y 12 to 37, above the title label at 44. Right alignment
            ' within 675 to 775 keeps the page text flush with the 775 edge.
            .AddField("Invoice", 675, 12, 100, 25, "Page", "[Page #]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignRight, True, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' From here on, most fields are registered at position 0, 0 with the flag after
            ' alignment False, the same setting used for the hidden company block. Each one still
            ' carries its section, name, placeholder and styling, so it exists in the design
            ' without a place on the page.
            .AddField("Invoice", 0, 0, 300, 25, "Job Number", "[Job Number]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 300, 25, "Register ID", "[Reg ID]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Clerk and Clerk Name go in a "POS" section rather than "Invoice". As with the Sales
            ' Person pair, the name field uses QBColor arguments and the code field uses literals.
            .AddField("POS", 0, 0, 300, 25, "Clerk", "[Clerk]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("POS", 0, 0, 300, 25, "Clerk Name", "[Clerk Name]", "Arial", 9, False, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 0, 0, 300, 25, "Dispatch", "[Dispatch]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Customer", 0, 0, 300, 25, "Location", "[Location]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 300, 25, "Department", "[Dept]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 300, 25, "Agreement", "[Agrmt #]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 300, 25, "Warehouse", "[WH]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 300, 25, "Sales Sort", "[Sort]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 300, 25, "Tax Code", "[Tax Code]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 300, 25, "Job Number", "[Job Number]", "Arial", 9, False, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Customer phone slots 1 to 4 are added as label and value pairs, each half a separate
            ' 100 by 25 field with its own name and placeholder. The number in the name, 1 to 4,
            ' must match the one in the placeholder for the pair to stay consistent.
            .AddField("Customer", 0, 0, 100, 25, "Phone 1 Label", "[Ph 1 Label]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Customer", 0, 0, 100, 25, "Phone 1", "[Phone 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Customer", 0, 0, 100, 25, "Phone 2 Label", "[Ph 2 Label]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Customer", 0, 0, 100, 25, "Phone 2", "[Phone 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Customer", 0, 0, 100, 25, "Phone 3 Label", "[Ph 3 Label]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Customer", 0, 0, 100, 25, "Phone 3", "[Phone 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Customer", 0, 0, 100, 25, "Phone 4 Label", "[Ph 4 Label]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Customer", 0, 0, 100, 25, "Phone 4", "[Phone 4]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Location phone slots follow in their own "Location" section, separate from the
            ' customer phones, each a single 100 by 25 field with no label partner.
            .AddField("Location", 0, 0, 100, 25, "Loc Ph 1", "[Loc Ph 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Loc Ph 2", "[Loc Ph 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Loc Ph 3", "[Loc Ph 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Loc Ph 4", "[Loc Ph 4]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Loc Ph 5", "[Loc Ph 6]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Loc Ph 6", "[Loc Ph 6]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' The authorization title, contract text and signature are three separate fields. The
            ' signature field is 200 by 100 rather than the 100 by 25 of the other two, giving the
            ' signature area a larger box when it is placed.
            .AddField("Invoice", 0, 0, 100, 25, "Authorization Contract Title", "[Authorization Contract Title]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 100, 25, "Authorization Contract", "[Authorization Contract]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 200, 100, "Authorization Signature", "[** Print Authorization Signature Here **]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' The acceptance trio repeats the authorization trio argument for argument, except for
            ' the names and placeholder texts, so any styling change to one group should be
            ' mirrored in the other to keep the two signature areas alike.
            .AddField("Invoice", 0, 0, 100, 25, "Acceptance Contract Title", "[Acceptance Contract Title]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 100, 25, "Acceptance Contract", "[Acceptance Contract]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Invoice", 0, 0, 200, 100, "Acceptance Signature", "[** Print Acceptance Signature Here **]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Due Date belongs to the "Invoice" section, while the contact fields that follow
            ' belong to "Location". The contact placeholders drop the space that the names keep
            ' ("Contact 2" versus "[Contact2]"), so a placeholder cannot be derived from its field
            ' name by adding brackets alone.
            .AddField("Invoice", 0, 0, 100, 25, "Due Date", "[Due Date]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Contact", "[Contact]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Contact 2", "[Contact2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Contact 3", "[Contact3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Contact 4", "[Contact4]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Contact 5", "[Contact5]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Contact 6", "[Contact6]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Location Notes gets the standard 100 by 25 box even though notes can be long; its
            ' real size is left to whoever places it.
            .AddField("Location", 0, 0, 100, 25, "Location Notes", "[Location Notes]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Sixteen custom location fields, Custom 1 through Custom 16, use placeholders that
            ' are the bracketed field names, all with the same unplaced styling.
            .AddField("Location", 0, 0, 100, 25, "Custom 1", "[Custom 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 2", "[Custom 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 3", "[Custom 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 4", "[Custom 4]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 5", "[Custom 5]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 6", "[Custom 6]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 7", "[Custom 7]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 8", "[Custom 8]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 9", "[Custom 9]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 10", "[Custom 10]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 11", "[Custom 11]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 12", "[Custom 12]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 13", "[Custom 13]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 14", "[Custom 14]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 15", "[Custom 15]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Location", 0, 0, 100, 25, "Custom 16", "[Custom 16]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Each equipment unit gets twenty fields: Mfg, Model, Serial, Install, Warranty,
            ' Agrmt, Location, Notes, Sort, Mfg Code, Type and ID, then eight custom slots (12 + 8
            ' = 20). The section name "Equipment 1" and the trailing 1 on every name and
            ' placeholder must agree.
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Mfg 1", "[Equip Mfg 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Model 1", "[Equip Model 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Serial 1", "[Equip Serial 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Install 1", "[Equip Install 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Warranty 1", "[Equip Warranty 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Agrmt 1", "[Equip Agrmt 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Location 1", "[Equip Location 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Notes 1", "[Equip Notes 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Sort 1", "[Equip Sort 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Mfg Code 1", "[Equip Mfg Code 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Type 1", "[Equip Type 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip ID 1", "[Equip ID 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' In the custom names the first number is the custom slot and the last is the
            ' equipment unit: "Equip Custom 3 2" is slot 3 of Equipment 2. The two numbers are
            ' easy to swap when adding or renaming slots.
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Custom 1 1", "[Equip Custom 1 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Custom 2 1", "[Equip Custom 2 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Custom 3 1", "[Equip Custom 3 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Custom 4 1", "[Equip Custom 4 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Custom 5 1", "[Equip Custom 5 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Custom 6 1", "[Equip Custom 6 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Custom 7 1", "[Equip Custom 7 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 1", 0, 0, 100, 25, "Equip Custom 8 1", "[Equip Custom 8 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Equipment 2 repeats the twenty Equipment 1 fields in the same order, with every
            ' suffix changed to 2.
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Mfg 2", "[Equip Mfg 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Model 2", "[Equip Model 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Serial 2", "[Equip Serial 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Install 2", "[Equip Install 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Warranty 2", "[Equip Warranty 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Agrmt 2", "[Equip Agrmt 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Location 2", "[Equip Location 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Notes 2", "[Equip Notes 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Sort 2", "[Equip Sort 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Mfg Code 2", "[Equip Mfg Code 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Type 2", "[Equip Type 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip ID 2", "[Equip ID 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Custom 1 2", "[Equip Custom 1 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Custom 2 2", "[Equip Custom 2 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Custom 3 2", "[Equip Custom 3 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Custom 4 2", "[Equip Custom 4 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Custom 5 2", "[Equip Custom 5 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Custom 6 2", "[Equip Custom 6 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Custom 7 2", "[Equip Custom 7 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 2", 0, 0, 100, 25, "Equip Custom 8 2", "[Equip Custom 8 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Equipment 3 completes the set of three identical blocks; a fourth unit would need
            ' all twenty calls copied with the suffix and section changed together.
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Mfg 3", "[Equip Mfg 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Model 3", "[Equip Model 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Serial 3", "[Equip Serial 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Install 3", "[Equip Install 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Warranty 3", "[Equip Warranty 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Agrmt 3", "[Equip Agrmt 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Location 3", "[Equip Location 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Notes 3", "[Equip Notes 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Sort 3", "[Equip Sort 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Mfg Code 3", "[Equip Mfg Code 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Type 3", "[Equip Type 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip ID 3", "[Equip ID 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Custom 1 3", "[Equip Custom 1 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Custom 2 3", "[Equip Custom 2 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Custom 3 3", "[Equip Custom 3 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Custom 4 3", "[Equip Custom 4 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Custom 5 3", "[Equip Custom 5 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Custom 6 3", "[Equip Custom 6 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Custom 7 3", "[Equip Custom 7 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Equipment 3", 0, 0, 100, 25, "Equip Custom 8 3", "[Equip Custom 8 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Totals Labels and Totals Block are both 387 by 119 with eight placeholder lines
            ' joined by vbCrLf. They differ in name, in the first placeholder line and in
            ' alignment (left here, right in the block), so captions and figures can share line
            ' positions when the two are placed.
            .AddField("Totals", 0, 0, 387, 119, "Totals Labels", "[Totals Labels]" & vbCrLf & _
                "[Line 2]" & vbCrLf & _
                "[Line 3]" & vbCrLf & _
                "[Line 4]" & vbCrLf & _
                "[Line 5]" & vbCrLf & _
                "[Line 6]" & vbCrLf & _
                "[Line 7]" & vbCrLf & _
                "[Line 8]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' The right-aligned counterpart to Totals Labels: same section, same size, same line
            ' count. Keeping both at eight lines keeps each caption line level with its figure.
            .AddField("Totals", 0, 0, 387, 119, "Totals Block", "[Totals]" & vbCrLf & _
                "[Line 2]" & vbCrLf & _
                "[Line 3]" & vbCrLf & _
                "[Line 4]" & vbCrLf & _
                "[Line 5]" & vbCrLf & _
                "[Line 6]" & vbCrLf & _
                "[Line 7]" & vbCrLf & _
                "[Line 8]", "Arial", 9, True, False, False, 0, 0, 16777215, modDesignInvoice.DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The individual total fields are each 100 by 25 and right-aligned, like the Price and
            ' Amount columns, so figures line up on their right edge when placed. Subtotal, Total
            ' Tax and the two tax components GST and PST come first.
            .AddField("Totals", 0, 0, 100, 25, "Subtotal", "[Subtotal]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total Tax", "[Total Tax]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total GST", "[Total GST]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total PST", "[Total PST]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Total Amount is followed by sale totals split into Material, Labor and Other; the
            ' placeholders are shortened ("[Material]") while the names keep the "Total ... Sale"
            ' form.
            .AddField("Totals", 0, 0, 100, 25, "Total Amount", "[Total Amount]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total Material Sale", "[Material]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total Labor Sale", "[Labor]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total Other Sale", "[Other]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Payment fields come last in the Totals section: the paid total, its split into
            ' Check, Credit Card and Other, and then Balance Owed. Their placeholders are
            ' shortened forms of the names ("[Paid CC]" for "Total Paid Credit Card").
            .AddField("Totals", 0, 0, 100, 25, "Total Paid", "[Total Paid]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total Paid Check", "[Paid Check]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total Paid Credit Card", "[Paid CC]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Total Paid Other", "[Paid Other]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Totals", 0, 0, 100, 25, "Balance Owed", "[Balance]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Dispatch job fields: received date and by whom, notes, four service request lines
            ' and the completion date, all in the "Dispatch" section with the unplaced 100 by 25
            ' styling.
            .AddField("Dispatch", 0, 0, 100, 25, "Dispatch Received Date", "[Date Received]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 0, 0, 100, 25, "Dispatch Received By", "[Received By]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 0, 0, 100, 25, "Dispatch Notes", "[Disp Notes]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Service request slots 1 to 4 carry the slot number in both name and placeholder
            ' ("Dispatch Service Request 1" and "[Serv Req 1]"), which must stay in step if slots
            ' are added.
            .AddField("Dispatch", 0, 0, 100, 25, "Dispatch Service Request 1", "[Serv Req 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 0, 0, 100, 25, "Dispatch Service Request 2", "[Serv Req 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 0, 0, 100, 25, "Dispatch Service Request 3", "[Serv Req 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 0, 0, 100, 25, "Dispatch Service Request 4", "[Serv Req 4]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 0, 0, 100, 25, "Dispatch Complete Date", "[Date Complete]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Each technician block has ten fields: name, promised date and time, dispatch date
            ' and time, time on, date off, time off, and travel and work hours. The section
            ' "Dispatch Tech N" and the suffix N on every name and placeholder go together.
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Tech Name 1", "[Tech Name 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Promised Date 1", "[Prom Date 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Promised Time 1", "[Prom Time 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Date 1", "[Disp Date 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Time 1", "[Disp Time 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Time On 1", "[Time On 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Date Off 1", "[Date Off 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Time Off 1", "[Time Off 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Travel Hours and Work Hours per technician feed the same concepts that the Dispatch
            ' Totals fields summarize after the third block.
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Travel Hours 1", "[Travel Hours 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 1", 0, 0, 100, 25, "Dispatch Work Hours 1", "[Work Hours 1]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Technician 2 repeats the ten technician 1 fields, with suffix 2 everywhere.
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Tech Name 2", "[Tech Name 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Promised Date 2", "[Prom Date 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Promised Time 2", "[Prom Time 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Date 2", "[Disp Date 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Time 2", "[Disp Time 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Time On 2", "[Time On 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Date Off 2", "[Date Off 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Time Off 2", "[Time Off 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Travel Hours 2", "[Travel Hours 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 2", 0, 0, 100, 25, "Dispatch Work Hours 2", "[Work Hours 2]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Technician 3 ends the set; there are exactly three technician blocks, so a fourth
            ' technician has no fields defined here.
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Tech Name 3", "[Tech Name 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Promised Date 3", "[Prom Date 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Promised Time 3", "[Prom Time 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Date 3", "[Disp Date 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Time 3", "[Disp Time 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Time On 3", "[Time On 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Date Off 3", "[Date Off 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Time Off 3", "[Time Off 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Travel Hours 3", "[Travel Hours 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Tech 3", 0, 0, 100, 25, "Dispatch Work Hours 3", "[Work Hours 3]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Dispatch Totals holds only travel and work totals. Total Travel passes literal
            ' colors while Total Work passes QBColor values in the same positions; apart from that
            ' and the names, the two calls match.
            .AddField("Dispatch Totals", 0, 0, 100, 25, "Dispatch Total Travel", "[Total Travel]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch Totals", 0, 0, 100, 25, "Dispatch Total Work", "[Total Work]", "Arial", 9, True, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' History rows 1 to 4 are the only fields after the header area that get real
            ' positions: a grid starting at y 811 in 8 point, not bold, with height 12 or 13. The
            ' columns run Invoice 24 to 124, Code 156 to 231, Desc 256 to 562, Ref 569 to 669 and
            ' Date 690 to 790. The flag after alignment is still False.
            .AddField("History 1", 24, 811, 100, 12, "History Invoice 1", "[Hist Inv 1]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Code starts at 156, leaving a 32-unit gap after Invoice's right edge at 124. Its
            ' width of 75 is the narrowest in the row.
            .AddField("History 1", 156, 811, 75, 12, "History Code 1", "[Hist Code 1]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' Desc is the wide column, 306 units, from 256 to 562, which leaves a 7-unit gap
            ' before Ref at 569.
            .AddField("History 1", 256, 811, 306, 12, "History Desc 1", "[Hist Desc 1]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 1", 690, 811, 100, 12, "History Date 1", "[Hist Date 1]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' EPA and Emp stay at 0, 0 in 9 point bold, the catalog defaults, so each positioned
            ' history row places five of its seven fields. Ref is added after EPA but sits left of
            ' Date, so call order is not left-to-right order.
            .AddField("History 1", 0, 0, 100, 25, "History EPA 1", "[Hist EPA 1]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 1", 569, 811, 100, 12, "History Ref 1", "[Hist Ref 1]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 1", 0, 0, 100, 25, "History Emp 1", "[Hist Emp 1]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Row 2 sits at 824, 13 below row 1. With row 1 at height 12, row 1 ends at 823, one
            ' unit above row 2.
            .AddField("History 2", 24, 824, 100, 12, "History Invoice 2", "[Hist Inv 2]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 2", 156, 824, 75, 12, "History Code 2", "[Hist Code 2]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 2", 256, 824, 306, 12, "History Desc 2", "[Hist Desc 2]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 2", 690, 824, 100, 12, "History Date 2", "[Hist Date 2]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 2", 0, 0, 100, 25, "History EPA 2", "[Hist EPA 2]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 2", 569, 824, 100, 12, "History Ref 2", "[Hist Ref 2]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 2", 0, 0, 100, 25, "History Emp 2", "[Hist Emp 2]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Row 3 sits at 836, 12 below row 2, and uses height 13. Row 2 ends at 836, so rows 2
            ' and 3 touch with no gap.
            .AddField("History 3", 24, 836, 100, 13, "History Invoice 3", "[Hist Inv 3]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 3", 156, 836, 75, 13, "History Code 3", "[Hist Code 3]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 3", 256, 836, 306, 13, "History Desc 3", "[Hist Desc 3]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 3", 690, 836, 100, 13, "History Date 3", "[Hist Date 3]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 3", 0, 0, 100, 25, "History EPA 3", "[Hist EPA 3]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 3", 569, 836, 100, 13, "History Ref 3", "[Hist Ref 3]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 3", 0, 0, 100, 25, "History Emp 3", "[Hist Emp 3]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Row 4 sits at 849, 13 below row 3, with height 13, so it ends at 862. The row steps
            ' go 13, 12, 13, which matters if rows are added: a fifth row continuing the pattern
            ' would start near 862.
            .AddField("History 4", 24, 849, 100, 13, "History Invoice 4", "[Hist Inv 4]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 4", 156, 849, 75, 13, "History Code 4", "[Hist Code 4]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 4", 256, 849, 306, 13, "History Desc 4", "[Hist Desc 4]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 4", 690, 849, 100, 13, "History Date 4", "[Hist Date 4]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 4", 0, 0, 100, 25, "History EPA 4", "[Hist EPA 4]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 4", 569, 849, 100, 13, "History Ref 4", "[Hist Ref 4]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 4", 0, 0, 100, 25, "History Emp 4", "[Hist Emp 4]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Rows 5 to 8 keep the catalog defaults: 0, 0, 100 by 25, 9 point bold. They carry the
            ' same seven names per row as rows 1 to 4 but no positions.
            .AddField("History 5", 0, 0, 100, 25, "History Invoice 5", "[Hist Inv 5]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 5", 0, 0, 100, 25, "History Code 5", "[Hist Code 5]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 5", 0, 0, 100, 25, "History Desc 5", "[Hist Desc 5]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 5", 0, 0, 100, 25, "History Date 5", "[Hist Date 5]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 5", 0, 0, 100, 25, "History EPA 5", "[Hist EPA 5]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 5", 0, 0, 100, 25, "History Ref 5", "[Hist Ref 5]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 5", 0, 0, 100, 25, "History Emp 5", "[Hist Emp 5]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Row 6 is identical to row 5 apart from the suffix. As with the equipment and
            ' technician blocks, the section name "History N" and the suffix N on every name and
            ' placeholder must agree.
            .AddField("History 6", 0, 0, 100, 25, "History Invoice 6", "[Hist Inv 6]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 6", 0, 0, 100, 25, "History Code 6", "[Hist Code 6]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 6", 0, 0, 100, 25, "History Desc 6", "[Hist Desc 6]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 6", 0, 0, 100, 25, "History Date 6", "[Hist Date 6]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 6", 0, 0, 100, 25, "History EPA 6", "[Hist EPA 6]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 6", 0, 0, 100, 25, "History Ref 6", "[Hist Ref 6]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 6", 0, 0, 100, 25, "History Emp 6", "[Hist Emp 6]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Row 7 follows the same seven-field pattern with suffix 7.
            .AddField("History 7", 0, 0, 100, 25, "History Invoice 7", "[Hist Inv 7]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 7", 0, 0, 100, 25, "History Code 7", "[Hist Code 7]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 7", 0, 0, 100, 25, "History Desc 7", "[Hist Desc 7]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 7", 0, 0, 100, 25, "History Date 7", "[Hist Date 7]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 7", 0, 0, 100, 25, "History EPA 7", "[Hist EPA 7]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 7", 0, 0, 100, 25, "History Ref 7", "[Hist Ref 7]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 7", 0, 0, 100, 25, "History Emp 7", "[Hist Emp 7]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Row 8 is the last history row defined; eight rows in all, of which the first four
            ' are positioned.
            .AddField("History 8", 0, 0, 100, 25, "History Invoice 8", "[Hist Inv 8]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 8", 0, 0, 100, 25, "History Code 8", "[Hist Code 8]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 8", 0, 0, 100, 25, "History Desc 8", "[Hist Desc 8]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 8", 0, 0, 100, 25, "History Date 8", "[Hist Date 8]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 8", 0, 0, 100, 25, "History EPA 8", "[Hist EPA 8]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 8", 0, 0, 100, 25, "History Ref 8", "[Hist Ref 8]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("History 8", 0, 0, 100, 25, "History Emp 8", "[Hist Emp 8]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Both conditions must hold for anything below to be added: NoItems False, meaning
            ' ItemCount was 0 on entry, and PlainPaper True. In every other combination the method
            ' adds no labels, frame or lines, and LabelAtTop goes unused.
            If NoItems = False Then
                ' The nesting means that on non-plain output nothing here is drawn, even for an
                ' empty design, so there the layout holds only the fields and columns added above.
                If PlainPaper Then
                    ' Captions pass their three literal colors in the order 16777215, 0, 8421504,
                    ' the reverse of the first and third values the fields use. Each caption has a
                    ' square frame of width 1. BILL TO spans 25 to 112 at y 169 to 188, six units
                    ' above the Bill To field at 194.
                    .AddLabel(25, 169, 87, 19, "BILL TO:", "Arial", 10, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' SHIP TO uses the same size and style as BILL TO and the same left edge, 475,
                    ' as the Ship To field.
                    .AddLabel(475, 169, 87, 19, "SHIP TO:", "Arial", 10, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' The caption row at y 300 to 319 tiles 25 to 275 to 575 to 775 with no gaps:
                    ' widths 250, 300 and 200 add up to 750. The boundaries at 275 and 575 are
                    ' where the two AddLine calls draw the verticals inside the frame below.
                    .AddLabel(25, 300, 250, 19, "P.O. NUMBER", "Arial", 9, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' TERMS spans 275 to 575, center 425, which is the center of the Terms field
                    ' placed from 294 to 556.
                    .AddLabel(275, 300, 300, 19, "TERMS", "Arial", 9, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' SALES PERSON spans 575 to 775, center 675, matching the center of both
                    ' overlapping sales person fields at 600 to 750.
                    .AddLabel(575, 300, 200, 19, "SALES PERSON", "Arial", 9, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' The column header row at y 350 to 369 ends where the body starts. QUAN is 94
                    ' wide, the same as the Quan column, so the caption sits exactly over it.
                    .AddLabel(25, 350, 94, 19, "QUAN", "Arial", 9, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' This branch mirrors the column branch above. The caption widths are computed
                    ' from the column widths, so changing any column width without changing the
                    ' matching caption misaligns the headers.
                    If PriceColumns Then
                        ' DESCRIPTION spans 119 to 575, width 456 = Part 100 + Description 356, so
                        ' one caption covers both the part and description columns.
                        .AddLabel(119, 350, 456, 19, "DESCRIPTION", "Arial", 9, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                        ' PRICE EACH spans 575 to 675, the same as the Price column.
                        .AddLabel(575, 350, 100, 19, "PRICE EACH", "Arial", 9, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                        ' AMOUNT spans 675 to 775, the same as the Amount column, closing the
                        ' header row on the 775 edge.
                        .AddLabel(675, 350, 100, 19, "AMOUNT", "Arial", 9, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    Else
                        ' Width 656 = 456 + 200 carries the DESCRIPTION caption over the space the
                        ' hidden Price and Amount columns would use, ending at 775, matching Part
                        ' 100 + Description 556.
                        .AddLabel(119, 350, 656, 19, "DESCRIPTION", "Arial", 9, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    End If
                    ' The title takes LabelAtTop as given, in 14 point bold with no frame, at 481
                    ' to 775 and y 44 to 69, just above the DATE row at 75. Its colors follow the
                    ' field order (0, 0, 16777215) rather than the caption order.
                    .AddLabel(481, 44, 294, 25, LabelAtTop, "Arial", 14, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
                    ' The DATE, INVOICE # and CUST # captions at y 75 to 94 use the same lefts and
                    ' widths as the fields below them at y 100, including the 13-unit gaps at 575
                    ' to 588 and 675 to 688. Size 10 matches the BILL TO and SHIP TO captions, not
                    ' the 9 used in the row and column headers.
                    .AddLabel(481, 75, 94, 19, "DATE", "Arial", 10, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' INVOICE # spans 588 to 675 over the Invoice Number field.
                    .AddLabel(588, 75, 87, 19, "INVOICE #", "Arial", 10, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' CUST # spans 688 to 775 over the Customer Number field.
                    .AddLabel(688, 75, 87, 19, "CUST #", "Arial", 10, True, False, False, 16777215, 0, 8421504, modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' The frame covers x 25 to 775 and y 319 to 350, directly below the caption
                    ' row that ends at 319 and directly above the column headers at 350. It
                    ' encloses the P.O., Terms and sales person fields, which occupy y 325 to 350.
                    .AddFrame(25, 319, 750, 31, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1, 0, 16777215)
                    ' A vertical line from (275, 319) to (275, 350) continues the boundary between
                    ' the P.O. NUMBER and TERMS captions down through the frame, splitting it into
                    ' cells under each caption.
                    .AddLine(275, 319, 275, 350, 0, 1)
                    ' The second vertical at 575 continues the TERMS and SALES PERSON boundary, so
                    ' the frame is split into three cells, 250, 300 and 200 wide, matching the
                    ' caption widths above.
                    .AddLine(575, 319, 575, 350, 0, 1)
                End If
            End If
        End With
    End Sub
End Class
