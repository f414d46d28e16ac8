' Builds a default payroll check-stub layout by calling the design object's AddBody, AddLabel,
' AddColumn and AddField methods in a fixed sequence, each with hard-coded coordinates, sizes,
' fonts and colors. The header labels depend on the object's ItemCount: they are added only when
' it is zero. The body, the fourteen columns and every field are added on each call. Fields fall
' into three named groups, "Check", "Duplicate" and "Direct Deposit Accounts", and each one
' carries a bracketed placeholder text.
Imports SolveTia.UtilityFunctions
Imports ADODB
Imports C1.C1Excel
Imports C1.C1Report
Imports C1.Win
Imports TXTextControl
Imports ObnoFen.modDesignInvoice.DesignInvAlign
Imports ObnoFen.modDesignInvoice.DesignInvFrameStyle

Partial Public Class DesignDefaultForms
	''' <summary>
	''' Works only by appending elements to DesignObj and returns nothing. Nothing is removed from
	''' the design first, so what it ends up holding depends on what the caller passed in.
	''' </summary>
	Public Sub CreateDefaultPayrollCheckStub(ByRef DesignObj As clsDesignInvoice)
		' Read once, at the If below. It decides whether the header label block runs.
		Dim HashItems As Boolean
        
		With DesignObj
			' Check to see if the HashItems has more than 0 items
			If .ItemCount = 0 Then
				HashItems = False
			Else
				HashItems = True
			End If
			
			' Body
			.AddBody("Check", "Body", 25, 434, 200, 1, "Arial", 8, False, False, False, 0,0,16777215, DesignInvFrameNone, True, False, 0)
			
			' When ItemCount is nonzero, every label in this block is skipped, but the body,
			' columns and fields after End If are still added.
			If HashItems = False Then
				' Earning/Hrs/Rate/Pay/YTD
				.AddLabel(25, 414, 75, 19, "Earning", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignCenter, DesignInvFrameSquare, 1)
				' Each header cell starts where the previous one ends: 25+75=100, 100+38=138,
				' 138+62=200, 200+62=262, and 262+63=325, where the Taxes cell begins.
				.AddLabel(100, 414, 38, 19, "Hrs", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				' All header cells share y 414, height 19, bold size 8 and the same fill values.
				' Only x, width, text and alignment vary, with titles centered and numeric headers
				' right aligned.
				.AddLabel(138, 414, 62, 19, "Rate", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(200, 414, 62, 19, "Pay", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(262, 414, 63, 19, "YTD", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				
				' Tax Title/Amt/YTD
				.AddLabel(325, 414, 63, 19, "Taxes", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignCenter, DesignInvFrameSquare, 1)
				' Continues the chain: 325+63=388, and 388+50=438, where the tax YTD cell starts.
				.AddLabel(388, 414, 50, 19, "Amnt", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				' 438+56=494, which is the x of the Deduct cell that follows.
				.AddLabel(438, 414, 56, 19, "YTD", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				
				' Deduction/Amt/YTD
				.AddLabel(494, 414, 62, 19, "Deduct", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignCenter, DesignInvFrameSquare, 1)
				' 494+62=556 and 556+44=600, so the deduction cells end at 644, where the Add
				' group begins.
				.AddLabel(556, 414, 44, 19, "Amnt", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(600, 414, 44, 19, "YTD", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				
				' Addition/Amt/YTD
				.AddLabel(644, 414, 68, 19, "Add", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignCenter, DesignInvFrameSquare, 1)
				' 644+68=712 and 712+44=756.
				.AddLabel(712, 414, 44, 19, "Amnt", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				' The last cell ends at 756+44=800, so the header row spans x 25 to 800, a width
				' of 775. This matches the Body Duplicate field placed at x 25 with width 775.
				.AddLabel(756, 414, 44, 19, "YTD", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				
				' NET Label
				.AddLabel(15, 643, 50, 12, "Net", "Arial", 9, True, False, False, 0,13882323,13882323,DesignInvAlignCenter,DesignInvFrameNone,1)
				
				' Check Date
				.AddLabel(25, 394, 100, 18, "Check Date:", "Arial", 9, True, False, False, 0, 13882323, 13882323, DesignInvAlignCenter, DesignInvFrameNone, 1)
				' This second "Check Date:" label, at y 742, belongs to the lower copy of the
				' stub, which has its own header row at y 769.
				.AddLabel(40, 742, 87, 25, "Check Date:", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlignLeft, DesignInvFrameNone, 1)
				
				' Earning Hrs/Rate/Pay/YTD
				.AddLabel(25, 769, 75, 19, "Earning", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignCenter, DesignInvFrameSquare, 1)
				' The lower header row sits at y 769, which is 355 below the top row at 414. It
				' uses the same x positions and widths.
				.AddLabel(100, 769, 38, 19, "Hrs", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(138, 769, 62, 19, "Rate", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(200, 769, 62, 19, "Pay", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(262, 769, 63, 19, "YTD", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				
				' Tax Title/Amt
				.AddLabel(325, 769, 63, 19, "Taxes", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignCenter, DesignInvFrameSquare, 1)
				.AddLabel(388, 769, 50, 19, "Amnt", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				
				' These calls are not in left-to-right order. Each one still carries the same x
				' and width as its counterpart in the top row, so both rows line up at 14 cells
				' each.
				.AddLabel(756, 769, 44, 19, "YTD", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(494, 769, 62, 19, "Deduct", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignCenter, DesignInvFrameSquare, 1)
				.AddLabel(712, 769, 44, 19, "Amnt", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(600, 769, 44, 19, "YTD", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(644, 769, 68, 19, "Add", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignCenter, DesignInvFrameSquare, 1)
				.AddLabel(556, 769, 44, 19, "Amnt", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				.AddLabel(438, 769, 56, 19, "YTD", "Arial", 8, True, False, False, 0,13882323,13882323, DesignInvAlignRight, DesignInvFrameSquare, 1)
				
				' NET Label
				.AddLabel(25, 996, 56, 25, "Net", "Arial", 9, True, False, False, 0, 0, 16777215, DesignInvAlignLeft, DesignInvFrameNone, 1)
				
				' STUB Label
				.AddLabel(669, 94, 106, 31, "* STUB *", "Arial", 14, True, False, False, 0, 0, 16777215, DesignInvAlignLeft, DesignInvFrameNone, 1)
			End If
			
			' Add Columns
			.AddColumn("Body", "Earning", DesignInvAlignLeft, 75, True)
			' Columns are added in the same left-to-right order as the header labels. The earning
			' widths 75, 38, 62, 62, 63 equal the earning header widths one for one.
			.AddColumn("Body", "Earning Hours", DesignInvAlignLeft, 38, True)
			.AddColumn("Body", "Earning Rate", DesignInvAlignRight, 62, True)
			.AddColumn("Body", "Earning Pay", DesignInvAlignLeft, 62, True)
			.AddColumn("Body", "Earning YTD", DesignInvAlignLeft, 63, True)
			
			' Tax column widths are 62, 50, 56, against header cells of 63, 50, 56.
			.AddColumn("Body", "Tax", DesignInvAlignLeft, 62, True)
			.AddColumn("Body", "Tax Amount", DesignInvAlignLeft, 50, True)
			.AddColumn("Body", "Tax YTD", DesignInvAlignRight, 56, True)
			
			' Deduction widths are 63, 44, 44 and addition widths are 68, 44, 43. Across all
			' fourteen columns the total is 300+168+151+155=774.
			.AddColumn("Body", "Deduction", DesignInvAlignLeft, 63, True)
			.AddColumn("Body", "Deduction Amount", DesignInvAlignLeft, 44, True)
			.AddColumn("Body", "Deduction YTD", DesignInvAlignRight, 44, True)
			
			.AddColumn("Body", "Addition", DesignInvAlignLeft, 68, True)
			.AddColumn("Body", "Addition Amount", DesignInvAlignLeft, 44, True)
			.AddColumn("Body", "Addition YTD", DesignInvAlignRight, 43, True)
			
			' Items
			.AddField("Check", 25, 25, 400, 25, "Account", "[Account]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			' Every field placed at 0,0 passes False in the flag slot after alignment. Some
			' positioned fields also pass False, such as Account at 25,25 and Check Number at
			' 575,525.
			.AddField("Check", 0, 0, 400, 25, "Pay To", "[Pay To]", "Arial", 9, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			' Pay To Stub reuses the gray fill values and square frame of the header cells. At y
			' 375 with height 19, it ends at 394, exactly where the "Check Date:" label begins.
			.AddField("Check", 25, 375, 400, 19, "Pay To Stub", "[Pay To Stub]", "Arial", 9, False, False, False, 0,13882323,13882323, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameSquare, 1, 0, False, False)
			' The address sample is three bracketed lines joined with vbCrLf. Its height of 81 is
			' larger than the 25 used by the one-line fields.
			.AddField("Check", 73, 185, 400, 81, "Address", "[John Doe]" & vbCrLf & "[999 Broadway]" & vbCrLf & "[City, State Zip]", "Arial", 10, False, False, False, 0, 0,16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Check", 50, 278, 450, 25, "Memo", "[Memo]", "Arial", 10, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			' Memo Stub at y 395 shares a row with Date Stub and sits just below the "Check Date:"
			' label at 394.
			.AddField("Check", 244, 395, 400, 25, "Memo Stub", "[Memo Stub]", "Arial", 9, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			
			' Check Number and Check Number Stub both pass False in the flag slot, even though
			' they have nonzero positions.
			.AddField("Check", 575, 525, 100, 25, "Check Number", "[Check Number]", "Arial", 9, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Check", 700, 25, 100, 25, "Check Number Stub", "[Check # Stub]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			' Date and Amount are the only fields here set to size 11 and centered.
			.AddField("Check", 672, 62, 100, 26, "Date", "[Date]", "Arial", 11, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Check", 112, 395, 119, 25, "Date Stub", "[Date Stub]", "Arial", 9, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			
			.AddField("Check", 691, 161, 100, 26, "Amount", "[Amount]", "Arial", 11, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignCenter, True, DesignInvFrameNone, 1, 0, False, False)
			' This is the value for the "Net" label at 15,643 with width 50. That label ends at x
			' 65, just left of this field at x 72.
			.AddField("Check", 72, 642, 100, 25, "Net", "[Net]", "Arial", 9, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			' The sample text is a spelled-out amount. Its width of 600 is the widest among the
			' Check fields.
			.AddField("Check", 50, 144, 600, 25, "Verbose Amount", "[One Hundred Five and 00/100 DOLLARS]", "Arial", 10, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			
			' Like Pay To, this field sits at 0,0 with the flag set to False.
			.AddField("Check", 0, 0, 400, 25, "Social Security No", "[5555]", "Arial", 9, False, False, False, 0,0,16777215, DesignInvAlign.DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			' Body Duplicate
			.AddField("Duplicate", 25, 791, 775, 225, "Body Duplicate", "[Duplicate Body]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			
			' Check Duplicate
			.AddField("Duplicate", 0, 0, 400, 25, "Account Duplicate", "[Account]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			' Duplicate fields repeat the Check fields with " Duplicate" added to the name. Most
			' are placed at 0,0 with False; only the ones with coordinates pass True.
			.AddField("Duplicate", 0, 0, 400, 25, "Pay To Duplicate", "[Pay To]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			' At y 726 this stub header ends at 745. The memo and date stub duplicates start at
			' 747, and the lower header row at 769.
			.AddField("Duplicate", 25, 726, 400, 19, "Pay To Stub Duplicate", "[Pay To Stub]", "Arial", 9, False, False, False, 0,13882323,13882323, DesignInvAlignLeft, True, DesignInvFrameSquare, 1, 0, False, False)
			.AddField("Duplicate", 0, 0, 400, 50, "Address Duplicate", "[John Doe]" & vbCrLf & "[999 Broadway]" & vbCrLf & "[City, State Zip]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Duplicate", 0, 0, 450, 25, "Memo Duplicate", "[Memo]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			' The placeholder here is "[Memo]", not the "[Memo Stub]" used by the Check group's
			' Memo Stub.
			.AddField("Duplicate", 238, 747, 450, 24, "Memo Stub Duplicate", "[Memo]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			
			.AddField("Duplicate", 0, 0, 100, 25, "Check Number Duplicate", "[Check Number]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Duplicate", 0, 0, 100, 25, "Check Number Stub Duplicate", "[Check # Stub]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			.AddField("Duplicate", 0, 0, 75, 25, "Date Duplicate", "[Date]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			' Like the memo stub duplicate, this uses the plain "[Date]" placeholder rather than
			' "[Date Stub]".
			.AddField("Duplicate", 115, 747, 75, 25, "Date Stub Duplicate", "[Date]", "Arial", 9, False, False, False, 0,0,16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			
			.AddField("Duplicate", 0, 0, 100, 25, "Amount Duplicate", "[Amount]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			' Net Duplicate shows the "[Amount]" placeholder. It sits at y 1002, near the lower
			' "Net" label at 25,996.
			.AddField("Duplicate", 75, 1002, 100, 25, "Net Duplicate", "[Amount]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, True, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Duplicate", 0, 0, 600, 25, "Verbose Amount Duplicate", "[One Hundred Five and 00/100 DOLLARS]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			' Direct deposit fields come in six pairs, numbered 1 to 6. Each pair is a bank
			' account and an amount, and each field's name matches its bracketed text.
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "Bank Account 1", "[Bank Account 1]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "DD Amount 1", "[DD Amount 1]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			' Every direct deposit field shares the same 0,0 position, 100 by 50 size and False
			' flag. Only the number in the name and text changes.
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "Bank Account 2", "[Bank Account 2]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "DD Amount 2", "[DD Amount 2]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "Bank Account 3", "[Bank Account 3]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "DD Amount 3", "[DD Amount 3]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "Bank Account 4", "[Bank Account 4]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "DD Amount 4", "[DD Amount 4]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "Bank Account 5", "[Bank Account 5]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "DD Amount 5", "[DD Amount 5]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			
			' The sixth pair is the last one added, so the group holds twelve fields.
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "Bank Account 6", "[Bank Account 6]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
			.AddField("Direct Deposit Accounts", 0, 0, 100, 50, "DD Amount 6", "[DD Amount 6]", "Arial", 8, False, False, False, 0,0,16777215, DesignInvAlignLeft, False, DesignInvFrameNone, 1, 0, False, False)
		End With
	End Sub
	
End Class
