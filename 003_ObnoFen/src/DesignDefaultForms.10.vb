' Lays out the default dispatch ticket on a clsDesignInvoice, working down the page. It places
' header fields with bracketed placeholder text, then four bodies (Techs, Equipment, Attached
' Parts, History), each with its columns. Caption labels are added only when the design was empty
' to begin with. Each body sits just under its caption label: TECHNICIANS starts at y 456 and is
' 19 high, so it ends at 475, where the Techs body starts.
Imports ObnoFen.modDesignInvoice
Imports ObnoFen.modDesignInvoice.DesignInvAlign
Imports ObnoFen.modDesignInvoice.DesignInvFrameStyle

Partial Public Class DesignDefaultForms

    ''' <summary>
    ''' Builds the default dispatch ticket on DesignObj: the company, the customer and location, the
    ''' call (received, priority, service requests, notes) and the Techs, Equipment, Attached Parts
    ''' and History bodies that PrintDispatchForm fills. Items already on the form are kept, so it
    ''' also adds what an older ticket lacks.
    ''' </summary>
    Public Sub CreateDefaultDispatch(ByRef DesignObj As clsDesignInvoice)

        ' This is read before any Add call, because the calls below raise ItemCount. It separates
        ' a fresh design from one that already holds items.
        Dim Exists As Boolean = DesignObj.ItemCount > 0

        With DesignObj
            ' The four numbers after the section name place the field as left, top, width and
            ' height. The fields form a left column at 25 and a right column at 425, and rows
            ' stack by top.
            .AddField("Dispatch", 25, 25, 300, 90, "Company Address", "[Company Name]" & vbNewLine & "[Address]" & vbNewLine _
                      & "[City, State Zip]" & vbNewLine & "[Phone: ###-###-####]", "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 600, 50, 175, 25, "Dispatch", "[Dispatch #]", "Arial", 10, True, False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 600, 90, 175, 25, "Current Date", "[Date]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 25, 140, 350, 75, "Billing Address", "[Customer]" & vbNewLine & "[Address]" & vbNewLine & "[City, State Zip]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 425, 140, 350, 75, "Shipping Address", "[Location]" & vbNewLine & "[Address]" & vbNewLine & "[City, State Zip]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 25, 222, 150, 20, "Customer Number", "[Customer #]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 425, 222, 175, 20, "Phone 1", "[Phone]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 600, 222, 175, 20, "Contact", "[Contact]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 25, 250, 120, 20, "Received Date", "[Received]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 150, 250, 100, 20, "Received Time", "[Time]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 260, 250, 130, 20, "Priority", "[Priority]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 400, 250, 200, 20, "Called in by", "[Called in by]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 600, 250, 175, 20, "Received By", "[Received by]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            ' Only the first service request line is bold.
            .AddField("Dispatch", 25, 280, 750, 20, "Service Request 1", "[Service Request 1]", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 25, 300, 750, 20, "Service Request 2", "[Service Request 2]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 25, 320, 750, 20, "Service Request 3", "[Service Request 3]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            .AddField("Dispatch", 25, 340, 750, 20, "Service Request 4", "[Service Request 4]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
            ' Notes is the one field with a square frame and a final True flag. It is 80 high, so
            ' it ends at 445, above the TECHNICIANS label at 456.
            .AddField("Dispatch", 25, 365, 750, 80, "Notes", "[Notes]", "Arial", 9, False, False, False, 0, 0, 16777215, DesignInvAlignLeft, True, DesignInvFrameSquare, 1, 0, False, True)

            ' Each body starts at x 25 and is 110 high, except History, which is 100 high. Techs
            ' runs from 475 to 585, and the next label sits at 596. Moving one body means moving
            ' the labels and bodies below it too.
            .AddBody("Dispatch", "Techs", 25, 475, 110, 1, "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvFrameSquare, True, True, 0)
            ' The Techs columns passed True add up to 750 (200+100+100+150+100+100), the width of
            ' the caption labels and full-width fields. The columns passed False are not part of
            ' that sum.
            .AddColumn("Techs", "Name", DesignInvAlignLeft, 200, True)
            .AddColumn("Techs", "Promised Date", DesignInvAlignLeft, 100, True)
            .AddColumn("Techs", "Promised Time", DesignInvAlignLeft, 100, True)
            .AddColumn("Techs", "Status", DesignInvAlignLeft, 150, True)
            .AddColumn("Techs", "Travel Hours", DesignInvAlignRight, 100, True)
            .AddColumn("Techs", "Work Hours", DesignInvAlignRight, 100, True)
            .AddColumn("Techs", "Dispatch Date", DesignInvAlignLeft, 100, False)
            .AddColumn("Techs", "Dispatch Time", DesignInvAlignLeft, 100, False)
            .AddColumn("Techs", "Time On", DesignInvAlignLeft, 100, False)
            .AddColumn("Techs", "Date Off", DesignInvAlignLeft, 100, False)
            .AddColumn("Techs", "Time Off", DesignInvAlignLeft, 100, False)
            .AddColumn("Techs", "Total Hours", DesignInvAlignRight, 100, False)

            .AddBody("Dispatch", "Equipment", 25, 615, 110, 1, "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvFrameSquare, True, True, 0)
            ' The Equipment columns passed True add up to 750 as well (100+150+150+150+100+100).
            .AddColumn("Equipment", "ID", DesignInvAlignLeft, 100, True)
            .AddColumn("Equipment", "Mfg", DesignInvAlignLeft, 150, True)
            .AddColumn("Equipment", "Model", DesignInvAlignLeft, 150, True)
            .AddColumn("Equipment", "Serial", DesignInvAlignLeft, 150, True)
            .AddColumn("Equipment", "Installed", DesignInvAlignLeft, 100, True)
            .AddColumn("Equipment", "Warranty", DesignInvAlignLeft, 100, True)
            .AddColumn("Equipment", "Type", DesignInvAlignLeft, 100, False)
            .AddColumn("Equipment", "Agreement", DesignInvAlignLeft, 100, False)
            .AddColumn("Equipment", "Equip Loc", DesignInvAlignLeft, 100, False)

            .AddBody("Dispatch", "Attached Parts", 25, 755, 110, 1, "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvFrameSquare, True, True, 0)
            ' All five part columns are passed True, and their widths add up to 750
            ' (75+150+375+75+75).
            .AddColumn("Attached Parts", "Quan", DesignInvAlignCenter, 75, True)
            .AddColumn("Attached Parts", "Part", DesignInvAlignLeft, 150, True)
            .AddColumn("Attached Parts", "Description", DesignInvAlignLeft, 375, True)
            .AddColumn("Attached Parts", "Warehouse", DesignInvAlignLeft, 75, True)
            .AddColumn("Attached Parts", "Price", DesignInvAlignRight, 75, True)

            .AddBody("Dispatch", "History", 25, 895, 100, 1, "Arial", 8, False, False, False, 0, 0, 16777215, DesignInvFrameSquare, True, True, 0)
            ' The History columns passed True add up to 750 (100+100+100+350+100). Employee is
            ' passed False.
            .AddColumn("History", "Date", DesignInvAlignLeft, 100, True)
            .AddColumn("History", "Invoice", DesignInvAlignLeft, 100, True)
            .AddColumn("History", "Code", DesignInvAlignLeft, 100, True)
            .AddColumn("History", "Description", DesignInvAlignLeft, 350, True)
            .AddColumn("History", "Inv Amount", DesignInvAlignRight, 100, True)
            .AddColumn("History", "Employee", DesignInvAlignLeft, 100, False)

            ' The captions go on a new form only; an older ticket keeps its own.
            If Not Exists Then
                ' The title spans x 475 to 775 at the same top, 25, as the company block on the
                ' left.
                .AddLabel(475, 25, 300, 20, "SERVICE TICKET", "Arial", 12, True, False, False, 0, 0, 16777215, DesignInvAlignCenter, DesignInvFrameNone, 1)
                ' Section captions are 750 wide and 19 high, each placed directly above its body.
                ' Their colour arguments differ from those the fields use.
                .AddLabel(25, 456, 750, 19, "TECHNICIANS", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(25, 596, 750, 19, "EQUIPMENT", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(25, 736, 750, 19, "PARTS", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
                .AddLabel(25, 876, 750, 19, "SERVICE HISTORY", "Arial", 9, True, False, False, 16777215, 0, 8421504, DesignInvAlignCenter, DesignInvFrameSquare, 1)
            End If
        End With

    End Sub

End Class
