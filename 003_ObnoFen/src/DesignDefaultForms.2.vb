' Builds a default payables check layout on the design object passed in, adding controls in one
' fixed pass with a single branch. A square-framed body region is placed first, then caption
' labels if the design has no items, then nine body columns, then bound fields on the "Check"
' section, and finally a matching set of fields on the "Duplicate" section. Each call is a
' separate AddBody, AddLabel, AddColumn or AddField on DesignObj. The string passed as the section
' name ("Check", "Duplicate" or "Body") is what ties each control to its region, so those names
' must match across calls.
Imports System.Windows.Controls
Imports System.Windows
Imports Dart.PowerTCP.Mail


Partial Public Class DesignDefaultForms

    '##############
    'Checks
    '############


    Public Sub CreateDefaultPayablesCheck(ByRef DesignObj As clsDesignInvoice)

        '--- CREATE A BOUND FIELD IF THERE IS AN ITEM
        Dim HasItem As Boolean

        ' An ItemCount of zero is the only value that leaves HasItem False; any other count,
        ' including a negative one, counts as having items and skips the caption labels below.
        With DesignObj
            If .ItemCount = 0 Then HasItem = False Else HasItem = True
        End With

        'BODY CONTROLS
        With DesignObj
            ' The body region is created before any column is added, since every later AddColumn
            ' call targets it by the name "Body". The second numeric argument, 412, equals the
            ' caption row's top (388) plus its height (24), so the captions sit directly above the
            ' body.
            .AddBody("Check", "Body", 25, 412, 226, 1, "Arial", 9, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, True, False, 0)
        End With

        ' Captions are drawn only when the design has no items. A design that already has items
        ' gets the columns and fields below without these fourteen labels.
        If Not HasItem Then

            'COLUMN CAPTIONS
            With DesignObj
                ' First caption row at y 388, height 24. Its widths are 125, 156, 113, 100, 112,
                ' 94 and 75, matching the column widths added later in the same order. The x
                ' positions tile without gaps: 25+125=150, 150+156=306, 306+113=419, and so on up
                ' to 725+75=800. Changing a column width here means changing the matching
                ' AddColumn call and every x position after it.
                .AddLabel(25, 388, 125, 24, "Account", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(150, 388, 156, 24, "Memo", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(306, 388, 113, 24, "Amount", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignRight, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(419, 388, 100, 24, "Dept", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(519, 388, 112, 24, "Job", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(631, 388, 94, 24, "Job Class", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(725, 388, 75, 24, "Cost Type", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                ' Second caption row at y 731/732, height 25, with the same seven names. It ends
                ' at about y 756, where the duplicate body field starts. From the Job caption on,
                ' its x positions and widths differ slightly from the first row (512/119, 638/93,
                ' 731/72).
                .AddLabel(25, 732, 125, 25, "Account", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(150, 731, 156, 25, "Memo", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(306, 731, 113, 25, "Amount", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignRight, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(419, 731, 100, 25, "Dept", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(512, 731, 119, 25, "Job", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(638, 731, 93, 25, "Job Class", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With
            With DesignObj
                .AddLabel(731, 731, 72, 25, "Cost Type", "Arial", 9, True, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1)
            End With

        End If

        'COLUMNS HEADERS
        With DesignObj
            ' The seven columns passed True are the ones that also get captions. Their widths sum
            ' to 125+156+113+100+112+94+75 = 775, the same width given to the duplicate body field
            ' further down.
            .AddColumn("Body", "Account", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 125, True)
        End With
        With DesignObj
            .AddColumn("Body", "Memo", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 156, True)
        End With
        With DesignObj
            .AddColumn("Body", "Amount", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 113, True)
        End With
        With DesignObj
            .AddColumn("Body", "Dept", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 100, True)
        End With
        With DesignObj
            .AddColumn("Body", "Job", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 112, True)
        End With
        With DesignObj
            .AddColumn("Body", "Job Class", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 94, True)
        End With
        With DesignObj
            .AddColumn("Body", "Cost Type", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 75, True)
        End With
        With DesignObj
            ' Units and Date are added with False and get no caption label. The Amount and Units
            ' columns use right alignment; all the other columns use left alignment.
            .AddColumn("Body", "Units", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignRight, 44, False)
        End With
        With DesignObj
            .AddColumn("Body", "Date", ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, 50, False)
        End With

        'HEADER CONTROLS (BOUND FIELDS)
        'Account
        With DesignObj
            ' AddField arguments run as section, x, y, width, height, field name, sample text,
            ' font, size, and then style, colour, alignment and frame settings. Each bracketed
            ' sample text shows the data the field stands for in the designer. These check-section
            ' fields have real positions, unlike the duplicates at the end.
            .AddField("Check", 44, 531, 400, 25, "Account", "[Account]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'PayTo
        With DesignObj
            .AddField("Check", 38, 81, 400, 25, "Pay To", "[Pay To]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'PayTo Stub
        With DesignObj
            .AddField("Check", 25, 592, 400, 25, "Pay To Stub", "[Pay To Stub]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'PayTo Address
        With DesignObj
            ' The address sample is three lines joined with vbCrLf. Its height of 75 (three rows
            ' of 25) fits three lines at size 10. The duplicate copy uses height 50 at size 8.
            .AddField("Check", 78, 189, 400, 75, "Address", "[John Doe]" & vbCrLf & "[999 Broadway]" & vbCrLf & "[City, State Zip]", "Arial", 10, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Memo
        With DesignObj
            .AddField("Check", 48, 277, 450, 25, "Memo", "[Memo]", "Arial", 10, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Check Number
        With DesignObj
            .AddField("Check", 638, 19, 100, 25, "Check Number", "[Check Number]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Check Number Stub
        With DesignObj
            .AddField("Check", 694, 544, 100, 25, "Check Number Stub", "[Check # Stub]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Date
        With DesignObj
            ' Date and Amount are the only check fields that use centre alignment and size 11;
            ' both sit near the right edge (x 675 and 691).
            .AddField("Check", 675, 59, 93, 25, "Date", "[Date]", "Arial", 11, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Amount
        With DesignObj
            .AddField("Check", 691, 162, 100, 26, "Amount", "[Amount]", "Arial", 11, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignCenter, True, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Verbose Amount
        With DesignObj
            ' The spelled-out amount field is 600 wide to hold a long written sum. The sample text
            ' shows its expected format.
            .AddField("Check", 48, 146, 600, 25, "Verbose Amount", "[One Hundred Five and 00/100 DOLLARS]", "Arial", 10, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With

        'DUPLICATE BODY FIELDS
        With DesignObj
            ' A single square-framed field, 775 wide and 225 tall at (25, 756), stands in for the
            ' duplicated body. Its width matches the 775 total of the captioned columns, and its
            ' top matches the bottom of the second caption row.
            .AddField("Duplicate", 25, 756, 775, 225, "Body Duplicate", "[Duplicate Body]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, True, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, 1, 0, False, False)
        End With

        'HEADER CONTROLS (BOUND FIELDS)
        'Account
        With DesignObj
            ' The duplicate header fields repeat the check fields' names with " Duplicate" added
            ' and reuse the same bracketed sample texts. They are all placed at the section origin
            ' (0, 0), except Pay To Stub Duplicate at (0, 1), and all use size 8 with left
            ' alignment. Any position they need has to be set after this method runs.
            .AddField("Duplicate", 0, 0, 400, 25, "Account Duplicate", "[Account]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'PayTo
        With DesignObj
            .AddField("Duplicate", 0, 0, 400, 25, "Pay To Duplicate", "[Pay To]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'PayTo Stub
        With DesignObj
            .AddField("Duplicate", 0, 1, 400, 25, "Pay To Stub Duplicate", "[Pay To Stub]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'PayTo Address
        With DesignObj
            ' Unlike its check counterpart, this three-line address copy is only 50 tall and
            ' passes False where the check version passes True.
            .AddField("Duplicate", 0, 0, 400, 50, "Address Duplicate", "[John Doe]" & vbCrLf & "[999 Broadway]" & vbCrLf & "[City, State Zip]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Memo
        With DesignObj
            .AddField("Duplicate", 0, 0, 450, 25, "Memo Duplicate", "[Memo]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Check Number
        With DesignObj
            .AddField("Duplicate", 0, 0, 100, 25, "Check Number Duplicate", "[Check Number]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Check Number Stub
        With DesignObj
            .AddField("Duplicate", 0, 0, 100, 25, "Check Number Stub Duplicate", "[Check # Stub]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Date
        With DesignObj
            .AddField("Duplicate", 0, 0, 75, 25, "Date Duplicate", "[Date]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Amount
        With DesignObj
            .AddField("Duplicate", 0, 0, 100, 25, "Amount Duplicate", "[Amount]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With
        'Verbose Amount
        With DesignObj
            ' This is the last control added. No value is returned; all results are the state
            ' added to DesignObj through the calls above.
            .AddField("Duplicate", 0, 0, 600, 25, "Verbose Amount Duplicate", "[One Hundred Five and 00/100 DOLLARS]", "Arial", 8, False, False, False, 0, 0, 16777215, ObnoFen.modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, False, ObnoFen.modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone, 1, 0, False, False)
        End With

    End Sub

End Class
