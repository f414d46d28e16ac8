' Builds a default check layout inside a clsDesignInvoice by adding a body region, optional column
' header labels, line-item columns and placeholder fields. CreateDefaultCheck reads the design
' object's ItemCount once to decide whether two rows of header labels are added, and adds
' everything else unconditionally. The columns name the same "Body" region that AddBody creates
' first. Fields on the "Check" area hold bracketed sample text. Fields on the "Duplicate" area
' repeat the same data in a smaller font.
Partial Public Class DesignDefaultForms

    ''' <summary>
    ''' Only members of DesignObj are called and the variable is never reassigned. The layout is
    ''' therefore added to the caller's existing object, and any items already on it stay in place.
    ''' </summary>
    Sub CreateDefaultCheck(ByRef DesignObj As clsDesignInvoice)

        With DesignObj

            Dim IsBoth As Boolean

            ' IsBoth is False only when ItemCount is 0. For example, ItemCount 3 gives True, and
            ' the header labels below are skipped.
            If .ItemCount = 0 Then
                IsBoth = False
            Else
                IsBoth = True
            End If

            ' The body region starts at x 25, y 412, directly under the first header row. The
            ' colour argument 16777215 is &HFFFFFF, the same value passed to every label and field
            ' here.
            .AddBody("Check", "Body", 25, 412, 226, 1, "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvFrameStyle.DesignInvFrameSquare, True, False, 0)

            ' VB evaluates the comparisons left to right as (IsBoth = False) = True, which is true
            ' exactly when IsBoth is False. With IsBoth False, (False = False) gives True, then
            ' True = True gives True, so the labels are added.
            If IsBoth = False = True Then

                ' The first header row sits at y 388 with height 24, so it ends at 412, where the
                ' body starts. Each x is the previous x plus its width, matching the column widths
                ' added later: 25+125=150, 150+156=306, 306+113=419, 419+100=519, 519+112=631,
                ' 631+94=725.
                .AddLabel(25, 388, 125, 24, "Account", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(150, 388, 156, 24, "Memo", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(306, 388, 113, 24, "Amount", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(419, 388, 100, 24, "Dept", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(519, 388, 112, 24, "Job", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(631, 388, 94, 24, "Job Class", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(725, 388, 75, 24, "Cost Type", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)

                ' The second header row runs from y 731/732 with height 25, ending at 756, where
                ' the "Body Duplicate" field begins. Its Job, Job Class and Cost Type labels use
                ' slightly different x positions and widths from the first row.
                .AddLabel(25, 732, 125, 25, "Account", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(150, 731, 156, 25, "Memo", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(306, 731, 113, 25, "Amount", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignRight, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(419, 731, 100, 25, "Dept", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(512, 731, 119, 25, "Job", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(638, 731, 93, 25, "Job Class", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                .AddLabel(731, 731, 72, 25, "Cost Type", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)

            End If

            ' The seven columns with True in the last argument each have header labels above, and
            ' their widths sum to 125+156+113+100+112+94+75 = 775. That total matches the width of
            ' the "Body Duplicate" field. Units and Date are added with False and get no labels.
            .AddColumn("Body", "Account", DesignInvAlign.DesignInvAlignLeft, 125, True)
            .AddColumn("Body", "Memo", DesignInvAlign.DesignInvAlignLeft, 156, True)
            .AddColumn("Body", "Amount", DesignInvAlign.DesignInvAlignRight, 113, True)
            .AddColumn("Body", "Dept", DesignInvAlign.DesignInvAlignLeft, 100, True)
            .AddColumn("Body", "Job", DesignInvAlign.DesignInvAlignLeft, 112, True)
            .AddColumn("Body", "Job Class", DesignInvAlign.DesignInvAlignLeft, 94, True)
            .AddColumn("Body", "Cost Type", DesignInvAlign.DesignInvAlignLeft, 75, True)
            .AddColumn("Body", "Units", DesignInvAlign.DesignInvAlignRight, 44, False)
            .AddColumn("Body", "Date", DesignInvAlign.DesignInvAlignLeft, 50, False)

            ' The bracketed strings are sample contents that show where each value prints on the
            ' check face. The "Stub" variants sit lower, near y 544–592, below the body region's
            ' top.
            .AddField("Check", 44, 531, 400, 25, "Account", "[Account]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 38, 81, 400, 25, "Pay To", "[Pay To]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 25, 592, 400, 25, "Pay To Stub", "[Pay To Stub]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The vbCrLf joins make one field hold three address lines, which is why this field is
            ' 75 high instead of 25.
            .AddField("Check", 78, 189, 400, 75, "Address", "[John Doe]" & vbCrLf & "[999 Broadway]" & vbCrLf & "[City, State Zip]", "Arial", 10, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 48, 277, 450, 25, "Memo", "[Memo]", "Arial", 10, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 638, 19, 100, 25, "Check Number", "[Check Number]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 694, 544, 100, 25, "Check Number Stub", "[Check # Stub]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 675, 59, 93, 25, "Date", "[Date]", "Arial", 11, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, True, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Check", 691, 162, 100, 26, "Amount", "[Amount]", "Arial", 11, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignCenter, True, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The long sample text is the widest check field, 600 across, so a spelled-out amount
            ' fits on one line.
            .AddField("Check", 48, 146, 600, 25, "Verbose Amount", "[One Hundred Five and 00/100 DOLLARS]", "Arial", 10, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

            ' Only "Body Duplicate" gets a real position and a square frame: x 25, y 756, 775
            ' wide, which lines up under the second header row. The remaining duplicate fields are
            ' placed at the origin (Pay To Stub at 0,1) and all use font size 8.
            .AddField("Duplicate", 25, 756, 775, 225, "Body Duplicate", "[Duplicate Body]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameStyle.DesignInvFrameSquare, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 400, 25, "Account Duplicate", "[Account]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 400, 25, "Pay To Duplicate", "[Pay To]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 1, 400, 25, "Pay To Stub Duplicate", "[Pay To Stub]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            ' The duplicate address keeps the three vbCrLf-separated lines but is 50 high rather
            ' than 75, matching the smaller size-8 font.
            .AddField("Duplicate", 0, 0, 400, 50, "Address Duplicate", "[John Doe]" & vbCrLf & "[999 Broadway]" & vbCrLf & "[City, State Zip]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 450, 25, "Memo Duplicate", "[Memo]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 100, 25, "Check Number Duplicate", "[Check Number]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 100, 25, "Check Number Stub Duplicate", "[Check # Stub]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 75, 25, "Date Duplicate", "[Date]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 100, 25, "Amount Duplicate", "[Amount]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
            .AddField("Duplicate", 0, 0, 600, 25, "Verbose Amount Duplicate", "[One Hundred Five and 00/100 DOLLARS]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)

        End With

    End Sub

End Class
