Imports ObnoFen.DesignDefaultForms
Partial Public Class DesignDefaultForms

    Public Sub CreateDefaultStatement(ByVal DesignObj As clsDesignInvoice, ByVal PlainPaper As Boolean)

        Dim ItemFound As Boolean = False
        ' ItemCount is read before any Add call, so the decision about labels rests on the design
        ' as passed in, not on the items this method adds.
        With DesignObj
            'See if any items already exist in this design
            If .ItemCount = 0 Then
                ItemFound = False
            Else
                ItemFound = True
            End If
            'Add body
            'AddBody (Long = Section Number to add the body item, depending upon the
            '          design type, the section could be, Header, Body or Footer of any given art work.
            '          For instance, in the case of Forms designs, the only sections available are:
            '          Body and Footer  (Normal list type can only have Body section items
            .AddBody("Statement", "Body", 12, 412, 513, 1, "Arial", 9, _
                         False, False, False, 0, 0, 16777215, _
                         DesignInvFrameStyle.DesignInvFrameSquare, True, False, 0)
            'AddColumn (String = Name of the column that's being added
            '           Integer = Width of the column that's being added
            '           Burn this column on this item
            .AddColumn("Body", "Invoice Date", DesignInvAlign.DesignInvAlignCenter, 100, False)
            .AddColumn("Body", "Transaction Date", DesignInvAlign.DesignInvAlignCenter, 100, True)
            .AddColumn("Body", "Purchase Order", DesignInvAlign.DesignInvAlignLeft, 119, True)
            .AddColumn("Body", "Job Number", DesignInvAlign.DesignInvAlignLeft, 100, False)
            .AddColumn("Body", "Transaction", DesignInvAlign.DesignInvAlignLeft, 281, True)
            .AddColumn("Body", "Amount", DesignInvAlign.DesignInvAlignRight, 132, True)
            .AddColumn("Body", "Balance", DesignInvAlign.DesignInvAlignRight, 131, True)
            'AddField (String = Section name
            '          Integer = Area Left - Section in which to place the field
            '          Integer = Area Top - Section in which to place the field
            '          Integer = Area Width - Section in which to place the field
            '          Integer = Area height  - Section in which to place the field
            '          String = Field name
            '          String = Field text
            '          String = Text Font
            '          Integer = Text Size
            '          Boolean = Text Bold
            '          Boolean = Text Italic
            '          Boolean = Text Underline
            '          Integer = Text Foreground Color (DesignInvColor enum)
            '          Integer = Text Background Color
            '          Integer = Cell Background Color
            '          DesignInvAlign = Text Alignment
            '          Boolean = Text Allow Word Wrap
            '          DesignInvFrameStyle = Frame type(None,Raised,Sunken,Etc.)
            '          Integer = Frame Width
            '          Integer = Link To Field ID (0=Not Linked)
            '          Boolean = If True, field is a merge field and the following
            '             two parameters are required.
            '             'NOTE:  THIS OPTION IS AVAILABLE FOR REPORT DESIGNS ONLY!
            '             'NOTE:  MERGE FIELDS ARE NOT DESIGNED AT RUNTIME.
            '          String = Merge field formula
            '          String = Merge field description
            '******************************
            '*  FORMS ONLY - FEB '00      *
            ' Used Boolean = If True, all available options are used to
            '    determine printing of all items.  If True, the following three
            '    boolean values are required.
            ' PrintHdg Boolean = If used is true, this boolean determines if the
            '    column heading is printed.
            ' PrintAlways Boolean = If used is true, this boolean determines if
            '    the item is printed if blank.
            ' PrintOnLastPageOnly Boolean = If used = true, this boolean determines if
            '   item is printed for last page only.
            '******************************************
            .AddField("Statement", 25, 62, 300, 100, "Company Address", _
                       "[Company Name]" & vbNewLine & "[Address]" & vbNewLine & "[City, State Zip]" & vbNewLine & "[Phone: ###-###-####]" & vbNewLine & "[Fax: ###-###-####]", _
                       "Arial", 8, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignCenter, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            ' Bill To and Customer Number share top 175. Bill To ends at 81 + 475 = 556, before
            ' Customer Number starts at 588.
            .AddField("Customer", 81, 175, 475, 87, "Bill To", _
                       "[Bill To]" & vbNewLine & "[Address 1]" & vbNewLine & "[Address 2]" & vbNewLine & "[City, State Zip]", _
                       "Arial", 9, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignLeft, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            .AddField("Customer", 588, 175, 124, 25, "Customer Number", _
                       "[Customer]", _
                       "Arial", 9, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignLeft, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            .AddField("Statement", 688, 69, 100, 25, "Date", _
                       "[Date]", _
                       "Arial", 9, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignLeft, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            .AddField("Statement", 0, 0, 94, 25, "Statement Date", _
                       "[Stat Date]", _
                       "Arial", 9, _
                       True, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignCenter, False, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            'Totals
            .AddField("Totals", 519, 356, 119, 25, "Amount Due", _
                       "[Amount Due]", _
                       "Arial", 10, _
                       True, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignCenter, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            ' This field uses the same left (662) and width (107) as the plain-paper AMOUNT DUE
            ' label, placed on row 962 below that label's 925 to 956 band.
            .AddField("Totals", 662, 962, 107, 26, "Amount Due 2", _
                       "[Amount Due Footer]", _
                       "Arial", 9, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignRight, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            'Aging
            .AddField("Aging", 19, 962, 106, 26, "Current", _
                       "[Current]", _
                       "Arial", 9, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignCenter, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            ' The aging fields share top 962 and height 26 so they print as one row. Their left
            ' edges (19, 138, 269, 400) line up with the CURRENT and past-due headings added for
            ' plain paper.
            .AddField("Aging", 138, 962, 118, 26, "Over 30", _
                       "[Over 30]", _
                       "Arial", 9, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignCenter, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            .AddField("Aging", 269, 962, 119, 26, "Over 60", _
                       "[Over 60]", _
                       "Arial", 9, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignCenter, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            .AddField("Aging", 400, 962, 119, 26, "Over 90", _
                       "[Over 90]", _
                       "Arial", 9, _
                       False, False, False, 0, _
                       0, 16777215, _
                       DesignInvAlign.DesignInvAlignCenter, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            'Paging
            .AddField("Statement", 675, 12, 100, 25, "Page", _
                       "[Page #]", _
                       "Arial", 9, _
                       True, False, False, QBColor(0), _
                       QBColor(0), QBColor(15), _
                       DesignInvAlign.DesignInvAlignRight, True, _
                       DesignInvFrameStyle.DesignInvFrameNone, 1, _
                       0, False, False)
            ' Labels, frames and lines are added only when the design had no items on entry and
            ' PlainPaper is True. A design that already has items, or a preprinted form, gets only
            ' the body, columns and fields.
            If ItemFound = False Then
                'AddLabel (Long = Area Left
                '          Long = Area Top
                '          Long = Area Width
                '          Long = Area Height
                '          String = Label Text
                '          String = Label Font
                '          Integer = Label Font Size
                '          Boolean = Label Font Bold
                '          Boolean = Label Font Italic
                '          Boolean = Label Font Underline
                '          Long = Label Font Background Color
                '          Long = Label Font Foreground Color
                '          Long = Cell Background Color
                '          DesignInvAlign = Label Alignment (Left, Center, Right)
                '          DesignInvFrameStyle = Frame Type (None, Raised, Sunken, Etc..)
                '          Long = Frame Width
                'Labels
                If PlainPaper Then
                    ' Column headings are sized to match the body columns whose last argument is
                    ' True. DATE is 100 wide like Transaction Date. TRANSACTION is 400, which is
                    ' Purchase Order 119 plus Transaction 281. AMOUNT is 132 and BALANCE is 131.
                    ' Together they span x 12 to 775 (763 wide), and the other plain-paper boxes
                    ' share those edges, so change a column width and its heading together.
                    .AddLabel(12, 394, 100, 18, "DATE", "Arial", 10, False, False, False, 16777215, 0, 8421504, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    .AddLabel(112, 394, 400, 18, "TRANSACTION", "Arial", 10, False, False, False, 16777215, 0, 8421504, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    .AddLabel(512, 394, 132, 18, "AMOUNT", "Arial", 10, False, False, False, 16777215, 0, 8421504, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    .AddLabel(644, 394, 131, 18, "BALANCE", "Arial", 10, False, False, False, 16777215, 0, 8421504, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' AMOUNT DUE and AMOUNT ENC. sit at top 325 with height 19, so they end at 344
                    ' where the two frames below them start. Those frames are 50 high and end at
                    ' 394, the top of the column headings.
                    .AddLabel(512, 325, 132, 19, "AMOUNT DUE", "Arial", 10, False, False, False, 16777215, 0, 8421504, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    .AddLabel(644, 325, 131, 19, "AMOUNT ENC.", "Arial", 10, False, False, False, 16777215, 0, 8421504, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameSquare, 1)
                    ' STATEMENT spans 481 + 294 = 775, so its right edge lines up with the right
                    ' edge of the column headings and the bottom frame.
                    .AddLabel(481, 38, 294, 24, "STATEMENT", "Arial", 14, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    ' This DATE caption ends at 631 + 57 = 688, where the Date field starts on the
                    ' same top of 69.
                    .AddLabel(631, 69, 57, 25, "DATE", "Arial", 10, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(144, 925, 106, 19, "30 DAYS", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(144, 944, 106, 12, "PAST DUE", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(144, 944, 106, 12, "PAST DUE", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(269, 925, 119, 19, "60 DAYS", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(269, 944, 119, 12, "PAST DUE", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(662, 925, 107, 31, "AMOUNT DUE", "Arial", 10, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(19, 925, 106, 31, "CURRENT", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(400, 925, 119, 19, "90 DAYS", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                    .AddLabel(400, 944, 119, 12, "PAST DUE", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)

                    'Frames
                    .AddFrame(512, 344, 132, 50, DesignInvFrameStyle.DesignInvFrameSquare, 1, 0, 16777215)
                    .AddFrame(644, 344, 131, 50, DesignInvFrameStyle.DesignInvFrameSquare, 1, 0, 16777215)
                    ' This frame spans 12 to 775 across and 925 to 1000 down. The vertical lines
                    ' below run from 925 to 1000, so they meet its top and bottom edges exactly.
                    .AddFrame(12, 925, 763, 75, DesignInvFrameStyle.DesignInvFrameSquare, 1, 0, 16777215)

                    'Line
                    .AddLine(656, 925, 656, 1000, 0, 1)
                    .AddLine(656, 925, 656, 1000, 0, 1)
                    .AddLine(656, 925, 656, 1000, 0, 1)

                    .AddLine(525, 925, 525, 1000, 0, 1)
                    .AddLine(525, 925, 525, 1000, 0, 1)

                    .AddLine(262, 925, 262, 1000, 0, 1)

                    ' Each vertical divider falls in the gap between two fields on row 962. For
                    ' example, 131 lies between Current (19 + 106 = 125) and Over 30 (starting at
                    ' 138). Likewise 262, 394, 525 and 656 separate the later aging fields and
                    ' Amount Due 2.
                    .AddLine(131, 925, 131, 1000, 0, 1)

                    .AddLine(394, 925, 394, 1000, 0, 1)
                    .AddLine(394, 925, 394, 1000, 0, 1)
                    .AddLine(394, 925, 394, 1000, 0, 1)
                    .AddLine(394, 925, 394, 1000, 0, 1)

                    ' The line at y 956 is 925 + 31, the bottom of the CURRENT and AMOUNT DUE
                    ' labels. It is also 925 + 19 + 12, the bottom of each two-line "DAYS / PAST
                    ' DUE" heading. The aging and amount fields start just below, at 962.
                    .AddLine(12, 956, 775, 956, 0, 1)

                End If
            End If
        End With

    End Sub


End Class
