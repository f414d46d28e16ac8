' Sets up a report definition for the type held in m_ReportType. One Select Case branch passes
' Init a base SQL statement, display names, a layout file and SQL fragments that read as an ORDER
' BY list, a fixed WHERE condition and, for aggregate queries, a GROUP BY list. The branch then
' registers filter fields, optional named queries and alternative sort orders. Some branches also
' read the database while they configure, to list price books, name the open fiscal period or
' choose a layout from an inventory property. Last, the chosen sort order is looked up in Orders
' so that its layout replaces the default one. Option Strict Off lets late-bound recordset and
' property values go into string and Boolean parameters without explicit conversion.
Option Strict Off
Option Explicit On

Imports SolveTia.Models.ReportViewFilterModel
Imports SolveTia

Partial Public Class ReportGeneral
	Inherits ReportInterface
	
	''' <summary>
	''' When Reinit is True, no branch runs. Nothing is added or cleared, and only the closing loop
	''' that syncs the sort order to its layout executes. CustNo, LocNo and AgrmtNo are read only by
	''' the Agreement Reserve branch, which uses them as the default values of its customer,
	''' location and agreement filters. Every other branch ignores them. m_ReportType must already
	''' hold the wanted ReportsEnum value. A value that matches no Case leaves the definition
	''' untouched and goes straight to the sync loop.
	''' </summary>
	Public Overridable Sub InitializeForm(Optional ByVal Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
		' Only the three price-book branches use this variable. Each one opens it, reads it to the
		' end, closes it and sets it to Nothing before its Case ends, so no recordset is still
		' open when the method returns.
		Dim oRs As SolveTia.Recordset
		
		' customize report as needed
		If Not Reinit Then
			' Each branch follows the same pattern: Init first, then NewField filters, then any
			' NewQueryField/NewQuery groups and NewSort orders. The order of the last three varies
			' from branch to branch. A few branches compute a value before calling Init: a layout
			' name, a ledger helper, or an SQL string built in pieces.
			Select Case m_ReportType
				' Counts customers per sort code. The SELECT aggregates with Count, and the last
				' Init argument repeats [Sort] as the grouping column that the aggregate needs.
				Case ReportsEnum.CustomerSortCodeAnalysis
					' With [Sort] as the ordering, TOP 50 keeps the first fifty codes in code
					' order, not the fifty most frequent ones. Sorting by Count descending would
					' be needed for the latter.
					Init("SELECT TOP 50 [Sort], Count(Sort) As Count FROM CustSort", "Customer Sort Code Analysis", "rptCustSortCodeAnalysis.xml", "[Sort]", "Customer Sort Code Analysis", "", "[Sort]")
					' The filter names CustNo, a CustSort column that does not appear in the
					' select list. Filtering on it narrows which rows are counted, not which
					' columns are shown.
					NewField("CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					' [Sort] is bracketed the same way here as in the SELECT, the ordering and the
					' grouping, so all four mentions of the column read identically.
					NewField("[Sort]", "Sort Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Sort, True, 3, "")
					
				' Lists paging history joined to the sending technician's employee record. The
				' inner join on PageHist.Tech = EmpNo drops any page whose Tech has no matching
				' employee.
				Case ReportsEnum.TechEmailReport
					' [Date] and [Time] are renamed RecDate and RecTime for the layout. The
					' ordering still names the bracketed source columns, after EmpName and EmpNo,
					' so each technician's pages come out in time order.
					Init("SELECT [Date] AS RecDate, [Time] AS RecTime, PageHist.PagerNo, PageHist.ServiceNum, Message, [Return], EmpNo, EmpName, Email FROM PageHist INNER JOIN Employee ON PageHist.Tech = Employee.EmpNo", "Tech Email Report", "rptTechEmailReport.xml", "EmpName, EmpNo, [Date], [Time]", "Tech Email Report", "", "")
					' Filters on the EmpNo column in the select list. The four-character pattern
					' matches the four-character width given in the same call.
					NewField("EmpNo", "Technician", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4, "")
					' The date range targets the raw [Date] column, not its RecDate alias, because
					' a WHERE condition in SQL cannot see select-list aliases.
					NewField("[Date]", "Date Range", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					
				' Analyses dispatch complaints, with Summary and Detail variants chosen through
				' the sort list below.
				Case ReportsEnum.ServiceRequestAnalysis
					' Every join is INNER, so a complaint is counted only when its task code,
					' dispatch, location (matched on both CustNo and LocNo) and customer all
					' exist. This holds even though the summary selects no column from Location or
					' Customer.
					Init("SELECT Complaint, Task.[Desc] FROM (((DispComp INNER JOIN Task ON DispComp.[Complaint] = Task.[Task]) INNER JOIN Dispatch ON DispComp.[Dispatch] = Dispatch.[Dispatch]) INNER JOIN Location ON Dispatch.[CustNo] = Location.[CustNo] and Dispatch.[LocNo] = Location.[LocNo]) INNER JOIN Customer ON Dispatch.[CustNo] = Customer.[CustNo]", "Service Request Analysis", "rptServiceRequestAnalysis.xml", "Complaint", "Service Request Analysis", "", "")
					' Filters on DispComp.[Complaint] with the table prefix. Both the summary and
					' the detail SQL use the same FROM chain, so the prefix resolves in either.
					NewField("DispComp.[Complaint]", strServiceRequestStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Task, True, 7, "")
					' Relabels the sort picker as Type, because the two entries below switch
					' between a summary and a detail layout rather than only reordering rows.
					SortCaption = "Type"
					' The Summary entry repeats the Init SQL, ordering and layout exactly.
					' Choosing it reproduces the default definition.
					NewSort("Summary", "Complaint", "rptServiceRequestAnalysis.xml", "SELECT Complaint, Task.[Desc] FROM (((DispComp INNER JOIN Task ON DispComp.[Complaint] = Task.[Task]) INNER JOIN Dispatch ON DispComp.[Dispatch] = Dispatch.[Dispatch]) INNER JOIN Location ON Dispatch.[CustNo] = Location.[CustNo] and Dispatch.[LocNo] = Location.[LocNo]) INNER JOIN Customer ON Dispatch.[CustNo] = Customer.[CustNo]")
					' The Detail entry adds the dispatch number and customer names to the select
					' list and orders by dispatch within each complaint code. It uses a separate
					' detail layout file.
					NewSort("Detail", "Complaint, DispComp.Dispatch", "rptServiceRequestAnalysisDetail.xml", "SELECT Complaint, Task.[Desc], DispComp.Dispatch, Customer.LastName, Customer.FirstName FROM (((DispComp INNER JOIN Task ON DispComp.[Complaint] = Task.[Task]) INNER JOIN Dispatch ON DispComp.[Dispatch] = Dispatch.[Dispatch]) INNER JOIN Location ON Dispatch.[CustNo] = Location.[CustNo] and Dispatch.[LocNo] = Location.[LocNo]) INNER JOIN Customer ON Dispatch.[CustNo] = Customer.[CustNo]")
					
				' Agreement listing with recurring-schedule details. The LEFT JOINs to AgrRecur
				' and Task keep agreements that have no recurring schedule, and those rows carry
				' nulls in the schedule columns.
				Case ReportsEnum.ServiceAgreementReport
					' SortKey is simply ServAgr.CustNo under another name. NextDateTime joins the
					' NextDate and TimeOfDay text with a space and casts the result to DateTime.
					' Under SQL Server's default null handling, a null in either part makes
					' NextDateTime null. The ordering places the next posting time last, so one
					' agreement's schedule rows appear in date order.
					Init("SELECT ServAgr.CustNo as SortKey, ServAgr.AgrmtNo, AgrmtType, [Dept], Salesman, Tech, ContrAmt, OrigContr, RenewDate, ExpireDate, ServAgr.CustNo, ServAgr.LocNo, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip, Location.Phone1, Location.Phone2, [Zone], Location.Phone3, Location.Phone4, Location.Phone5, Location.Phone6, Location.Contact, Location.Contact2, Location.Contact3, Location.Contact4, Location.Contact5, Location.Contact6, LastName, FirstName, UsageLbl, MaxUsage, UsagePer, UsageYTD, LocName, AgrRecur.NextDate, AgrRecur.Task, AgrRecur.RecurDesc, Task.[Desc] AS TaskDesc, CAST((NextDate + ' ' + TimeOfDay) AS DateTime) AS [NextDateTime] FROM (((ServAgr LEFT JOIN AgrRecur ON ServAgr.RecurSchedID = AgrRecur.TransID ) INNER JOIN Location ON ServAgr.CustNo = Location.CustNo AND ServAgr.LocNo = Location.LocNo) INNER JOIN Customer ON Location.CustNo = Customer.CustNo) LEFT JOIN Task ON AgrRecur.Task = Task.Task", "Service Agreement Report", "rptServiceAgreementReport.xml", "ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo, [NextDateTime]", "Service Agreement Report", "", "")
					' The customer filter names Customer.CustNo. That is the same value as
					' ServAgr.CustNo through the inner join on Location and Customer.
					NewField("Customer.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					NewField("[Zone]", "Zone", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, "")
					NewField("Location.Zip", "Zip Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					' The location filter uses a five-character pattern. It names Location.LocNo,
					' which equals ServAgr.LocNo under the join condition.
					NewField("Location.LocNo", strLocationStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, "")
					NewField("ExpireDate", strAgrExpDateStr, FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					' Filters on the next posting date from AgrRecur. An agreement with no
					' recurring schedule has a null NextDate there.
					NewField("AgrRecur.NextDate", "Next Post Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("AgrRecur.Task", "Tasking Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Task, False, 7, "")
					NewField("AgrmtType", strAgrTypeStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "")
					' The Inactive flag's default value is "No". The same default is given to
					' every SAInactive filter in this method, except the Agreement Reserve branch,
					' which gives none.
					NewField("ServAgr.SAInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					' This sort passes Nothing as the layout and an empty SQL, so the report keeps
					' Init's layout and statement. The fifth argument holds the full ordering,
					' which extends the customer key down to the posting time.
					NewSort("Customer Num", "Customer.CustNo", Nothing, "", "ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo, AgrRecur.NextDate, [NextDateTime]")
					' The Name order puts LastName ahead of the same tail used by the Customer Num
					' order. Customers with the same last name therefore stay grouped by number,
					' location and agreement.
					NewSort("Name", "LastName+Customer.CustNo", Nothing, "", "LastName, ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo, AgrRecur.NextDate, [NextDateTime]")
				' Buckets agreements by which date falls in the chosen range. The bracketed
				' TOKENFROM and TOKENTO markers are not SQL; they stand in the text as written.
				' The TO marker carries 11:59 PM, so the end date covers its whole day.
				Case ReportsEnum.AgreementRenewalRate
					' [Report Section] takes the first matching WHEN. Section 0 means the original
					' contract date is in range, section 1 means the renewal date is, and section
					' 2 is everything else. For example, an agreement that both started and
					' renewed in range lands in 0. One that only expires in range fails both tests
					' and lands in 2, and the WHERE text still admits it through its third clause.
					' Ordering by the section keeps the three groups together.
					Init("SELECT ServAgr.AgrmtNo, Customer.FullName, Location.LocName, ServAgr.CustNo, ServAgr.LocNo, ServAgr.OrigContr, ServAgr.AgrmtType, ServAgr.ContrAmt, ServAgr.RenewDate, ServAgr.ExpireDate, [Report Section] = CASE WHEN OrigContr >= [TOKENFROM:Date:] and OrigContr <= [TOKENTO:Date: 11:59 PM] THEN 0 WHEN RenewDate >= [TOKENFROM:Date:] and RenewDate <= [TOKENTO:Date: 11:59 PM] THEN 1 ELSE 2 END FROM ServAgr INNER JOIN Customer ON ServAgr.CustNo = Customer.CustNo INNER JOIN Location ON ServAgr.CustNo = Location.CustNo and ServAgr.LocNo = Location.LocNo", "Agreement Renewal Rate", "rptAgreementRenewalRate.xml", "[Report Section], Customer.FullName, Location.LocName", "Agreement Renewal Rate", "((OrigContr >= [TOKENFROM:Date:] and OrigContr <= [TOKENTO:Date: 11:59 PM]) or (RenewDate >= [TOKENFROM:Date:] and RenewDate <= [TOKENTO:Date: 11:59 PM]) or (ExpireDate >= [TOKENFROM:Date:] and ExpireDate <= [TOKENTO:Date: 11:59 PM]))", "")
					' Nameless date range with width 0 and a trailing True. The Date caption
					' matches the Date named inside every TOKENFROM and TOKENTO marker of this
					' branch's SQL.
					NewField("", "Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 0, "", True)
					
				' Agreement cost-per-click data. There is one row per invoice ledger line of each
				' agreement invoice, and the INNER JOIN to SalesLed drops invoices with no lines.
				Case ReportsEnum.CostperClickReport
					' Equip is LEFT JOINed on customer, location and agreement. The fixed
					' condition keeps rows where no equipment matched (Master is null) or where
					' Master is -1. When several equipment rows match one sale, every ledger line
					' repeats once per equipment row.
					Init("SELECT Sales.CustNo, Sales.LocNo, Sales.AgrmtNo, EPA, LaborCost, MatCost, OtherCost, Equip.ID, Mfg, Model, LastName, FirstName, Sales.InvDate, Sales.Invoice, SalesLed.Prod AS [Code], SalesLed.[Count] FROM ((((Sales INNER JOIN ServAgr ON Sales.CustNo = ServAgr.CustNo and Sales.LocNo = ServAgr.LocNo and Sales.AgrmtNo = ServAgr.AgrmtNo) INNER JOIN Customer ON Sales.CustNo = Customer.CustNo) INNER JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo) LEFT JOIN Equip ON Sales.CustNo = Equip.CustNo and Sales.LocNo = Equip.LocNo and Sales.AgrmtNo = Equip.SerAgrNo) INNER JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice", "Cost Per Click Report", "rptAgreementCostPerClick.xml", "Customer.LastName", "Cost Per Click", "(Equip.Master is null or Equip.Master = -1)", "")
					NewField("Customer.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					' The expiration filter reads ServAgr.ExpireDate through the inner join. Only
					' sales tied to an existing agreement reach this report.
					NewField("ExpireDate", strAgrExpDateStr, FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("AgrmtType", strAgrTypeStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "")
					NewField("ServAgr.SAInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					' Equipment ID is a column of the LEFT JOINed Equip table, so sales without
					' equipment have a null ID.
					NewField("Equip.ID", "Equipment ID", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 0, "")
					' Set after all filter fields. The value names the SalesLed table in brackets,
					' the same way the SQL brackets reserved names.
					DisableFilters = "[SalesLed]"
				' Agreement-level income against cost. Every join is LEFT, so agreements with no
				' sales, customer or location still appear, with nulls in those columns.
				Case ReportsEnum.AgreementProfitabilityReport
					' An agreement with several sales produces one row per sale, each repeating
					' the agreement's contract figures. Ordering by customer, location and
					' agreement keeps those rows adjacent.
					Init("SELECT ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo, LocName, AgrmtType, ServAgr.JobNumber, OrigContr, RenewDate, ExpireDate, ContrAmt, EstCost, LaborCost, MatCost, OtherCost, InvAmount FROM ((ServAgr LEFT JOIN Customer ON ServAgr.CustNo = Customer.CustNo) LEFT JOIN Location ON ServAgr.CustNo = Location.CustNo and ServAgr.LocNo = Location.LocNo) LEFT JOIN Sales ON ServAgr.CustNo = Sales.CustNo and ServAgr.LocNo = Sales.LocNo and ServAgr.AgrmtNo = Sales.AgrmtNo", "Agreement Profitability Report", "rptAgreementProfitability.xml", "ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo", "Agreement Profitability Report", "", "")
					NewField("ServAgr.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					' LastName comes from the LEFT JOINed Customer table and is null for an
					' agreement whose customer record is missing.
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					NewField("ExpireDate", strAgrExpDateStr, FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("AgrmtType", strAgrTypeStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "")
					NewField("ServAgr.SAInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
				' Monthly contract value from the agreement invoice schedule. The INNER JOIN to
				' AgrInvoice keeps only agreements with at least one scheduled invoice row, and
				' each such row yields one output row.
				Case ReportsEnum.ContractValueReportMonthly
					Init("SELECT AgrInvoice.Amount, ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo, AgrmtType, Dept, ContrAmt, OrigContr, RenewDate, ExpireDate, LastName, FirstName, LocName FROM ((ServAgr INNER JOIN Customer ON ServAgr.CustNo = Customer.CustNo) INNER JOIN AgrInvoice ON ServAgr.CustNo = AgrInvoice.CustNo and ServAgr.LocNo = AgrInvoice.LocNo and ServAgr.AgrmtNo = AgrInvoice.AgrmtNo) INNER JOIN Location ON ServAgr.CustNo = Location.CustNo and ServAgr.LocNo = Location.LocNo", "Contract Value Report - Monthly", "rptAgreementContractValue.xml", "LastName, ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo", "Contract Value Report", "", "")
					' Opens a named-query group captioned Month. The NewQuery calls that follow
					' belong to this group until another NewQueryField starts a new one.
					NewQueryField("Month")
					' [Month] is not in the select list; the conditions read it from the joined
					' tables. All accepts any month above zero, so rows with Month 0 or null stay
					' out even under All.
					NewQuery("All", "([Month] > 0)")
					' Each month maps to its number. Picking March, for example, contributes
					' ([Month] = 3), and the captions must stay aligned with 1 through 12 in this
					' order.
					NewQuery("January", "([Month] = 1)")
					NewQuery("February", "([Month] = 2)")
					NewQuery("March", "([Month] = 3)")
					NewQuery("April", "([Month] = 4)")
					NewQuery("May", "([Month] = 5)")
					NewQuery("June", "([Month] = 6)")
					NewQuery("July", "([Month] = 7)")
					NewQuery("August", "([Month] = 8)")
					NewQuery("September", "([Month] = 9)")
					NewQuery("October", "([Month] = 10)")
					NewQuery("November", "([Month] = 11)")
					NewQuery("December", "([Month] = 12)")
					' These six filters repeat those of the Agreement Profitability branch, but
					' here they act on the AgrInvoice-joined rows.
					NewField("ServAgr.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					NewField("ExpireDate", strAgrExpDateStr, FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("AgrmtType", strAgrTypeStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "")
					NewField("ServAgr.SAInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					
				' Daily route sheet per technician. Every join is INNER, so a row needs a
				' customer, location, schedule, technician employee, matching agreement task and
				' task description.
				Case ReportsEnum.TechnicianDailySchedule
					' AgrTask is joined to the schedule on MasterTask = AgrS.Task, which fans one
					' scheduled master task out to its task rows. The fixed condition keeps only
					' agreements whose SchType is 9. The ordering groups rows by technician, then
					' schedule period, then task counter.
					Init("SELECT Tech, EmpName, SA.CustNo, SA.LocNo, Customer.LastName, Customer.FirstName, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip, Location.Contact, Location.Contact2, Location.Contact3, Location.Contact4, Location.Contact5, Location.Contact6, Location.Phone1, Location.Phone2, Location.Phone3, Location.Phone4, Location.Phone5, Location.Phone6, SA.AgrmtNo, AgrS.Period, AgrS.DayDisp, Task.[Desc], AgrTask.[Level], AgrTask.[LongDesc], AgrTask.[Counter], AgrTask.Task, AgrTask.[Time], TaskNo, Street, StreetNum, LocName FROM (((((ServAgr AS SA INNER JOIN Customer ON SA.CustNo = Customer.CustNo) INNER JOIN Location ON SA.CustNo = Location.CustNo AND SA.LocNo = Location.LocNo) INNER JOIN AgrSched AS AgrS ON SA.CustNo = AgrS.CustNo AND SA.LocNo = AgrS.LocNo AND SA.AgrmtNo = AgrS.AgrmtNo) INNER JOIN Employee ON SA.Tech = Employee.EmpNo) INNER JOIN AgrTask ON AgrS.CustNo = AgrTask.CustNo and AgrS.LocNo = AgrTask.LocNo and AgrS.AgrmtNo = AgrTask.AgrmtNo and AgrS.Task = AgrTask.MasterTask) INNER JOIN Task ON AgrTask.Task = Task.Task", "Technician Daily Schedule", "rptAgreementTechnicianDailySchedule.xml", "Tech, AgrS.Period, AgrTask.[Counter]", "Technician Daily Schedule", "SA.SchType = 9", "")
					' Technician filter on the SA.Tech column, with a four-character employee
					' pattern.
					NewField("Tech", "Technician", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4, "")
					' DayDisp is filtered as plain three-character text, so a value must match the
					' stored abbreviation, such as MON.
					NewField("DayDisp", "Day (MON,TUE...)", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "")
					' The Inactive filter names the SA alias because ServAgr is aliased in this
					' FROM clause. Writing ServAgr.SAInactive here would not resolve.
					NewField("SA.SAInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					
				' Usage meters for each agreement. There are two meters (UsageLbl and UsageLbl2),
				' each with twelve period counts and twelve period amounts.
				Case ReportsEnum.AgreementUsage
					' SAUseBal is LEFT JOINed on customer, location, agreement and BegDate =
					' DateBegin. Only the balance row for the agreement's current begin date
					' attaches; without one, every usage column is null. Location and Customer are
					' also LEFT JOINed, so agreements missing either still appear.
					Init("SELECT ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo, UsageLbl, MaxUsage, UsagePer, OverCost, UsageYTD, UsagePer1, UsagePer2, UsagePer3, UsagePer4, UsagePer5, UsagePer6, UsagePer7, UsagePer8, UsagePer9, UsagePer10, UsagePer11, UsagePer12, UsageAmt1, UsageAmt2, UsageAmt3, UsageAmt4, UsageAmt5, UsageAmt6, UsageAmt7, UsageAmt8, UsageAmt9, UsageAmt10, UsageAmt11, UsageAmt12, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip, LastName, FirstName, OpenBal, AgrmtType, ContrAmt, OrigContr, RenewDate, ExpireDate, Salesman, LocName, UsageLbl2, MaxUsage2, OverCost2, UsageYTD2, Usage2Per1, Usage2Per2, Usage2Per3, Usage2Per4, Usage2Per5, Usage2Per6, Usage2Per7, Usage2Per8, Usage2Per9, Usage2Per10, Usage2Per11, Usage2Per12, Usage2Amt1, Usage2Amt2, Usage2Amt3, Usage2Amt4, Usage2Amt5, Usage2Amt6, Usage2Amt7, Usage2Amt8, Usage2Amt9, Usage2Amt10, Usage2Amt11, Usage2Amt12, OpenBal2 FROM ((ServAgr LEFT JOIN Location ON ServAgr.CustNo = Location.CustNo AND ServAgr.LocNo = Location.LocNo) LEFT JOIN Customer ON ServAgr.CustNo = Customer.CustNo) LEFT JOIN SAUseBal ON ServAgr.CustNo = SAUseBal.CustNo AND ServAgr.LocNo = SAUseBal.LocNo AND ServAgr.AgrmtNo = SAUseBal.AgrmtNo AND ServAgr.BegDate = SAUseBal.DateBegin", "Agreement Usage", "rptAgreementUsage.xml", "LastName, ServAgr.AgrmtNo", "Agreement Usage", "", "")
					NewField("ServAgr.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					' The location filter names ServAgr.LocNo, which is the base table's column,
					' because Location may be absent under the LEFT JOIN.
					NewField("ServAgr.LocNo", strLocationStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, "")
					' Filters on the agreement begin date, which is the same column used to pick
					' the SAUseBal row.
					NewField("BegDate", "Begin Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("ExpireDate", strAgrExpDateStr, FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("AgrmtType", strAgrTypeStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "")
					NewField("Salesman", "Sales Person", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4, "")
					NewField("ServAgr.SAInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					
				' Equipment with its service history. 'SORT' is a constant SortKey, identical on
				' every row.
				Case ReportsEnum.EquipmentReportWithHistory
					' EquipAtt links equipment to invoices through Equip.[Counter] =
					' EquipAtt.[Count], and History and HistLed follow through LEFT JOINs. There
					' is one row per history ledger line, and equipment with no history still
					' appears once with null history columns. Location and Customer are INNER, so
					' equipment at an unknown location is dropped.
					Init("SELECT 'SORT' as SortKey, Equip.CustNo, Equip.LocNo, Equip.Mfg, Equip.Model, Equip.Serial, Equip.[Notes], Equip.[Code],  Equip.EqType, Location.Add1 as LocAdd1, Location.Add2 as LocAdd2, Location.City as LocCity, Location.State as LocState, Location.Zip as LocZip, Customer.LastName, Customer.FirstName, Customer.Add1, Customer.Add2, Customer.City, Customer.State, Customer.Zip, Install, Warranty, SerAgrNo, History.[Invoice], History.[Date] AS HistDate, HistLed.[Code] AS HistCode, HistLed.[Desc], HistLed.[EPA], HistLed.[Reference], Equip.[Counter], HistLed.[Counter] AS HistCount, LocName, Equip.[ID], EquipAtt.Dispatch FROM ((((Equip INNER JOIN Location ON Equip.CustNo = Location.CustNo AND Equip.LocNo = Location.LocNo) INNER JOIN Customer ON Location.CustNo = Customer.CustNo) LEFT JOIN EquipAtt ON Equip.[Counter] = EquipAtt.[Count]) LEFT JOIN History ON EquipAtt.[Invoice] = History.[Invoice]) LEFT JOIN HistLed ON History.[CustNo] = HistLed.[CustNo] AND History.[LocNo] = HistLed.[LocNo] AND History.[Invoice] = HistLed.[Invoice]", "Equipment Report With History", "rptEquipmentHistory.xml", "LastName, Equip.CustNo", "Equipment Report With History", "", "")
					NewField("Equip.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					' Manufacturer filter with its own lookup search type. Its caption comes from
					' strMfgStr.
					NewField("Mfg", strMfgStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Manufacturer, False, 10, "")
					NewField("Model", "Model", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 20, "")
					NewField("EqType", "Type", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.EquipmentType, False, 15, "")
					
					' Serial number filter, 16 characters wide.
					NewField("Serial", "Serial Number", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 16, "")
					NewField("Install", "Installation Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("Warranty", "Warranty Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					' Agreement number filter on SerAgrNo, Equip's link to a service agreement.
					NewField("SerAgrNo", strAgrNumStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 7, "")
					
					' EquipLoc and SortCode are filterable even though neither is in the select
					' list.
					NewField("EquipLoc", "Equipment Loc", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 10, "")
					
					NewField("SortCode", "Sort Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "")
					' The Name order adds History.Invoice at the end so that, within one piece of
					' equipment, history lines come out grouped by invoice.
					NewSort("Name", "LastName+Customer.CustNo", Nothing, "", "LastName, Equip.CustNo, Equip.LocNo, Equip.[Counter], History.Invoice")
					' Same tail as the Name order, without LastName in front.
					NewSort("Customer Num", "Customer.CustNo", Nothing, "", "Equip.CustNo, Equip.LocNo, Equip.[Counter], History.Invoice")
					
				' Service history by invoice line. HistLed joins History on customer, location,
				' invoice and [Date] together, so a ledger line whose date differs from its
				' invoice header's date is dropped.
				Case ReportsEnum.HistoryReport
					' Ordering by customer, location, date, invoice and [Counter] lists each
					' invoice's lines in entry order. History.[Date] is renamed HistoryDate for
					' the layout.
					Init("SELECT 'SORT' as SortKey, HistLed.CustNo, HistLed.LocNo, HistLed.Invoice, [Counter], [Code], [Desc], EPA, Reference, History.[Date] AS HistoryDate, EmpNo, InvoiceAmt, Location.Add1, Location.Add2, LastName, FirstName, LocName FROM ((HistLed INNER JOIN History ON HistLed.CustNo = History.CustNo AND HistLed.LocNo = History.LocNo AND HistLed.Invoice = History.Invoice AND HistLed.[Date] = History.[Date]) INNER JOIN Location ON History.CustNo = Location.CustNo AND History.LocNo = Location.LocNo) INNER JOIN Customer ON Location.CustNo = Customer.CustNo", "History Report", "rptSalesHistory.xml", "Customer.CustNo, Location.LocNo, HistLed.[Date], HistLed.Invoice, HistLed.[Counter]", "Service History", "", "")
					NewField("HistLed.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					' [Zone] is filterable here but not selected. It resolves from one of the
					' joined tables.
					NewField("[Zone]", "Zone", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, "")
					NewField("Location.Zip", "Zip Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("Location.LocNo", strLocationStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, "")
					' The date filter names History.[Date] explicitly because both HistLed and
					' History have a [Date] column.
					NewField("History.[Date]", "Date Serviced", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					' History code filter, three characters wide, with its caption from
					' strHistTypeStr.
					NewField("[Code]", strHistTypeStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.HistoryCode, False, 3, "")
					NewField("[Reference]", "History Ref", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 20, "")
					NewField("EmpNo", "Employee", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4, "")
					' Department filter with a two-character pattern. [Dept] is not in the select
					' list.
					NewField("[Dept]", "Department", FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, False, 2, "")
					NewField("History.[Sort]", "Special Sort", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 20, "")
					NewField("AgrmtNo", "Agreement", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 7, "")
					' The Name order ends with HistLed.[Counter], matching the default ordering's
					' tail, so line order within an invoice holds under either sort.
					NewSort("Name", "LastName+Customer.CustNo", Nothing, "", "LastName, Customer.CustNo, Location.LocNo, HistLed.[Date], HistLed.Invoice, HistLed.[Counter]")
					NewSort("Customer Num", "Customer.CustNo", Nothing, "", "Customer.CustNo, Location.LocNo, HistLed.[Date], HistLed.Invoice, HistLed.[Counter]")
				' Same base as the History Report, with Cost added and a separate layout.
				' [Counter] appears twice in the select list.
				Case ReportsEnum.HistoryReportWithCost
					Init("SELECT 'SORT' as SortKey, HistLed.CustNo, HistLed.LocNo, HistLed.Invoice, [Counter], [Code], [Desc], EPA, Reference, History.[Date] AS HistoryDate, EmpNo, InvoiceAmt, Location.Add1, Location.Add2, LastName, FirstName, Cost, [Counter], LocName FROM ((HistLed INNER JOIN History ON HistLed.CustNo = History.CustNo AND HistLed.LocNo = History.LocNo AND HistLed.Invoice = History.Invoice AND HistLed.[Date] = History.[Date]) INNER JOIN Location ON History.CustNo = Location.CustNo AND History.LocNo = Location.LocNo) INNER JOIN Customer ON Location.CustNo = Customer.CustNo", "History Report With Cost", "rptSalesHistoryWithCost.xml", "Customer.CustNo, Location.LocNo, HistLed.[Date], HistLed.Invoice, HistLed.[Counter]", "Service History With Cost", "", "")
					NewField("HistLed.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					NewField("[Zone]", "Zone", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, "")
					NewField("Location.Zip", "Zip Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("Location.LocNo", strLocationStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, "")
					NewField("History.[Date]", "Date Serviced", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("[Code]", strHistTypeStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.HistoryCode, False, 3, "")
					NewField("[Reference]", "History Ref", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 20, "")
					NewField("EmpNo", "Employee", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4, "")
					NewField("[Dept]", "Department", FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, False, 2, "")
					NewField("History.[Sort]", "Special Sort", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 20, "")
					NewField("AgrmtNo", "Agreement", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 7, "")
					' These two orders stop at HistLed.Invoice without [Counter], unlike the
					' History Report's orders. Within one invoice, line order is not fixed by
					' them.
					NewSort("Name", "LastName+Customer.CustNo", Nothing, "", "LastName, Customer.CustNo, Location.LocNo, HistLed.[Date], HistLed.Invoice")
					NewSort("Customer Num", "Customer.CustNo", Nothing, "", "Customer.CustNo, Location.LocNo, HistLed.[Date], HistLed.Invoice")
					
				' Parts and usage recorded in service history. The fixed condition keeps only
				' lines whose EPA is not zero.
				Case ReportsEnum.UsageReport
					' Inven is LEFT JOINed on [Code] = [Part] only to supply a description.
					' History codes that are not inventory parts stay in the report with a null
					' description. Ordering by code then date groups usage per item.
					Init("SELECT HistLed.Invoice, [Code], Inven.[Desc], EPA, HistLed.[Date] AS HistoryDate, History.CustNo, History.LocNo, LastName, FirstName, LocName FROM ((HistLed INNER JOIN History ON HistLed.CustNo = History.CustNo AND HistLed.LocNo = History.LocNo AND HistLed.Invoice = History.Invoice AND HistLed.[Date] = History.[Date]) INNER JOIN Location ON History.CustNo = Location.CustNo AND History.LocNo = Location.LocNo) INNER JOIN Customer ON Location.CustNo = Customer.CustNo LEFT JOIN Inven ON HistLed.[Code] = Inven.[Part]", "Usage Report", "rptSalesUsage.xml", "[Code], HistLed.[Date]", "Usage Report", "EPA <> 0", "")
					NewField("Customer.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					NewField("[Zone]", "Zone", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, "")
					NewField("Location.Zip", "Zip Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("Location.LocNo", strLocationStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, "")
					' Filters on HistLed.Date, the same column renamed HistoryDate in the select
					' list.
					NewField("HistLed.Date", "Date Serviced", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("[Code]", strHistTypeStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.HistoryCode, False, 3, "")
					NewField("[Reference]", "History Ref", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 20, "")
					NewField("EmpNo", "Employee", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4, "")
					NewField("Dept", "Department", FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, False, 2, "")
					NewField("History.[Sort]", "Special Sort", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 20, "")
					NewField("AgrmtNo", "Agreement", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 7, "")
				' Per-technician sales lines. The chain starts from SalesEmp, so each credited
				' employee gets a copy of every line on the invoice.
				Case ReportsEnum.TechnicianSalesAnalysis
					' QuanCost is the quantity times the unit cost. Tax is the sum of the six
					' tax-rate columns from TaxCodes. The joins are LEFT, but the fixed condition
					' tests Sales.InvType and SalesLed.Prod, and a null fails <>, so rows without
					' an invoice or ledger line drop out. Quotes and SUB lines are excluded.
					Init("SELECT Credit, Emp, LabAmt, SalesEmp.Overhead, Sales.Dept, InvDate, EmpName, SalesLed.[Count] AS SalesCount, Quan, Cost, (Quan*Cost) AS QuanCost, Amount, PType, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, Sales, Labor, Mat, Other FROM ((((SalesEmp LEFT JOIN Sales ON SalesEmp.Invoice = Sales.Invoice) LEFT JOIN Employee ON SalesEmp.Emp = Employee.EmpNo) LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice AND SalesLed.[Count] = SalesFRP.[Count]", "Technician Sales Analysis", "rptTechnicianAnalysis.xml", "SalesEmp.Emp, Sales.Dept", "Technician Sales Analysis", "(Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB')", "")
					' Technician filter on SalesEmp.Emp. The ordering groups rows by this
					' employee, then by department.
					NewField("SalesEmp.Emp", "Technician", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					NewField("Sales.InvDate", "Invoice Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' On Hold defaults to "No", as in the other invoice-based reports here.
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
				' Lists quotes only, through the fixed condition InvType = 'Quote'.
				Case ReportsEnum.QuoteList
					Init("SELECT Sales.Invoice, Sales.CustNo, InvDate, InvAmount, LastName, FirstName, BillAmount, JobNumber, QuoteStatus, Sales.Modified FROM Sales INNER JOIN Customer ON Sales.CustNo = Customer.CustNo", "Quote List", "rptQuoteList.xml", "Sales.QuoteStatus, Sales.Invoice", "Quote List", "InvType = 'Quote'", "")
					' Status filters the numeric QuoteStatus through a number lookup list.
					NewField("Sales.QuoteStatus", "Status", FieldTypeEnum.NumberLookupList, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("Customer.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7)
					NewField("Modified", "Modified Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.BillCompl", "Completely Billed", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 2, "No")
					' Job filter 41 characters wide, using the job search type.
					NewField("Sales.JobNumber", "Job Number", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Job, True, 41)
					NewField("InvDate", "Quote Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' Reason Rejected filters ReasonLostID through a reason list, 60 wide. The
					' same field appears in the Rejected Quote Analysis.
					NewField("ReasonLostID", "Reason Rejected", FieldTypeEnum.ReasonLostList, "", Models.ViewStructure.eSearchType.NoSearch, False, 60)
					' Every order here starts with Sales.QuoteStatus, so quotes stay grouped by
					' status and the second key only orders within a status.
					NewSort("Modified Date", "Sales.QuoteStatus, Sales.Modified", "rptQuoteList.xml", "SELECT Sales.Invoice, Sales.CustNo, InvDate, InvAmount, LastName, FirstName, BillAmount, JobNumber, QuoteStatus, Sales.Modified FROM Sales INNER JOIN Customer ON Sales.CustNo = Customer.CustNo")
					NewSort("Quote", "Sales.QuoteStatus, Sales.Invoice", "rptQuoteList.xml", "SELECT Sales.Invoice, Sales.CustNo, InvDate, InvAmount, LastName, FirstName, BillAmount, JobNumber, QuoteStatus, Sales.Modified FROM Sales INNER JOIN Customer ON Sales.CustNo = Customer.CustNo")
					NewSort("Customer", "Sales.QuoteStatus, Customer.LastName, Customer.FirstName, Sales.Invoice", "rptQuoteList.xml", "SELECT Sales.Invoice, Sales.CustNo, InvDate, InvAmount, LastName, FirstName, BillAmount, JobNumber, QuoteStatus, Sales.Modified FROM Sales INNER JOIN Customer ON Sales.CustNo = Customer.CustNo")
					' The salesperson orders switch to a layout of their own and add the
					' salesperson code and EmpName. Employee is LEFT JOINed, so quotes without a
					' salesperson remain, with a null name.
					NewSort("Salesperson and Modified Date", "Employee.Empname, Sales.Salesman, Sales.QuoteStatus, Sales.Modified", "rptQuoteListBySalesPerson.xml", "SELECT Sales.Salesman, Employee.EmpName, Sales.Invoice, Sales.CustNo, InvDate, InvAmount, Customer.LastName, Customer.FirstName, BillAmount, JobNumber, QuoteStatus, Sales.Modified FROM Sales INNER JOIN Customer ON Sales.CustNo = Customer.CustNo LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo")
					NewSort("Salesperson and Quote", "Employee.Empname, Sales.Salesman, Sales.QuoteStatus, Sales.Invoice", "rptQuoteListBySalesPerson.xml", "SELECT Sales.Salesman, Employee.EmpName, Sales.Invoice, Sales.CustNo, InvDate, InvAmount, Customer.LastName, Customer.FirstName, BillAmount, JobNumber, QuoteStatus, Sales.Modified FROM Sales INNER JOIN Customer ON Sales.CustNo = Customer.CustNo LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo")
					NewSort("Salesperson and Customer", "Employee.Empname, Sales.Salesman, Sales.QuoteStatus, Customer.LastName, Customer.FirstName, Sales.Invoice", "rptQuoteListBySalesPerson.xml", "SELECT Sales.Salesman, Employee.EmpName, Sales.Invoice, Sales.CustNo, InvDate, InvAmount, Customer.LastName, Customer.FirstName, BillAmount, JobNumber, QuoteStatus, Sales.Modified FROM Sales INNER JOIN Customer ON Sales.CustNo = Customer.CustNo LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo")
					
				' Counts rejected quotes and sums their amounts per reason and salesperson.
				Case ReportsEnum.QuoteRejectedAnalysis
					' SUM(1) counts the rows in each group. The last Init argument repeats both
					' non-aggregate columns as the grouping. Both joins are LEFT, so a quote with
					' no reason or no salesperson is grouped under a null value. Status 200 is the
					' rejected status, which the Job Sales condition also tests.
					Init("SELECT ReasonLostList.Value, Employee.EmpName, SUM(1) AS QuoteCount, SUM(Sales.InvAmount) AS Amount FROM Sales LEFT JOIN ReasonLostList ON Sales.ReasonLostID = ReasonLostList.ListID LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo", "Rejected Quote Analysis", "rptQuoteRejectedAnalysis.xml", "ReasonLostList.Value, Employee.EmpName", "Rejected Quote Analysis", "Sales.QuoteStatus = 200", "ReasonLostList.Value, Employee.EmpName")
					NewField("InvDate", "Quote Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("ReasonLostID", "Reason Rejected", FieldTypeEnum.ReasonLostList, "", Models.ViewStructure.eSearchType.NoSearch, False, 60)
					NewField("Salesman", "Sales Person", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
				' Invoice totals per job.
				Case ReportsEnum.JobSalesReport
					' The fixed condition drops invoices with an empty JobNumber, as well as
					' quotes whose QuoteStatus is '200', the rejected-quote status. Jobs is LEFT
					' JOINed on name, so invoices remain even when no Jobs row matches.
					Init("SELECT JobNumber, Sales.CustNo, LastName, FirstName, InvAmount, BillAmount, InvDate, LaborCost, MatCost, OtherCost, InvType, Invoice, QuoteOrg FROM (Sales LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN Jobs ON Sales.JobNumber = Jobs.[Name]", "Job Sales Report", "rptJobSalesSummary.xml", "[JobNumber], [Invoice]", "Job Sales Report", "(JobNumber <> '' and NOT (InvType = 'Quote' and QuoteStatus = '200'))", "")
					NewField("Sales.[JobNumber]", "Job", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Job, True, 41)
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					SortCaption = "Type"
					' Both entries pass an empty SQL and the same ordering. Only the layout
					' changes, to detail or summary.
					NewSort("Detail", "[JobNumber], [Invoice]", "rptJobSalesDetails.xml", "")
					NewSort("Summary", "[JobNumber], [Invoice]", "rptJobSalesSummary.xml", "")
					SortCaption = "Type"
					
				' Profit per calendar month of invoice date, excluding quotes.
				Case ReportsEnum.MonthlyProfitTrend
					' Profit subtracts the three cost columns from the invoice amount row by row,
					' then sums. For example, an invoice of 500 with material 100, other 50 and
					' labour 150 adds 200. Year and month are both the grouping and the ordering,
					' so months appear in chronological order.
					Init("SELECT Month(InvDate) AS InvMonth, Year(InvDate) AS InvYear, SUM(InvAmount - (MatCost+OtherCost+LaborCost)) AS Profit FROM Sales", "Monthly Profit Trend", "rptMonthlyTrend.xml", "Year(InvDate), Month(InvDate)", "Monthly Profit Trend", "(Sales.InvType <> 'Quote')", "Year(InvDate), Month(InvDate)")
					NewField("InvDate", "Invoice Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					
				Case ReportsEnum.MonthlyProductUsageChart
					' The grouping adds Search1 through Search5 alongside the product and month,
					' because they are selected without an aggregate. Quantities are summed per
					' product per month. The INNER JOIN to Inven drops lines whose Prod is not a
					' part.
					Init("SELECT YEAR(InvDate) AS InvYear, MONTH(InvDate) AS InvMonth, [Prod], SUM([Quan]) AS Quan, Search1, Search2, Search3, Search4, Search5 FROM (SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) INNER JOIN Inven ON SalesLed.Prod = Inven.Part", "Monthly Product Usage Chart", "rptMonthlyProductUsage.xml", "Prod, YEAR(InvDate), MONTH(InvDate)", "Monthly Product Usage", "(Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB') and ([Type] = 'I' or [Type] = 'B')", "Prod, YEAR(InvDate), MONTH(InvDate), Search1, Search2, Search3, Search4, Search5")
					NewField("[InvDate]", "Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' Part filter 36 wide, the part width used throughout this method.
					NewField("[Prod]", "Part number", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
				' Total ledger amount per department, restricted to departments present in SlDept.
				Case ReportsEnum.DepartmentSalesComparison
					Init("SELECT Sales.Dept, SUM(SalesLed.Amount) AS Amount FROM (Sales INNER JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) INNER JOIN SlDept ON Sales.Dept = SlDept.Dept", "Department Sales Comparison", "rptDepartmentSalesComparison.xml", "Sales.[Dept]", "Department Sales Comparison", "(Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB')", "Sales.Dept")
					' The Period filter's default is the logon month as MM/yyyy. For example,
					' month 3 becomes "03/" followed by the four-digit year.
					NewField("[Period]", "Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, False, 7, Format(LogonDate, "MM/yyyy"))
					NewField("[InvDate]", "Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
				' Flat-rate price book lines with part details. FRP joins Inven on Part, so lines
				' for unknown parts are dropped.
				Case ReportsEnum.FlatRatePriceBooks
					' The ordering is category, subcategory, part, then FRP.[Count], which keeps
					' one part's flat-rate lines in entry order.
					Init("SELECT RepType, [Total], [Count], Inven.Part, [Desc], Cat, SubCat, PriceA, RUnits FROM FRP INNER JOIN Inven ON FRP.Part = Inven.Part", "Flat Rate Price Books", "rptInventoryFlatRatePriceBook.xml", "Inven.Cat, Inven.Subcat, Inven.Part, FRP.[Count]", "Inventory Flat Rate Price Book", "", "")
					NewField("Inven.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("Inven.Cat", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					
					NewField("Inven.SubCat", "SubCategory", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					NewField("Inven.Inactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					' Opens the Price Book query group. A fixed All entry comes first, followed by
					' one entry per row of PriceBk.
					NewQueryField("Price Book")
					' All keeps parts whose PriceBook is neither 'None' nor empty. Parts flagged
					' 'None' never appear under any entry.
					NewQuery("All", "(Inven.PriceBook <> 'None' and Inven.PriceBook <> '')")
					' Forward-only, read-only access is enough: each PriceBk row is read once, in
					' Bk order, and that order is the order of the queries after All.
					oRs = New SolveTia.Recordset
					' Runs on m_objProp's connection without first checking m_objProp for Nothing,
					' unlike the Pref1 lines elsewhere in this method.
					oRs.Open("SELECT BkDesc, Bk FROM PriceBk ORDER BY Bk", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					Do While oRs.EOF = False
						' BkDesc becomes the caption. Bk is appended with & "", which turns a null
						' code into an empty string. Replace doubles single quotes, so a code A'1
						' becomes 'A''1' and the literal stays closed. A part matches when its
						' PriceBook is this code or 'All'.
						NewQuery(oRs.Fields("BkDesc").Value, "(PriceBook = 'All' or PriceBook = '" & Replace(oRs.Fields("bk").Value & "", "'", "''") & "')")
						oRs.MoveNext()
					Loop
					' Closing and releasing here frees the connection before the Select ends. The
					' next use of oRs would open a new Recordset anyway.
					oRs.Close()
					oRs = Nothing
					
				' Inventory movements joined to the matching monthly inventory summary row.
				Case ReportsEnum.InventoryActivity
					' InvenMon joins on period, part and warehouse, so each movement carries that
					' month's [Begin], [In] and [Out] totals. Both tables have a Period column,
					' hence the two aliases. The ordering ends with date, time and [Count], so
					' movements come out in entry order.
					Init("SELECT InvenAct.Period AS InvenActPeriod, InvenAct.Part, PartDesc, InvenAct.WH, [Date] AS InvDate, Serial, [Desc], Quan, [Key], InvenMon.Period AS InvenMonPeriod, [Begin], [In], [Out], [Time] FROM InvenAct INNER JOIN InvenMon ON InvenAct.Period = InvenMon.Period AND InvenAct.Part = InvenMon.Part AND InvenAct.WH = InvenMon.WH", "Inventory Activity", "rptInventoryActivity.xml", "InvenAct.Part, InvenAct.Period, InvenAct.WH, InvenAct.[Date], InvenAct.[Time], InvenAct.[Count]", "Inventory Activity Report", "", "")
					' Period filter defaulting to the logon month in MM/yyyy form, as in the other
					' AccountPeriod fields.
					NewField("InvenAct.Period", "Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, Format(LogonDate, "MM/yyyy"))
					NewField("InvenAct.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("InvenAct.WH", strWHStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Warehouse, True, 4)
					NewField("InvenAct.Serial", "Serial number", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 99)
				' Purchase order lines with header, vendor and vendor-location data.
				Case ReportsEnum.PurchaseOrderDetail
					' The inner joins to Vendor and VendorLocations need both the vendor and its
					' location ListID to exist. A PO pointing at a removed location disappears
					' from the report. SlDept is LEFT JOINed, so lines without a department stay.
					Init("SELECT POLed.PO, POLed.Part, POLed.[Desc], POLed.Quan, POLed.Price, POLed.Amount, POLed.Received, POLed.Job, PO.[Date] AS PODate, PO.Vendor, POLed.DispatchNo AS Dispatch, PO.ShipName, PO.DateReq, PO.Buyer, PO.Terms, PO.ShipVia, PO.ConfirmTo, PO.Status, VendorLocations.LocName AS Company, PO.[Memo] FROM (((POLed INNER JOIN PO ON POLed.PO = PO.PO) INNER JOIN Vendor ON PO.Vendor = Vendor.Vendor) INNER JOIN VendorLocations ON PO.Vendor = VendorLocations.Vendor AND PO.VendorLocID = VendorLocations.ListID) LEFT JOIN SlDept ON POLed.DeptID = SlDept.DeptID", "Purchase Order Detail", "rptPODetail.xml", "POLed.PO", "Purchase Order Detail", "", "")
					' DateBegin type filter on the PO header date.
					NewField("PO.[Date]", "Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' P.O. filter with a fifteen-character pattern matching its width of 15.
					NewField("POLed.PO", "P.O.", FieldTypeEnum.Text, "000000000000000", Models.ViewStructure.eSearchType.NoSearch, True, 15)
					NewField("PO.Vendor", "Vendor", FieldTypeEnum.Letters, "0000", Models.ViewStructure.eSearchType.Vendor, True, 4)
					NewField("POLed.Job", "Job", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.Job, True, 20)
					' Type filters PO.TransType through the PO transaction-type list.
					NewField("PO.TransType", "Type", FieldTypeEnum.POTransTypeList, "", Models.ViewStructure.eSearchType.NoSearch, False, 20)
					' Status query group: All (no condition), Open ('O') and Complete ('C'). An
					' empty condition adds no restriction.
					NewQueryField("Status")
					NewQuery("All", "")
					NewQuery("Open", "PO.Status = 'O'")
					NewQuery("Complete", "PO.Status = 'C'")
				' Same joins as the detail report, but with only the amount, job, dispatch and
				' header fields. There is still one row per PO line.
				Case ReportsEnum.PurchaseOrderSummary
					Init("SELECT POLed.PO, POLed.Amount, POLed.Job, PO.Vendor, POLed.DispatchNo AS Dispatch, PO.DateReq, PO.Buyer, PO.Status, VendorLocations.LocName AS Company, Vendor.FirstName FROM (((POLed INNER JOIN PO ON POLed.PO = PO.PO) INNER JOIN Vendor ON PO.Vendor = Vendor.Vendor) INNER JOIN VendorLocations ON PO.Vendor = VendorLocations.Vendor AND PO.VendorLocID = VendorLocations.ListID) LEFT JOIN SlDept ON POLed.DeptID = SlDept.DeptID", "Purchase Order Summary", "rptPOSummary.xml", "POLed.PO", "Purchase Order Summary", "", "")
					NewField("PO.Date", "Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("POLed.PO", "P.O.", FieldTypeEnum.Text, "000000000000000", Models.ViewStructure.eSearchType.NoSearch, True, 15)
					NewField("PO.Vendor", "Vendor", FieldTypeEnum.Letters, "0000", Models.ViewStructure.eSearchType.Vendor, True, 4)
					NewField("POLed.Job", "Job", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.Job, True, 20)
					NewField("PO.TransType", "Type", FieldTypeEnum.POTransTypeList, "", Models.ViewStructure.eSearchType.NoSearch, False, 20)
					NewQueryField("Status")
					NewQuery("All", "")
					NewQuery("Open", "PO.Status = 'O'")
					NewQuery("Complete", "PO.Status = 'C'")
				' Ordered parts per PO line. The INNER JOIN to Vendor drops lines of POs whose
				' vendor record is missing.
				Case ReportsEnum.OnOrderPartsList
					Init("SELECT POLed.PO, Part, [Desc], Quan, Price, Received, Job, [Date] AS RecDate, PO.Vendor, DateReq, Status, Company, FirstName, OrderPlaced FROM (POLed INNER JOIN PO ON POLed.PO = PO.PO) INNER JOIN Vendor ON PO.Vendor = Vendor.Vendor", "On Order Parts List", "rptOnOrderPartsList.xml", "Part, POLed.PO", "On Order Parts List", "", "")
					' Unlike the two PO reports above, Open is listed before All here. The first
					' entry listed in a group differs between these branches.
					NewQueryField("Status")
					NewQuery("Open", "Status = 'O'")
					NewQuery("Complete", "Status = 'C'")
					NewQuery("All", "")
					' [Date] is PO's order date. It is renamed RecDate in the select list, but the
					' filter names the raw column.
					NewField("[Date]", "Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("[DateReq]", "Date Requested", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("[Part]", "Part number", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("POLed.PO", "Purchase order", FieldTypeEnum.Text, "000000000000000", Models.ViewStructure.eSearchType.NoSearch, True, 15)
					NewField("Job", "Job", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.Job, False, 20)
					NewField("PO.Vendor", "Vendor", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Vendor, False, 4)
					NewField("PO.TransType", "Type", FieldTypeEnum.POTransTypeList, "", Models.ViewStructure.eSearchType.NoSearch, False, 20)
				' Inventory adjustments only, selected by [Desc] = 'Adjustment'.
				Case ReportsEnum.AdjustmentReport
					' The default ordering concatenates [WH] and [Part] into one string. A
					' warehouse code "01" with part "A" sorts as "01A".
					Init("SELECT Part, PartDesc, WH, [Date] AS ActDate, [Desc], Quan, Reason FROM InvenAct", "Adjustment Report", "rptInventoryAdjustment.xml", "[WH] + [Part]", "Inventory Adjustment Report", "[Desc] = 'Adjustment'", "")
					NewField("Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("[Date]", "Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' The three sorts keep Init's layout (Nothing) and SQL. Each lists warehouse,
					' date and part in a different priority.
					NewSort("Warehouse", "[WH], [Part], [Date]", Nothing, "", "")
					NewSort("Date", "[Date], [WH], [Part]", Nothing, "", "")
					NewSort("Part Number", "[Part], [WH], [Date]", Nothing, "", "")
					
				' Price list for inventory-type items, with price books and a choice of two
				' layouts.
				Case ReportsEnum.PriceList
					' The fixed condition already limits rows to Inven.[Type] = 'I'. Each
					' price-book condition below repeats the test, so any query chosen is
					' self-contained.
					Init("SELECT Inven.Part, Inven.[Desc], [Cat], [SubCat], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven", "Price List", "rptInventoryPriceByCategory.xml", "[Cat], [SubCat], Inven.Part", "Inventory Price List", "Inven.[Type] = 'I'", "")
					NewField("Inven.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("Inven.Cat", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					
					NewField("Inven.SubCat", "SubCategory", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					NewField("Inven.Inactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					NewQueryField("Price Book")
					' All keeps type-I items whose PriceBook is neither 'None' nor empty.
					NewQuery("All", "([Type] = 'I' and PriceBook <> 'None' and PriceBook <> '')")
					oRs = New SolveTia.Recordset
					oRs.Open("SELECT BkDesc, Bk FROM PriceBk ORDER BY Bk", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					Do While oRs.EOF = False
						' Same quoting as the flat-rate branch. Bk is null-guarded with & "" and
						' its quotes are doubled, and an item matches this book or 'All'.
						NewQuery(oRs.Fields("BkDesc").Value, "([Type] = 'I' and (PriceBook = 'All' or PriceBook = '" & Replace(oRs.Fields("bk").Value & "", "'", "''") & "'))")
						oRs.MoveNext()
					Loop
					oRs.Close()
					oRs = Nothing
					' Category keeps the default layout. Its SQL is the Init SELECT and its
					' ordering is Cat, SubCat, Part.
					NewSort("Category", "[Cat], [SubCat], Inven.[Part]", "rptInventoryPriceByCategory.xml", "SELECT Inven.Part, Inven.[Desc], [Cat], [SubCat], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven")
					' Part Number switches to a flat layout. Its SQL drops Cat and SubCat, since
					' the ordering no longer uses them.
					NewSort("Part Number", "Inven.[Part]", "rptInventoryPriceList.xml", "SELECT Inven.Part, Inven.[Desc], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven")
					' Pref1 takes the property value exactly as read. The Inventory Category
					' branch instead maps the same property to "5" or "2".
					If Not m_objProp Is Nothing Then Pref1 = m_objProp.Value(DorteRioBase.eProperties.propInvExtPriceDecBool)
					
				' Barcode variant of the price list. Its layouts are barcode files, and its fixed
				' condition and price-book queries are the same as the plain price list's.
				Case ReportsEnum.PriceListwithBarcodes
					' The Init SELECT omits Cat and SubCat, yet the ordering uses them. SQL Server
					' allows ordering by unselected columns of the FROM table in a non-aggregate
					' query. The Category sort below adds them to the select list.
					Init("SELECT Inven.Part, [Desc], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven", "Price List with Barcodes", "rptInventoryPriceByCategoryBarcode.xml", "[Cat], [SubCat], Inven.Part", "Inventory Price List", "Inven.Type = 'I'", "")
					NewField("Inven.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("[Cat]", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					NewField("SubCat", "SubCategory", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					NewField("Inven.Inactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					NewQueryField("Price Book")
					' The All entry and per-book entries are the same conditions as in the plain
					' price list.
					NewQuery("All", "([Type] = 'I' and PriceBook <> 'None' and PriceBook <> '')")
					oRs = New SolveTia.Recordset
					oRs.Open("SELECT BkDesc, Bk FROM PriceBk ORDER BY Bk", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					Do While oRs.EOF = False
						' Book code quoting and null handling are the same as in the plain price
						' list branch.
						NewQuery(oRs.Fields("BkDesc").Value, "([Type] = 'I' and (PriceBook = 'All' or PriceBook = '" & Replace(oRs.Fields("bk").Value & "", "'", "''") & "'))")
						oRs.MoveNext()
					Loop
					oRs.Close()
					oRs = Nothing
					' The Category order returns Cat and SubCat for the barcode category layout.
					' Part Number uses the flat barcode layout.
					NewSort("Category", "[Cat], SubCat, Inven.Part", "rptInventoryPriceByCategoryBarcode.xml", "SELECT Inven.Cat, Inven.Subcat, Inven.Part, [Desc], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven")
					NewSort("Part Number", "Inven.Part", "rptInventoryPriceListBarcode.xml", "SELECT Inven.Part, [Desc], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven")
					
				' QR-code twin of the barcode price list, differing only in titles and layout
				' files. Changes to one of the three price-list branches usually belong in all
				' three.
				Case ReportsEnum.PriceListwithQRCodes
					Init("SELECT Inven.Part, [Desc], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven", "Price List with QR Codes", "rptInventoryPriceByCategoryQRCode.xml", "[Cat], [SubCat], Inven.Part", "Inventory Price List", "Inven.Type = 'I'", "")
					NewField("Inven.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("[Cat]", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					NewField("SubCat", "SubCategory", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					NewField("Inven.Inactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					NewQueryField("Price Book")
					' Same All condition as the other price lists.
					NewQuery("All", "([Type] = 'I' and PriceBook <> 'None' and PriceBook <> '')")
					oRs = New SolveTia.Recordset
					oRs.Open("SELECT BkDesc, Bk FROM PriceBk ORDER BY Bk", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
					Do While oRs.EOF = False
						' Quoting and null handling are the same as in the other price-book loops.
						NewQuery(oRs.Fields("BkDesc").Value, "([Type] = 'I' and (PriceBook = 'All' or PriceBook = '" & Replace(oRs.Fields("bk").Value & "", "'", "''") & "'))")
						oRs.MoveNext()
					Loop
					oRs.Close()
					oRs = Nothing
					' Category and Part Number orders pick the QR-code category and flat layouts
					' respectively.
					NewSort("Category", "[Cat], SubCat, Inven.Part", "rptInventoryPriceByCategoryQRCode.xml", "SELECT Inven.Cat, Inven.Subcat, Inven.Part, [Desc], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven")
					NewSort("Part Number", "Inven.Part", "rptInventoryPriceListQRCode.xml", "SELECT Inven.Part, [Desc], BuySellR, PriceA, PriceB, PriceC, RUnits FROM Inven")
					
				' Stock by warehouse against minimum and reorder quantities.
				Case ReportsEnum.WarehouseReorderReport
					' InvenAct is LEFT JOINed, so each part/warehouse pair repeats once per
					' activity row, and pairs with no activity appear once. The fixed condition
					' tests Inven.PartType, and a null fails <>, so parts with no Inven row drop
					' out along with assemblies. Pairs where MinQuan plus ReOrder is not above
					' zero are also excluded.
					Init("SELECT InvQuan.Part, InvQuan.WH, MinQuan, ReOrder, InvenAct.[Type], InvenAct.Quan, QuanOut, Warehous.[Desc] as WHDesc, Inven.[Desc] as InvenDesc FROM ((InvQuan LEFT JOIN InvenAct ON InvQuan.Part = InvenAct.Part AND InvQuan.WH = InvenAct.WH) LEFT JOIN Warehous ON InvQuan.WH = Warehous.WH) LEFT JOIN Inven ON InvQuan.Part = Inven.Part", "Warehouse Reorder Report", "rptWarehouseReorder.xml", "InvQuan.WH, InvQuan.Part", "Warehouse Reorder Report", "Inven.PartType <> 'Assembly' and InvQuan.MinQuan+InvQuan.ReOrder > 0", "")
					NewField("InvQuan.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("Inven.Cat", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					NewField("Inven.SubCat", "SubCategory", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					' Warehouse filter on InvQuan.WH, which is always present because InvQuan is
					' the base table.
					NewField("InvQuan.WH", strWarehouseStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Warehouse, False, 4)
					' Vendor filter on Inven.Vendor, the part's vendor, not the vendor of an
					' activity row.
					NewField("Inven.Vendor", strVendorStr, FieldTypeEnum.Letters, "0000", Models.ViewStructure.eSearchType.Vendor, True, 4)
					NewField("Inven.Inactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
				' Floor-planned stock by serial and lot, showing the sale when there is one.
				Case ReportsEnum.FloorPlanReport
					' InvenAct is joined to itself as InvenActSold by matching part and serial,
					' and by the sold row's RDate, RTime and RCount against the receipt's date,
					' time and count. Quantity is Quan minus QuanOut; for example 1 in and 1 out
					' gives 0. Only rows with both a serial and a lot are kept, and the matched
					' row must be absent or have a Source other than 'T'.
					Init("SELECT InvenAct.Part, InvenAct.PartDesc, InvenAct.WH, InvenAct.[Date] as DatePur, InvenAct.[Serial], InvenAct.[Lot], (InvenAct.Quan - InvenAct.QuanOut) as Quantity, InvenAct.Vendor, InvenAct.Cost, InvenActSold.[Date] as DateSold, InvenActSold.[Key] as Invoice, Vendor.Company, Vendor.FirstName, InvenAct.[PONum] FROM (InvenAct LEFT JOIN InvenAct InvenActSold ON InvenAct.Part = InvenActSold.Part AND InvenAct.Serial = InvenActSold.Serial AND InvenAct.[Date] = InvenActSold.[RDate] AND InvenAct.[Time] = InvenActSold.[RTime] AND InvenAct.[Count] = InvenActSold.[RCount]) LEFT JOIN Vendor ON InvenAct.Vendor = Vendor.Vendor", "Floor Plan Report", "rptInventoryFloorPlan.xml", "InvenAct.Vendor, InvenAct.Lot, InvenAct.Part, InvenAct.Serial", "Floor Plan Report", "InvenAct.Serial <> '' and InvenAct.Lot <> '' and (InvenActSold.[Source] is null or InvenActSold.[Source] <> 'T')", "")
					' Vendor filter on the receiving row's InvenAct.Vendor.
					NewField("InvenAct.Vendor", strVendorStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Vendor, False, 4)
					NewField("InvenAct.Lot", "Lot", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
				' Stock per category, part and warehouse for type-I activity rows.
				Case ReportsEnum.InventoryCategoryReport
					' One row per activity row, not per part. The layout receives each row's Quan
					' and QuanOut along with the cost and price columns.
					Init("SELECT [Cat], [SubCat], Inven.[Part], Inven.[Desc], [WH], [Quan], [QuanOut], [AverageC], [BuySellR], [PriceA] FROM InvenAct INNER JOIN Inven ON InvenAct.Part = Inven.Part", "Inventory Category Report", "rptInventoryCategory.xml", "[Cat], [SubCat], Inven.[Part], [WH]", "Inventory Category Report", "InvenAct.[Type] = 'I'", "")
					NewField("Inven.[Part]", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("Inven.[Cat]", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					
					NewField("Inven.[SubCat]", "SubCategory", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					NewField("InvenAct.[WH]", "Warehouse", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Warehouse, True, 4)
					' Detail and Summary share the same SQL. Summary drops Part from the ordering
					' and uses the summary layout.
					SortCaption = "Type"
					NewSort("Detail", "[Cat], [SubCat], Inven.[Part], [WH]", "rptInventoryCategory.xml", "SELECT [Cat], [SubCat], Inven.[Part], Inven.[Desc], [WH], [Quan], [QuanOut], [AverageC], [BuySellR], [PriceA] FROM InvenAct INNER JOIN Inven ON InvenAct.Part = Inven.Part")
					NewSort("Summary", "[Cat], [SubCat], [WH]", "rptInventoryCategorySumary.xml", "SELECT [Cat], [SubCat], Inven.[Part], Inven.[Desc], [WH], [Quan], [QuanOut], [AverageC], [BuySellR], [PriceA] FROM InvenAct INNER JOIN Inven ON InvenAct.Part = Inven.Part")
					' Only runs when m_objProp is set. Otherwise Pref1 keeps whatever value it
					' already had.
					If Not m_objProp Is Nothing Then
						' A True property value gives Pref1 "5", and anything else gives "2".
						If m_objProp.Value(DorteRioBase.eProperties.propInvExtPriceDecBool) = True Then
							Pref1 = "5"
						Else
							Pref1 = "2"
						End If
					End If
					
				' Every inventory movement with its warehouse description and vendor name, both
				' through LEFT JOINs.
				Case ReportsEnum.InventoryTransactionReport
					' Ordering by part, warehouse, date, time and [Count] lists each part's
					' movements in entry order.
					Init("SELECT Part, PartDesc, InvenAct.WH, [Date] AS RecDate, [Time] AS RecTime, InvenAct.[Desc], Quan, Cost, Source, [Key], RecBy, Reason, Job, Serial, Warehous.[Desc] AS WHDesc, Vendor.Company, Vendor.FirstName, [Count] FROM (InvenAct LEFT JOIN Warehous ON InvenAct.WH = Warehous.WH) LEFT JOIN Vendor ON InvenAct.Vendor = Vendor.Vendor", "Inventory Transaction Report", "rptInventoryTransaction.xml", "InvenAct.[Part], InvenAct.[WH], [Date], [Time], [Count]", "Inventory Transaction Report", "", "")
					' The Period filter defaults to the logon month even though Period is not in
					' the select list.
					NewField("InvenAct.Period", "Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, Format(LogonDate, "MM/yyyy"))
					
					NewField("InvenAct.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("InvenAct.WH", strWHStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Warehouse, True, 4)
					
					NewField("InvenAct.Serial", "Serial number", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 99)
				' Vendors with each of their locations and up to six contacts per location.
				Case ReportsEnum.VendorList
					' The INNER JOIN to VendorLocations gives one row per location and drops
					' vendors that have none. Both tables have Phone columns, so the location
					' phones are renamed ContactPhone1 through ContactPhone6. The ordering ends
					' with ListID, which keeps one vendor's locations in a stable order.
					Init("SELECT Vendor.Vendor, Company, FirstName, Add1, Add2, City, State, Zip, Email, WebURL, LocName, LocAdd1, LocAdd2, LocCity, LocState, LocZip, Vendor.Phone1, Vendor.Phone2, Fax, VendorLocations.ListID, ContactName1, ContactEmail1, VendorLocations.Phone1 AS ContactPhone1, Extension1, ContactName2, ContactEmail2, VendorLocations.Phone2 AS ContactPhone2, Extension2, ContactName3, ContactEmail3, VendorLocations.Phone3 AS ContactPhone3, Extension3, ContactName4, ContactEmail4, VendorLocations.Phone4 AS ContactPhone4, Extension4, ContactName5, ContactEmail5, VendorLocations.Phone5 AS ContactPhone5, Extension5, ContactName6, ContactEmail6, VendorLocations.Phone6 AS ContactPhone6, Extension6 FROM Vendor INNER JOIN VendorLocations ON Vendor.Vendor = VendorLocations.Vendor", "Vendor List Report", "rptVendor.xml", "Company, FirstName, Vendor.Vendor, LocName, VendorLocations.ListID", "Vendor List Report", "", "")
					NewField("Vendor.Vendor", "Vendor number", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Vendor, False, 4)
					NewField("Company", strVendorNameStr, FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("City", "City", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 15)
					NewField("State", "State", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 2)
					' The Zip filter is typed Number although ZIP codes are stored as text
					' elsewhere in this method.
					NewField("Zip", "Zip code", FieldTypeEnum.Number, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("VendorInactive", "Vendor inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "No")
					
				' Hours per employee per invoice, excluding quotes.
				Case ReportsEnum.SalesTimeSummary
					' One row per SalesEmp entry, with regular and overtime hours. Customer is
					' INNER, so invoices without a customer are dropped. Employee is LEFT, so an
					' unknown employee keeps its rows with a null name.
					Init("SELECT Employee.EmpName, SalesEmp.Emp, Sales.InvDate, Sales.Invoice, Sales.Dispatch, Customer.CustNo, Customer.LastName, Customer.FirstName, RegHr, OTHr FROM Sales INNER JOIN SalesEmp ON Sales.Invoice = SalesEmp.Invoice INNER JOIN Customer ON Sales.CustNo = Customer.CustNo LEFT JOIN Employee ON SalesEmp.Emp = Employee.EmpNo", "Sales Time Summary", "rptSalesTimeSummary.xml", "Employee.EmpName, Employee.EmpNo, Sales.InvDate, SalesEmp.Invoice", "Sales Time Summary", "(Sales.InvType <> 'Quote')", "")
					NewField("SalesEmp.Emp", "Employee", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					' Accounting Period filter with no default value, unlike the Sales Invoice
					' List's period filter.
					NewField("Sales.Period", "Accounting Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, True, 7)
					NewField("Sales.InvDate", "Invoice Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3)
					
				' Invoice ledger lines, excluding quotes and SUB lines, with a choice of seven
				' orders and layouts.
				Case ReportsEnum.SalesInvoiceList
					' Tax sums the six TaxCodes rate columns for the invoice's tax code. Customer,
					' TaxCodes and Location are LEFT JOINs, so a missing record leaves nulls
					' rather than dropping the line.
					Init("SELECT Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count] FROM (((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code)  LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo", "Sales Invoice List", "rptSalesInvoiceList.xml", "Salesled.Invoice, Salesled.[Count]", "Sales Invoice List", "(Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB')", "")
					' Filters start with the accounting period, defaulting to the logon month as
					' MM/yyyy.
					NewField("Sales.Period", "Accounting Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, Format(LogonDate, "MM/yyyy"))
					NewField("Sales.EntDate", "Entry Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.InvDate", "Invoice Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.Dept", "Department", FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, True, 2)
					NewField("Sales.Clerk", "Clerk", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					' Customer filter using the plain customer caption without " Num", unlike most
					' other customer filters.
					NewField("Sales.CustNo", strCustomerStr, FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7)
					NewField("Customer.City", "City", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 20)
					NewField("Sales.Salesman", "Sales Person", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					' Sort code and tax code filters both use the lookup-table search type, each
					' with its own width.
					NewField("Sales.Sort", "Sales Sort Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.LookupTable, True, 20)
					NewField("Sales.TaxCode", "Tax Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.LookupTable, True, 10)
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					NewField("Sales.AgrmtNo", "Agreement", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' The first entry repeats the default SQL, ordering and layout.
					NewSort("Detail by Invoice", "Salesled.Invoice, Salesled.[Count]", "rptSalesInvoiceList.xml", "SELECT Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count] FROM (((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo")
					' The department variants prefix each row with the department code and its
					' SlDept description, for example "01 Service". SlDept is INNER here, so
					' invoices whose department has no SlDept row drop out of these two views
					' only.
					NewSort("Detail by Department", "Sales.Dept, Salesled.Invoice, Salesled.[Count]", "rptSalesInvoiceListDept.xml", "SELECT (Sales.Dept + ' ' + SlDept.[Desc]) AS Dept, Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count] FROM ((((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) INNER JOIN SlDept ON Sales.Dept = SlDept.Dept)  LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo")
					' The salesperson variants build a label from EmpName and the salesperson
					' code. Employee is LEFT, so with no matching employee the label is null.
					NewSort("Detail by Sales Person", "Sales.Salesman, Salesled.Invoice, Salesled.[Count]", "rptSalesInvoiceListSP.xml", "SELECT (Employee.[EmpName] + ' ' + Sales.Salesman) AS Salesman, Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count] FROM ((((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo)  LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo")
					' The customer variants make Customer and SlDept INNER joins. Lines without a
					' customer or a known department are left out of these two views.
					NewSort("Detail by Customer", "Customer.LastName, Customer.FirstName, Sales.CustNo, Salesled.Invoice, Salesled.[Count]", "rptSalesInvoiceListCustomer.xml", "SELECT Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count] FROM ((((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) INNER JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) INNER JOIN SlDept ON Sales.Dept = SlDept.Dept)  LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo")
					
					' Summary orders use the same SQL and ordering as the matching detail order
					' and differ only in their layout file.
					NewSort("Summary by Department", "Sales.Dept, Salesled.Invoice, Salesled.[Count]", "rptSalesInvoiceSummaryDept.xml", "SELECT (Sales.Dept + ' ' + SlDept.[Desc]) AS Dept, Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count] FROM ((((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) INNER JOIN SlDept ON Sales.Dept = SlDept.Dept)  LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo")
					NewSort("Summary by Sales Person", "Sales.Salesman, Salesled.Invoice, Salesled.[Count]", "rptSalesInvoiceSummarySP.xml", "SELECT (Employee.[EmpName] + ' ' + Sales.Salesman) AS Salesman, Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count] FROM ((((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo)  LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo")
					NewSort("Summary by Customer", "Customer.LastName, Customer.FirstName, Sales.CustNo, Salesled.Invoice, Salesled.[Count]", "rptSalesInvoiceSummaryCustomer.xml", "SELECT Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count] FROM ((((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) INNER JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) INNER JOIN SlDept ON Sales.Dept = SlDept.Dept)  LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo")
					
				' Per-technician totals, with revenue and profit weighted by each employee's
				' Credit share.
				Case ReportsEnum.TechnicianSalesSummary
					' Gross Profit is the credited share of invoice amount minus material and
					' other cost, less the technician's labour amount and overhead. Tech Hourly
					' Profit divides that by total hours, and the CASE returns 0 when the hours
					' sum to 0 to avoid dividing by zero. For example, 300 of profit over 12 hours
					' gives 25. Average Revenue divides by SUM(1), which is at least 1 in any
					' group.
					Init("SELECT SUM(Sales.MatCost) AS MatCost, (Employee.EmpName + ' ' + SalesEmp.Emp) AS [Employee], (SUM((Sales.InvAmount - Sales.MatCost - Sales.OtherCost) * (SalesEmp.Credit / 100)) - SUM(SalesEmp.LabAmt + SalesEmp.Overhead)) AS [Gross Profit], SUM(SalesEmp.RegHr + SalesEmp.OTHr) AS [Hours Worked], [Tech Hourly Profit] = CASE SUM(SalesEmp.RegHr + SalesEmp.OTHr) WHEN 0 THEN 0 ELSE ((SUM((Sales.InvAmount - Sales.MatCost - Sales.OtherCost) * (SalesEmp.Credit / 100)) - SUM(SalesEmp.LabAmt + SalesEmp.Overhead)) / SUM(SalesEmp.RegHr + SalesEmp.OTHr)) END, SUM(Sales.InvAmount * (SalesEmp.Credit / 100)) AS [Revenue], SUM(1) AS Invoices,  (SUM(Sales.InvAmount * (SalesEmp.Credit / 100)) / SUM(1)) AS [Average Revenue] FROM SalesEmp INNER JOIN Sales ON SalesEmp.Invoice = Sales.Invoice INNER JOIN Employee ON SalesEmp.Emp = Employee.EmpNo", "Technician Sales Summary", "rptTechnicianSalesSummary.xml", "Employee", "Technician Sales Summary", "(Sales.InvType <> 'Quote')", "SalesEmp.Emp, Employee.EmpName")
					NewField("Sales.InvDate", "Invoice Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' On Hold defaults to "No".
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					
					' The three sorts keep the layout and SQL. They order by select-list aliases,
					' which SQL Server allows in ORDER BY, and profit and revenue sort descending.
					NewSort("Technician", "[Employee]", Nothing, "", "")
					NewSort("Profit Per Hour", "[Tech Hourly Profit] DESC", Nothing, "", "")
					NewSort("Average Revenue", "[Average Revenue] DESC", Nothing, "", "")
				' Quantity sold per item, excluding quotes.
				Case ReportsEnum.SalesItemSummary
					' Zero-quantity lines count as one. For example, lines with quantities 0, 2
					' and 3 add up to 6. Grouping by Prod and ShortDesc gives one row per item.
					Init("SELECT Prod, ShortDesc, SUM(CASE SalesLed.Quan WHEN 0 THEN 1 ELSE SalesLed.Quan END) AS Quantity FROM SalesLed INNER JOIN Inven ON SalesLed.Prod = Inven.Part INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice", "Sales Item Summary", "rptSalesItemSummary.xml", "Prod", "Sales Item Summary", "(Sales.InvType <> 'Quote')", "Prod, Inven.ShortDesc")
					' Item Type filters Inven.Type through an inventory type list.
					NewField("Inven.Type", "Item Type", FieldTypeEnum.InvTypeList, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("SalesLed.Prod", "Item", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("Sales.Period", "Accounting Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, Format(LogonDate, "MM/yyyy"))
					NewField("Sales.EntDate", "Entry Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.InvDate", "Invoice Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
				' Top customers by total invoice amount, with the measure chosen by sort.
				Case ReportsEnum.SalesTopCustomers
					' Init gives no layout and no ordering; both come from the two sorts below.
					' Sales is LEFT JOINed, but the fixed condition tests InvType, and a null
					' fails <>, so customers with no invoices drop out.
					Init("SELECT Top 100 Customer.CustNo, LastName, FirstName, SUM(InvAmount) AS Total FROM Customer LEFT JOIN Sales ON Customer.CustNo = Sales.CustNo", "Top Customers", "", "", "Top Customers", "InvType <> 'Quote'", "Customer.CustNo, LastName, FirstName")
					NewField("Sales.Period", "Accounting Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, True, 7)
					NewField("Sales.InvDate", "Invoice Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					SortCaption = "Type"
					' Sales Income ranks by SUM(InvAmount) under the alias Total, descending. TOP
					' 100 keeps the highest hundred.
					NewSort("Sales Income", "Total DESC", "rptSalesTopCustomers.xml", "SELECT Top 100 Customer.CustNo, LastName, FirstName, SUM(InvAmount) AS Total FROM Customer LEFT JOIN Sales ON customer.CustNo = Sales.CustNo")
					' Gross Profit reuses the alias Total for amount minus labour, material and
					' other cost. The same layout and the same Total DESC ordering then serve both
					' measures.
					NewSort("Gross Profit", "Total DESC", "rptSalesTopCustomers.xml", "SELECT Top 100 Customer.CustNo, LastName, FirstName, SUM(InvAmount-LaborCost-MatCost-OtherCost) AS Total FROM Customer LEFT JOIN Sales ON customer.CustNo = Sales.CustNo")
				' Commission lines for each invoice's salesperson.
				Case ReportsEnum.SalesCommissionReport
					' Employee is INNER on Sales.Salesman, so invoices with no valid salesperson
					' are dropped. Inven is INNER on Prod, so lines for items not in inventory are
					' dropped. EmpCommCodes.* brings every column of the employee's commission
					' code, and the code is LEFT JOINed, so employees without one keep null
					' commission columns. NoCommission is passed through for the layout.
					Init("SELECT Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, [Amount], SalesLed.Quan, SalesLed.Cost, Employee.FirstName AS EmpFirstName, Employee.LastName AS EmpLastName, Employee.EmpNo, EmpCommCodes.*, SalesLed.Spiff, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, TaxCodes.Sales, Sales.LaborCost, Sales.Exempt, Salesled.[Count], Inven.NoCommission FROM ((((((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo) INNER JOIN Employee ON Sales.Salesman = Employee.EmpNo) LEFT JOIN EmpCommCodes ON Employee.CommCodeID = EmpCommCodes.ItemID) INNER JOIN Inven ON Salesled.Prod = Inven.Part", "Commission Report", "rptSalesCommission.xml", "Employee.LastName, Employee.FirstName, Employee.EmpNo, Salesled.Invoice, Salesled.[Count]", "Commission Report", "(Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB')", "")
					NewField("Sales.Period", "Accounting Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, Format(LogonDate, "MM/yyyy"))
					NewField("Sales.EntDate", "Entry Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.InvDate", "Invoice Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' Sales Person filter on Sales.Salesman, the column the Employee join uses.
					NewField("Sales.Salesman", "Sales Person", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
				' Technician commission. It uses the same layout as the sales commission report,
				' but every money column is scaled by Credit/100 from SalesEmp.
				Case ReportsEnum.TechCommissionReport
					' Amount, cost, spiff, tax, labour cost and exempt are each multiplied by
					' Credit/100 under their usual names, so the shared layout reads them
					' unchanged. SalesEmp is INNER, which gives one row per credited technician
					' per ledger line. Employee joins on SalesEmp.Emp instead of Sales.Salesman.
					Init("SELECT SalesEmp.Credit, Salesled.Invoice, SalesLed.PType, Sales.InvDate, Customer.LastName, Customer.FirstName, Sales.CustNo, ([Amount] * (Credit/100)) AS Amount, SalesLed.Quan, (SalesLed.Cost * (Credit/100)) AS Cost, Employee.FirstName AS EmpFirstName, Employee.LastName AS EmpLastName, Employee.EmpNo, EmpCommCodes.*, (SalesLed.Spiff  * (Credit/100)) AS Spiff, ((Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) * (Credit/100)) AS Tax, TaxCodes.Sales, (Sales.LaborCost * (Credit/100)) AS LaborCost, (Sales.Exempt * (Credit/100)) AS Exempt, Salesled.[Count], Inven.NoCommission FROM (((((((SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) INNER JOIN SalesEmp ON Sales.Invoice = SalesEmp.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) LEFT JOIN Location ON Sales.CustNo = Location.CustNo and Sales.LocNo = Location.LocNo) INNER JOIN Employee ON SalesEmp.Emp = Employee.EmpNo) LEFT JOIN EmpCommCodes ON Employee.CommCodeID = EmpCommCodes.ItemID) INNER JOIN Inven ON Salesled.Prod = Inven.Part", "Technician Commission Report", "rptSalesCommission.xml", "Employee.LastName, Employee.FirstName, Employee.EmpNo, Salesled.Invoice, Salesled.[Count]", "Technician Commission Report", "(Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB')", "")
					NewField("Sales.Period", "Accounting Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, Format(LogonDate, "MM/yyyy"))
					NewField("Sales.EntDate", "Entry Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Sales.InvDate", "Invoice Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' Technician filter on SalesEmp.Emp, captioned with strTechStr.
					NewField("SalesEmp.Emp", strTechStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					
				' Agreement reserve transactions from ViewAgreementReserve, in Detail and Summary
				' layouts.
				Case ReportsEnum.AgreementReserveReport
					Init("SELECT * FROM ViewAgreementReserve", "Agreement Reserve Report", "rptAgreementReserveDetail.xml", "LastName, FirstName, CustNo, LocNo, AgrmtNo, TransDate", "Agreement Reserve Report", "", "")
					NewField("TransDate", "Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' The only filters in this method that take their defaults from the method's
					' parameters. Calling with CustNo, LocNo and AgrmtNo pre-selects one
					' agreement; empty parameters leave the filters blank.
					NewField("CustNo", strCustomerStr, FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, False, 7, CustNo)
					NewField("LocNo", strLocationStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, LocNo)
					NewField("AgrmtNo", strAgrStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, AgrmtNo)
					' Reserve Balance filter typed Money, 10 wide.
					NewField("ReserveBalance", "Reserve Balance", FieldTypeEnum.Money, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("SAInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					' Detail and Summary share the SQL and ordering and differ only in layout.
					' SortCaption is set after them.
					NewSort("Detail", "LastName, FirstName, CustNo, LocNo, AgrmtNo, TransDate", "rptAgreementReserveDetail.xml", "SELECT * FROM ViewAgreementReserve")
					NewSort("Summary", "LastName, FirstName, CustNo, LocNo, AgrmtNo, TransDate", "rptAgreementReserveSummary.xml", "SELECT * FROM ViewAgreementReserve")
					SortCaption = "Type"
					
				' Journal entries from ViewJournalTransactions, ordered by fiscal year name,
				' transaction number and line count.
				Case ReportsEnum.GeneralJournalReport
					Init("SELECT * FROM ViewJournalTransactions", "General Journal Report", "rptGeneralJournalReport.xml", "FiscalName, TranNumber, TranCount", "General Journal Report", "", "")
					' Fiscal Year filter through a fiscal-year list, next to an AccountPeriod
					' filter on PeriodID.
					NewField("FiscalID", "Fiscal Year", FieldTypeEnum.FiscalYearList, "", Models.ViewStructure.eSearchType.NoSearch, False, 15)
					NewField("PeriodID", "Accounting Period", FieldTypeEnum.AccountPeriod, "", Models.ViewStructure.eSearchType.NoSearch, False, 7)
					NewField("Account", "Account", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Account, True, 10)
					NewField("TransDate", "Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Source", "Source", FieldTypeEnum.NumberLookupList, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					' The Entry order matches the default. The Date order inserts TransDate after
					' the fiscal name, so entries sort by date within a year.
					NewSort("Entry", "FiscalName, TranNumber, TranCount", "rptGeneralJournalReport.xml", "SELECT * FROM ViewJournalTransactions")
					NewSort("Date", "FiscalName, TransDate, TranNumber, TranCount", "rptGeneralJournalReport.xml", "SELECT * FROM ViewJournalTransactions")
					' Pref1 receives OpenPeriod's result for the current connection, but only when
					' m_objProp is set.
					If Not m_objProp Is Nothing Then Pref1 = OpenPeriod(m_objProp.ConnectionObject)
				' Inventory value per warehouse and part. The layout file depends on the inventory
				' accounting method.
				Case ReportsEnum.InventoryWarehouseSummary
					Dim sRptName As String
					' The property is read without checking m_objProp for Nothing. Perpetual
					' average value selects the value layout, average cost usage selects the
					' average layout, and any other method gets the last-purchase layout.
					If m_objProp.Value(DorteRioBase.eProperties.propInvAcctTypeInt) = eInventoryAccounting.Perpetual_Average_Value Then
						sRptName = "rptInventoryWarehouseValue.xml"
					ElseIf m_objProp.Value(DorteRioBase.eProperties.propInvAcctTypeInt) = eInventoryAccounting.Average_Cost_Usage Then
						sRptName = "rptInventoryWarehouseAvgValue.xml"
					Else
						sRptName = "rptInventoryWarehouseLastPurchValue.xml"
					End If
					' Quan sums quantities, and Cost sums Cost times Quan row by row, which gives
					' the extended cost. InvenDesc joins Search1 to Search5 with spaces. The
					' grouping lists every non-aggregate column, including the five search fields
					' and the three cost and price columns.
					Init("SELECT InvenAct.Part AS InvenPart, InvenAct.[Type], InvenAct.WH, SUM(Quan) AS Quan, SUM(Cost * Quan) AS Cost, Warehous.[Desc] AS WHDesc, (Search1+' '+Search2+' '+Search3+' '+Search4+' '+Search5) AS InvenDesc, AverageC, BuySellR, LastPrice FROM (InvenAct INNER JOIN Warehous ON InvenAct.WH = Warehous.WH) INNER JOIN Inven ON InvenAct.Part = Inven.Part", "Inventory Warehouse Summary", sRptName, "InvenAct.WH, InvenAct.Part, InvenAct.[Type]", "Inventory Warehouse Summary", "Inven.Type = 'I'", "InvenAct.WH, InvenAct.Part, InvenAct.[Type], Warehous.[Desc], Search1, Search2, Search3, Search4, Search5, AverageC, BuySellR, LastPrice")
					NewField("InvenAct.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					' The warehouse filter takes its caption from strWarehouseStr, while the
					' activity reports use strWHStr.
					NewField("InvenAct.WH", strWarehouseStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Warehouse, True, 4)
					NewField("[Cat]", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					' The date range default is the first inventory date and the logon date in
					' short-date form, joined by a pipe, which gives a start and end that cover
					' all history up to logon.
					NewField("[Date]", "Transaction Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, FirstDateInInventory & "|" & Format(LogonDate, "short date"))
					
				' Same as the warehouse summary, except InvenDesc comes from ShortDesc and the
				' layouts are the detail ones.
				Case ReportsEnum.InventoryWarehouseDetail
					Dim sRptName As String
					' Same choice of three accounting methods as the summary, each mapped to its
					' Details layout file.
					If m_objProp.Value(DorteRioBase.eProperties.propInvAcctTypeInt) = eInventoryAccounting.Perpetual_Average_Value Then
						sRptName = "rptInventoryWarehouseValueDetails.xml"
					ElseIf m_objProp.Value(DorteRioBase.eProperties.propInvAcctTypeInt) = eInventoryAccounting.Average_Cost_Usage Then
						sRptName = "rptInventoryWarehouseAvgValueDetails.xml"
					Else
						sRptName = "rptInventoryWarehouseLastPurchValueDetails.xml"
					End If
					' The grouping contains ShortDesc instead of the five search fields, because
					' ShortDesc is the only description selected.
					Init("SELECT InvenAct.Part AS InvenPart, InvenAct.[Type], InvenAct.WH, SUM(Quan) AS Quan, SUM(Cost * Quan) AS Cost, Warehous.[Desc] AS WHDesc, ShortDesc AS InvenDesc, AverageC, BuySellR, LastPrice FROM (InvenAct INNER JOIN Warehous ON InvenAct.WH = Warehous.WH) INNER JOIN Inven ON InvenAct.Part = Inven.Part", "Inventory Warehouse Detail", sRptName, "InvenAct.WH, InvenAct.Part, InvenAct.[Type]", "Inventory Warehouse Detail", "Inven.Type = 'I'", "InvenAct.WH, InvenAct.Part, InvenAct.[Type], Warehous.[Desc], ShortDesc, AverageC, BuySellR, LastPrice")
					NewField("InvenAct.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("InvenAct.WH", strWarehouseStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Warehouse, True, 4)
					NewField("[Cat]", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					' Same first-inventory-date to logon-date default as the summary.
					NewField("[Date]", "Transaction Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, FirstDateInInventory & "|" & Format(LogonDate, "short date"))
					
				' 401K contributions from ViewPayrollLedger, ordered by employee name, number and
				' check date.
				Case ReportsEnum.Payroll401KReport
					Init("SELECT * FROM ViewPayrollLedger", "401K Report", "rptPayroll401k.xml", "LastName, FirstName, CheckTieEmpNo, TransDate", "401K Report", "", "")
					NewField("TransDate", "Check Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("CheckTieEmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					' Detail and Summary share the SQL and ordering and differ only in layout.
					NewSort("Detail", "LastName, FirstName, CheckTieEmpNo, TransDate", "rptPayroll401k.xml", "SELECT * FROM ViewPayrollLedger")
					NewSort("Summary", "LastName, FirstName, CheckTieEmpNo, TransDate", "rptPayroll401kSummary.xml", "SELECT * FROM ViewPayrollLedger")
				' Payroll ledger. Company-paid rows are kept only when they carry a company-paid
				' FICA or Medicare amount.
				Case ReportsEnum.PayrollReport
					' The condition keeps every row with CompanyPaid = 0. Other rows are kept only
					' if CoPaidFICA or CoPaidMedicare is not 0. DocNum ends the ordering, so two
					' checks on one date stay in document order.
					Init("SELECT * FROM ViewPayrollLedger", "Payroll Report", "rptPayroll.xml", "FirstName, LastName, CheckTieEmpNo, TransDate, DocNum", "Payroll Report", "(CompanyPaid=0 or CoPaidFICA <> 0 or CoPaidMedicare <> 0)", "")
					NewField("TransDate", "Check Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("CheckTieEmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					NewField("Dept", strDeptStr, FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, True, 2)
					' The Division filter uses the Division type, 100 wide.
					NewField("Division", strDivisionStr, FieldTypeEnum.Division, "", Models.ViewStructure.eSearchType.NoSearch, False, 100)
					NewSort("Detail", "LastName, FirstName, CheckTieEmpNo, TransDate, DocNum", "rptPayroll.xml", "SELECT * FROM ViewPayrollLedger")
					NewSort("Summary", "LastName, FirstName, CheckTieEmpNo, TransDate, DocNum", "rptPayrollSummary.xml", "SELECT * FROM ViewPayrollLedger")
					' The third entry shares the ordering and SQL but uses the layout that
					' includes company-paid tax.
					NewSort("With Company Paid Tax", "LastName, FirstName, CheckTieEmpNo, TransDate, DocNum", "rptPayrollWithCompanyPaidTax.xml", "SELECT * FROM ViewPayrollLedger")
					SortCaption = "Type"
					
				' Payroll items from ViewPayrollReporting, with four layouts that group by
				' employee or by item.
				Case ReportsEnum.PayrollItemReport
					Init("SELECT * FROM ViewPayrollReporting", "Payroll Item Report", "rptPayrollItemDetailByItem.xml", "PayItemTypeOrder, PayReportingTypeName, PayItemName", "Payroll Item Report", "", "")
					
					NewField("PayItemID", "Payroll Item", FieldTypeEnum.PayrollItemList, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					' Width 0 on this and the two filters after it, as with other date and list
					' filters in this method.
					NewField("TransDate", strDateStr, FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("PayPeriodEnding", "Pay Period Ending", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("PayReportingType", "Reporting Type", FieldTypeEnum.PayItemReportingTypeList, "", Models.ViewStructure.eSearchType.NoSearch, False, 0)
					NewField("CheckTieEmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					NewField("Account", strAcctStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Account, False, 10)
					SortCaption = "Type"
					' These sorts pass only a name, ordering and layout. The by-employee orders
					' start with the employee's names and number; the by-item orders start with
					' the item type order, name and ID.
					NewSort("Detail By Employee", "EmpLastName, EmpFirstName, CheckTieEmpNo, PayItemTypeOrder, PayItemName, PayItemID, TransDate", "rptPayrollItemDetailByEmployee.xml")
					NewSort("Detail By Item", "PayItemTypeOrder, PayItemName, PayItemID, EmpLastName, EmpFirstName, CheckTieEmpNo, TransDate", "rptPayrollItemDetailByItem.xml")
					NewSort("Summary By Employee", "EmpLastName, EmpFirstName, CheckTieEmpNo, PayItemTypeOrder, PayItemName, PayItemID, TransDate", "rptPayrollItemSummaryByEmployee.xml")
					NewSort("Summary By Item", "PayItemTypeOrder, PayItemName, PayItemID, EmpLastName, EmpFirstName, CheckTieEmpNo, TransDate", "rptPayrollItemSummaryByItem.xml")
					
				' Certified payroll rows with the company's name, address and federal ID.
				Case ReportsEnum.CertifiedPayrollReport
					' Company is joined on Company.Name <> '' with no key, so every payroll row
					' repeats once for each Company row with a non-empty name. The fixed condition
					' keeps only rows with a job name. The ordering groups by pay period, then
					' job, then employee.
					Init("SELECT ViewCertifiedPayroll.*, Company.Name AS CompanyName, Company.Address AS CompanyAddress, Company.Address2 AS CompanyAddress2, Company.City AS CompanyCity, Company.State AS CompanyState, Company.Zip AS CompanyZip, Company.Phone AS CompanyPhone, Company.FedIDNum FROM ViewCertifiedPayroll INNER JOIN Company ON Company.Name <> ''", "Certified Payroll Report", "rptPayrollCertifiedPayroll.xml", "PayPeriodEnding, JobName, JobID, LastName, FirstName", "Certified Payroll Report", "JobName <> ''", "")
					NewField("PayPeriodEnding", "Pay Period Ending", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("EmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					' The Job filter gives a four-zero pattern with width 30, on the JobName
					' column.
					NewField("JobName", "Job", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Job, False, 30)
					
				' Workers' compensation rows: payroll ledger entries whose WorkCompCode is not
				' empty, grouped by code.
				Case ReportsEnum.WorkmansCompensationReport
					Init("SELECT * FROM ViewPayrollLedger", "Workmans Compensation", "rptPayrollWorkmansCompensation.xml", "WorkCompCode, LastName, CheckTieEmpNo, TransDate", "Workmans Compensation", "(WorkCompCode <> '')", "")
					NewField("TransDate", "Check Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("CheckTieEmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					' Detail and Summary share the ordering and SQL and differ only in layout.
					NewSort("Detail", "WorkCompCode, LastName, CheckTieEmpNo, TransDate", "rptPayrollWorkmansCompensation.xml", "SELECT * FROM ViewPayrollLedger")
					NewSort("Summary", "WorkCompCode, LastName, CheckTieEmpNo, TransDate", "rptPayrollWorkmansCompSummary.xml", "SELECT * FROM ViewPayrollLedger")
					SortCaption = "Type"
					
				' Count sheet per warehouse. It keeps type-I rows, and type-X rows only when they
				' have no serial.
				Case ReportsEnum.InvPhysicalWorksheet
					' All three joins are LEFT, so activity rows without a warehouse, bin or part
					' record still print. The default layout file name contains a space, written
					' the same way in the Part sort below.
					Init("SELECT InvenAct.Part, Inven.[Desc] as PartDesc, InvenAct.WH, Serial, InvenAct.Type, Quan, QuanOut, Warehous.[Desc], InvQuan.Aisle, InvQuan.[Bin] FROM ((InvenAct LEFT JOIN Warehous ON InvenAct.WH = Warehous.WH) LEFT JOIN InvQuan ON InvenAct.Part = InvQuan.Part AND InvenAct.WH = InvQuan.WH) LEFT JOIN Inven ON InvenAct.Part = Inven.Part", "Physical Worksheet", "rptInventoryPhysical Worksheet.xml", "InvenAct.WH, InvenAct.Part, Serial", "Physical Worksheet", "(InvenAct.Type = 'I' or (InvenAct.Type = 'X' and InvenAct.Serial = ''))", "")
					NewField("InvenAct.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("Inven.Cat", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					NewField("Inven.SubCat", "SubCategory", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					NewField("InvenAct.WH", strWarehouseStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Warehouse, False, 4)
					' Warehouse Inactive defaults to "No".
					NewField("Warehous.Inactive", "Warehouse Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "No")
					' The Part order repeats the default SQL and layout.
					NewSort("Part", "InvenAct.WH, InvenAct.Part, Serial", "rptInventoryPhysical Worksheet.xml", "SELECT InvenAct.Part, Inven.[Desc] as PartDesc, InvenAct.WH, Serial, InvenAct.Type, Quan, QuanOut, Warehous.[Desc], InvQuan.Aisle, InvQuan.[Bin] FROM ((InvenAct LEFT JOIN Warehous ON InvenAct.WH = Warehous.WH) LEFT JOIN InvQuan ON InvenAct.Part = InvQuan.Part AND InvenAct.WH = InvQuan.WH) LEFT JOIN Inven ON InvenAct.Part = Inven.Part")
					' Aisle/Bin orders by warehouse, then location within it, using a layout of
					' its own.
					NewSort("Aisle/Bin", "InvenAct.WH, InvQuan.Aisle, InvQuan.Bin, InvenAct.Part, Serial", "rptInventoryPhysicalWorksheetByAisleBin.xml", "SELECT InvenAct.Part, Inven.[Desc] as PartDesc, InvenAct.WH, Serial, InvenAct.Type, Quan, QuanOut, Warehous.[Desc], InvQuan.Aisle, InvQuan.[Bin] FROM ((InvenAct LEFT JOIN Warehous ON InvenAct.WH = Warehous.WH) LEFT JOIN InvQuan ON InvenAct.Part = InvQuan.Part AND InvenAct.WH = InvQuan.WH) LEFT JOIN Inven ON InvenAct.Part = Inven.Part")
					' The Category order adds Cat and SubCat to the select list for its layout and
					' orders by them within each warehouse.
					NewSort("Category", "InvenAct.WH, Cat, SubCat, InvenAct.Part, Serial", "rptInventoryPhysicalWorksheetByCategory.xml", "SELECT InvenAct.Part, Inven.[Desc] as PartDesc, InvenAct.WH, Serial, InvenAct.Type, Quan, QuanOut, Warehous.[Desc], InvQuan.Aisle, InvQuan.[Bin], Cat, SubCat FROM ((InvenAct LEFT JOIN Warehous ON InvenAct.WH = Warehous.WH) LEFT JOIN InvQuan ON InvenAct.Part = InvQuan.Part AND InvenAct.WH = InvQuan.WH) LEFT JOIN Inven ON InvenAct.Part = Inven.Part")
				' Equipment listing without history. Otherwise it matches the Equipment Report
				' With History in filters and sorts.
				Case ReportsEnum.EquipmentReport
					' Location and Customer are INNER, so equipment at an unknown location or
					' customer is dropped. There is one row per equipment record, and SortKey is
					' the constant 'SORT'.
					Init("SELECT 'SORT' as SortKey, Equip.CustNo, Equip.LocNo, Equip.Mfg, Equip.Model, Equip.Serial, Equip.[Notes], Equip.[Code],  Equip.EqType, Location.Add1 as LocAdd1, Location.Add2 as LocAdd2, Location.City as LocCity, Location.State as LocState, Location.Zip as LocZip, Customer.LastName, Customer.FirstName, Customer.Add1, Customer.Add2, Customer.City, Customer.State, Customer.Zip, Install, Warranty, SerAgrNo, [Counter], LocName, Equip.[ID] FROM (Equip INNER JOIN Location ON Equip.CustNo = Location.CustNo AND Equip.LocNo = Location.LocNo) INNER JOIN Customer ON Location.CustNo = Customer.CustNo", "Equipment Report", "rptEquipment.xml", "LastName, Equip.CustNo", "Equipment Report", "", "")
					NewField("Equip.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					NewField("Mfg", strMfgStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Manufacturer, False, 10, "")
					NewField("Model", "Model", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 20, "")
					NewField("EqType", "Type", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.EquipmentType, False, 15, "")
					NewField("Serial", "Serial Number", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 16, "")
					NewField("Install", "Installation Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("Warranty", "Warranty Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("SerAgrNo", strAgrNumStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 7, "")
					
					NewField("EquipLoc", "Equipment Loc", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, False, 10, "")
					
					NewField("SortCode", "Sort Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "")
					' The orders end with Equip.[Counter], one level shorter than the history
					' variant, which also adds the invoice.
					NewSort("Name", "LastName+Customer.CustNo", Nothing, "", "LastName, Equip.CustNo, Equip.LocNo, Equip.[Counter]")
					NewSort("Customer Num", "Customer.CustNo", Nothing, "", "Equip.CustNo, Equip.LocNo, Equip.[Counter]")
					
				' Deposits with payment types grouped in a fixed order.
				Case ReportsEnum.DepositReport
					' PaySort maps type X to '100', A to '200', R to '300' and anything else to
					' '400'. The three-digit strings sort in that order: checks, cash, credit
					' cards, then credit. PayType holds the matching captions. The heading appends
					' LogonDate to its text.
					Init("SELECT RecLed.CustNo, Amount, CkNo, CkDate, DepNo, EntryDate, LastName, FirstName, PaySort = CASE RecLed.[Type] WHEN 'X' THEN '100' WHEN 'A' THEN '200' WHEN 'R' THEN '300' ELSE '400' END, PayType = CASE RecLed.[Type] WHEN 'X' THEN 'Checks' WHEN 'A' THEN 'Cash' WHEN 'R' THEN 'Credit Cards' ELSE 'Credit' END FROM RecLed INNER JOIN Customer ON RecLed.CustNo = Customer.CustNo", "Deposit Report", "rptDeposit.xml", "DepNo, PaySort, CkDate, RecLed.CustNo, CkNo", "Deposit Report for " & LogonDate, "", "")
					' The Date of Deposit filter is added only when the accounting package
					' property equals AccountingClassic. It defaults to the logon date in
					' short-date form.
					If m_objProp.Value(DorteRioBase.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.AccountingClassic Then NewField("DepositDate", "Date of Deposit", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, Format(LogonDate, "short date"))
					' Transaction Date filters the check date with a DateBegin filter and no
					' default.
					NewField("CkDate", "Transaction Date", FieldTypeEnum.DateBegin, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
				' Log of emailed purchase orders in [Counter] order.
				Case ReportsEnum.EmailPOHistory
					Init("SELECT [Counter], Vendor, VenName, Email, PO, DateSent, TimeSent, SentBy FROM EmailPO", "Email Purchase History", "rptEmailPOHistory.xml", "[Counter]", "Email Purchase History", "", "")
					' The filters name EmailPO columns with the table prefix, matching the
					' single-table FROM.
					NewField("EmailPO.Vendor", "Vendor", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Vendor, True, 4)
					NewField("EmailPO.Email", "Email Address", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 40)
					NewField("EmailPO.DateSent", "Date Sent", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
				' Log of emailed invoices in [Counter] order.
				Case ReportsEnum.EmailInvoiceHistory
					Init("SELECT [Counter], CustNo, CustName, Email, Invoice, DateSent, TimeSent, SentBy FROM EmailInv", "Email Invoice History", "rptEmailInvoiceHistory.xml", "[Counter]", "Email Invoice History", "", "")
					' The customer filter uses the lookup-table search type, like the other
					' customer number filters.
					NewField("EmailInv.CustNo", "Customer", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7)
					NewField("EmailInv.Email", "Email Address", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 40)
					NewField("EmailInv.DateSent", "Date Sent", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
				' Received inventory. Inven and InvQuan are LEFT JOINed for units and bin
				' location.
				Case ReportsEnum.ReceivingReport
					' Init gives an empty ordering. The Part Number sort supplies one.
					Init("SELECT InvRec.Part, InvRec.[Desc], Cost, Quan, RecDate, PONum, InvRec.Vendor, InvRec.WH, CUnits, BuySellR, InvQuan.Aisle, InvQuan.Bin FROM (InvRec LEFT JOIN Inven ON InvRec.Part = Inven.Part) LEFT JOIN InvQuan ON InvRec.Part = InvQuan.Part AND InvRec.WH = InvQuan.WH", "Receiving Report", "rptInventoryReceivingReport.xml", "", "Receiving Report", "", "")
					NewField("InvRec.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					NewField("RecDate", "Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("InvRec.PONum", "P.O.", FieldTypeEnum.Text, "000000000000000", Models.ViewStructure.eSearchType.NoSearch, True, 15)
					NewField("InvRec.Vendor", "Vendor", FieldTypeEnum.Letters, "0000", Models.ViewStructure.eSearchType.Vendor, True, 4)
					' Part Number orders by part, receive date and PO number with the default
					' layout.
					NewSort("Part Number", "InvRec.Part, InvRec.RecDate, InvRec.PONum", "rptInventoryReceivingReport.xml", "SELECT InvRec.Part, InvRec.[Desc], Cost, Quan, RecDate, PONum, InvRec.Vendor, InvRec.WH, CUnits, BuySellR, InvQuan.Aisle, InvQuan.Bin FROM (InvRec LEFT JOIN Inven ON InvRec.Part = Inven.Part) LEFT JOIN InvQuan ON InvRec.Part = InvQuan.Part AND InvRec.WH = InvQuan.WH")
					' The vendor orders add Vendor's Company and FirstName through a LEFT OUTER
					' JOIN and use the by-vendor layout. Each ordering names a single column:
					' part, receive date or PO number.
					NewSort("Vendor, Part", "InvRec.Part", "rptInventoryReceivingReportByVendor.xml", "SELECT InvRec.Part, InvRec.[Desc], Cost, Quan, RecDate, PONum, InvRec.Vendor, InvRec.WH, Company, FirstName, CUnits, BuySellR, InvQuan.Aisle, InvQuan.Bin FROM ((InvRec LEFT OUTER JOIN Vendor ON InvRec.Vendor = Vendor.Vendor) LEFT OUTER JOIN Inven ON InvRec.Part = Inven.Part) LEFT OUTER JOIN InvQuan ON InvRec.Part = InvQuan.Part AND InvRec.WH = InvQuan.WH")
					NewSort("Vendor, Date", "InvRec.RecDate", "rptInventoryReceivingReportByVendor.xml", "SELECT InvRec.Part, InvRec.[Desc], Cost, Quan, RecDate, PONum, InvRec.Vendor, InvRec.WH, Company, FirstName, CUnits, BuySellR, InvQuan.Aisle, InvQuan.Bin FROM ((InvRec LEFT OUTER JOIN Vendor ON InvRec.Vendor = Vendor.Vendor) LEFT OUTER JOIN Inven ON InvRec.Part = Inven.Part) LEFT OUTER JOIN InvQuan ON InvRec.Part = InvQuan.Part AND InvRec.WH = InvQuan.WH")
					NewSort("Vendor, P.O.", "InvRec.PONum", "rptInventoryReceivingReportByVendor.xml", "SELECT InvRec.Part, InvRec.[Desc], Cost, Quan, RecDate, PONum, InvRec.Vendor, InvRec.WH, Company, FirstName, CUnits, BuySellR, InvQuan.Aisle, InvQuan.Bin FROM ((InvRec LEFT OUTER JOIN Vendor ON InvRec.Vendor = Vendor.Vendor) LEFT OUTER JOIN Inven ON InvRec.Part = Inven.Part) LEFT OUTER JOIN InvQuan ON InvRec.Part = InvQuan.Part AND InvRec.WH = InvQuan.WH")
					
				' Point-of-sale ledger lines per register, for the cash drawer.
				Case ReportsEnum.CashReconciliation
					' Only POS and Credit POS invoices are kept, and SUB lines are dropped. The
					' Customer join is INNER, so POS sales need a customer record. Ordering by
					' register, then invoice, groups each drawer's sales.
					Init("SELECT [Count], Prod, [Desc], Quan, [Amount], Tax1, Tax2, Tax3, Tax4, Tax5, Tax6, Sales.Invoice, RegID, EntDate, AmtCash, AmtCharge, AmtCheck, AmtCreditC, AmtChng, AmtAppliedCredits, Customer.CustNo, LastName, FirstName FROM (SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice) INNER JOIN Customer ON Sales.CustNo = Customer.CustNo", "Cash Drawer Reconciliation", "rptCashReconciliation.xml", "RegID, Sales.Invoice", "Cash Drawer Reconciliation", "(InvType = 'POS' or InvType = 'Credit POS') and (Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB')", "")
					' The entry date range defaults to the logon date.
					NewField("EntDate", "Entry Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, LogonDate)
					' Register ID is filtered as two-character text.
					NewField("RegID", "Register ID", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, False, 2, "")
					NewField("Sales.Hold", "On Hold", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 3, "No")
					
				' Assembly components with stock and pricing.
				Case ReportsEnum.InvAssemblyList
					' Inven is joined twice: once for the subpart, and once under the alias
					' InvenDesc for the assembly's own description and prices. InvQuan here is a
					' correlated subquery that sums Quan minus QuanOut over type-I activity of the
					' subpart. It is null when none exists. The ordering keeps each assembly's
					' components in [Count] order.
					Init("SELECT InvAssem.Part, InvAssem.[Count], SubPart, InvAssem.Quan As SubQuan, Inven.[Desc] as SubPartDesc, Inven.AverageC, InvenDesc.[Desc] as AssemDesc, InvenDesc.PriceA, InvenDesc.PriceB, InvenDesc.PriceC, Inven.BuySellR, Inven.[Type] AS InvenType, Inven.[BPrice] AS Cost, (SELECT SUM(Quan-QuanOut) FROM InvenAct WHERE InvenAct.Part = InvAssem.SubPart AND InvenAct.Type = 'I') AS InvQuan FROM ((InvAssem LEFT JOIN Inven ON InvAssem.SubPart = Inven.Part) LEFT JOIN Inven as InvenDesc ON InvAssem.Part = InvenDesc.Part)", "Assembly List", "rptInventoryAssemblyList.xml", "InvAssem.Part, InvAssem.[Count], SubPart", "Assembly List", "", "")
					NewField("InvAssem.Part", "Part Range", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Part, True, 36)
					' Category, subcategory and vendor filters name InvenDesc, so they filter on
					' the assembly, not on its components.
					NewField("InvenDesc.Cat", "Category", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Catalog, True, 60)
					NewField("InvenDesc.SubCat", "SubCategory", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					NewField("InvenDesc.Vendor", "Vendor", FieldTypeEnum.Letters, "0000", Models.ViewStructure.eSearchType.Vendor, True, 4)
				' Pay setup per employee and pay item.
				Case ReportsEnum.EmployeePayrollSetup
					' MaritalStatus and PayPeriodType are converted from codes to captions, and
					' unlisted codes become empty. PayItemTypeOrder maps item type 100 to '0'
					' (gross pay), 500 to 700 to '1' (taxes) and 200 to 400 to '2' (deductions).
					' The PayItemTypeName captions follow the same grouping.
					Init("SELECT Employee.EmpNo, EmpName, LastName, FirstName, Suffix, MaritalStatus = CASE Employee.MaritalStatus WHEN 0 THEN 'Single' WHEN 1 THEN 'Married' Else '' END, PayPeriodType = CASE Employee.PayPeriodType WHEN 0 THEN 'None' WHEN 1 THEN 'Weekly' WHEN 2 THEN 'Bi-weekly' WHEN 3 THEN 'Semi-monthly' WHEN 4 THEN 'Monthly' WHEN 6 THEN 'Yearly' Else '' END, PRWorkComp.Code AS WorkCompCode, PRPayItem.Name AS ItemName, PayItemTypeOrder = CASE PRPayItem.ItemType WHEN 100 THEN '0' WHEN 200 THEN '2' WHEN 300 THEN '2' WHEN 400 THEN '2' WHEN 500 THEN '1' WHEN 600 THEN '1' WHEN 700 THEN '1' Else '' END, PayItemTypeName = CASE PRPayItem.ItemType WHEN 100 THEN 'Gross Pay' WHEN 200 THEN 'Deductions' WHEN 300 THEN 'Deductions' WHEN 400 THEN 'Deductions' WHEN 500 THEN 'Taxes' WHEN 600 THEN 'Taxes' WHEN 700 THEN 'Taxes' Else '' END, EmployeePay.Rate, EmployeePay.Allowances, SecAllowances, EmployeePay.Additional AS AdditionalWH, LimitPerEmp FROM ((Employee INNER JOIN EmployeePay ON Employee.EmpNo = EmployeePay.EmpNo) INNER JOIN PRPayItem ON EmployeePay.PayItemID = PRPayItem.ItemID) LEFT JOIN PRWorkComp ON Employee.WorkComp = PRWorkComp.[ID]", "Employee Payroll Setup Report", "rptEmployeePayrollSetupReport.xml", "LastName, FirstName, Employee.EmpNo, PayItemTypeOrder, ItemName", "Employee Payroll Setup Report", "", "")
					NewField("Employee.EmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					NewField("Employee.Inactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "No")
					' Both sorts pass only a name and ordering. The second puts the employee
					' number first, and both then order by the item type order and item name.
					NewSort("Name", "LastName, FirstName, Employee.EmpNo, PayItemTypeOrder, ItemName")
					NewSort("Employee Number", "Employee.EmpNo, LastName, FirstName, PayItemTypeOrder, ItemName")
				' Employee address and personnel data. PRWorkComp is LEFT JOINed for the code.
				Case ReportsEnum.EmployeeDataAddress
					' The fixed condition keeps employees whose Unassign is not 'Y'. A null
					' Unassign fails <> and is dropped as well.
					Init("SELECT EmpNo, EmpName, Firstname, Lastname, Add1, Add2, City, State, Zip, SocSecNum, Phone, License, BirthDate,  PRWorkComp.Code, EmployDate, TerminationDate, Employee.Inactive, EmergencyContact, EmergencyPhones FROM Employee LEFT JOIN PRWorkComp ON Employee.WorkComp = PRWorkComp.[ID]", "Employee Data Address Report", "rptEmployeeDataAddressReport.xml", "Lastname, Firstname, EmpNo", "Employee Data Address Report", "Unassign <> 'Y'", "")
					NewField("Employee.EmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					NewField("Employee.Inactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "No")
				' Raise history per employee, ordered by name, number and raise date.
				Case ReportsEnum.EmployeeRaiseReview
					Init("SELECT EmpName, Employee.EmpNo, RaiseDate, RaiseAmount, NextReview, [Note] FROM EmployeeRaise INNER JOIN Employee ON EmployeeRaise.EmpNo = Employee.EmpNo", "Employee Raise Review Report", "rptEmployeeRaiseReview.xml", "EmpName, Employee.EmpNo, RaiseDate", "Employee Raise Review Report", "", "")
					NewField("Employee.EmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					' Two date-range filters: one for the raise date and one for the next review
					' date.
					NewField("EmployeeRaise.RaiseDate", "Date of raise", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("EmployeeRaise.NextReview", "Next review date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
				' Customers with each of their locations.
				Case ReportsEnum.CustomerList
					' Location is INNER, so a customer without locations does not appear. The
					' fixed condition excludes customer number '0000000'. Location address and
					' phone columns are renamed with a Loc prefix so they do not collide with the
					' customer's own.
					Init("SELECT 'SORT' as SortKey, Customer.LastName, Customer.FirstName, Customer.Add1, Customer.Add2, Customer.City, Customer.State, Customer.Zip, Customer.Phone1, Customer.Phone2, Customer.Phone3, Customer.Phone4, Customer.lblPhone1, Customer.lblPhone2, Customer.lblPhone3, Customer.lblPhone4, Location.CustNo, Location.LocNo, Location.Add1 as LocAdd1, Location.Add2 as LocAdd2, Location.City as LocCity, Location.State as LocState, Location.Zip as LocZip, Location.Phone1 as LocPhone1, Location.Phone2 as LocPhone2, Location.Phone3 as LocPhone3, Location.Phone4 as LocPhone4, Location.Contact, Location.Contact2, Location.Contact3, Location.Contact4, LocName FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo", "Customer List Report", "rptCustomerList.xml", "LastName, Customer.CustNo", "Customer List Report", "Customer.CustNo <> '0000000'", "")
					NewField("Customer.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					' [Zone] is filterable but not selected.
					NewField("[Zone]", "Zone", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, "")
					NewField("Location.Zip", "Zip Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("Location.State", "State", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 2, "")
					NewField("LocNo", strLocationStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, "")
					' Separate customer and location Inactive flags, each defaulting to "No".
					NewField("CustomerInactive", "Customer inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "No")
					NewField("LocationInactive", "Location inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "No")
					' Uses AddSort with empty strings for layout and SQL, unlike the other
					' branches that call NewSort. An empty string, like Nothing, has length 0, so
					' the selection loop at the end will not switch the layout for these orders.
					AddSort("Name", "LastName+Customer.CustNo", "", "", "LastName, Customer.CustNo, Location.LocNo")
					AddSort("Customer Num", "Customer.CustNo", "", "", "Customer.CustNo, Location.LocNo")
				' One sheet per customer location, with credit, terms, tax, labour rates and
				' contacts.
				Case ReportsEnum.CustomerDataSheet
					' CustLaborRate is LEFT JOINed on Location.LaborID, so locations without a
					' rate keep null LaborRate and HelperRate. The fixed condition excludes
					' customer '0000000'. Location.CustNo is renamed LocCustNo because
					' Customer.CustNo is also selected.
					Init("SELECT 'SORT' as SortKey, Customer.CustNo, Customer.LastName, Customer.FirstName, Customer.Add1, Customer.Add2, Customer.City, Customer.State, Customer.Zip, Customer.Phone1, Customer.Phone2, Customer.CreditRate, Customer.Terms, Customer.PriceCode, Customer.Discount, Customer.LateCharge, Customer.RequirePO, Customer.Phone3, Customer.Phone4, Customer.lblPhone1, Customer.lblPhone2, Customer.lblPhone3, Customer.lblPhone4, Location.CustNo as LocCustNo, Location.LocNo, Location.Add1 as LocAdd1, Location.Add2 as LocAdd2, Location.City as LocCity, Location.State as LocState, Location.Zip as LocZip, Location.Phone1 as LocPh1, Location.Phone2 as LocPh2, Location.TaxCode, CustLaborRate.Labor AS LaborRate, CustLaborRate.Helper AS HelperRate, Location.[Zone], Location.Contact, Location.Contact2, Location.Contact3, Location.Contact4, Location.Contact5, Location.Contact6, Location.Extension, Location.Extension2, Location.Extension3, Location.Extension4, Location.Extension5, Location.Extension6, Location.Salutation, Location.Branch, Location.TripCharge, Location.Email, Location.SalesRef, Location.Phone3 as LocPh3, Location.Phone4 as LocPh4, Location.Phone5 as LocPh5, Location.Phone6 as LocPh6, [Notes], LocName FROM (Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo) LEFT JOIN CustLaborRate ON Location.LaborID = CustLaborRate.[ID]", "Customer Data Sheets", "rptCustomerDataSheet.xml", "Customer.CustNo", "Customer Data Sheet", "Customer.CustNo <> '0000000'", "")
					NewField("Customer.CustNo", strCustomerStr & " Num", FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7, "")
					NewField("Customer.LastName", "Last Name", FieldTypeEnum.Letters, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("LocName", "Location Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 50, "")
					' The Zone filter names Location.[Zone] with the table prefix, while the
					' Customer List names [Zone] bare.
					NewField("Location.[Zone]", "Zone", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 7, "")
					NewField("Location.Zip", "Zip Code", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 10, "")
					NewField("Location.State", "State", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 2, "")
					NewField("Location.LocNo", strLocationStr, FieldTypeEnum.Text, "00000", Models.ViewStructure.eSearchType.NoSearch, False, 5, "")
					NewField("CustomerInactive", "Customer inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "No")
					NewField("LocationInactive", "Location inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "No")
					' NewSort with Nothing as the layout, unlike the Customer List's AddSort with
					' empty strings. The orderings are the same pair.
					NewSort("Name", "LastName+Customer.CustNo", Nothing, "", "LastName, Customer.CustNo, Location.LocNo")
					NewSort("Customer Num", "Customer.CustNo", Nothing, "", "Customer.CustNo, Location.LocNo")
				' Job profit and loss lines from ViewGeneralJournal for the job's customer.
				Case ReportsEnum.JobProfitLossDetail
					' The condition keeps income and expense categories plus WIP accounts
					' (WIPAccount = -1), excluding voided rows, rows with no JobID and Source
					' values below 100. The ordering groups by job, then income-statement group
					' and order, then cost type and class. The Customer join on JobCustNo is
					' INNER, so journal lines whose job customer is missing are dropped.
					Init("SELECT ViewGeneralJournal.*, Customer.LastName, Customer.FirstName FROM [ViewGeneralJournal] INNER JOIN Customer ON [ViewGeneralJournal].JobCustNo = Customer.CustNo", "Job Profit and Loss Detail", "rptJobProfitLossDetail.xml", "[JobName], [JobID], IncomeStatementGroup, IncomeStatementOrder, [CostType], [JobClassName], [JobClassID], [TransDate]", "Job Profit and Loss Detail", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E' or WIPAccount = -1) AND [Voided] = 0 and [JobID] <> '' and [Source] >= 100", "")
					NewField("JobName", strJobNameStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Job, True, 40)
					' Status and Type filter through the job status and job type lists.
					NewField("JobStatus", "Status", FieldTypeEnum.JobStatus, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("JobType", "Type", FieldTypeEnum.JobType, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("JobInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 1, "No")
					NewField("Account", "Account", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Account, True, 10)
					NewField("JobSalesperson", strSalesPersonStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					NewField("Dept", strDeptStr, FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, True, 2)
					NewField("Division", strDivisionStr, FieldTypeEnum.Division, "", Models.ViewStructure.eSearchType.NoSearch, False, 100)
					NewField("JobStart", "Start Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("JobProjEnd", "Projected End Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' Transaction Date range, 100 wide.
					NewField("TransDate", "Transaction Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 100)
					' Pref1 receives the open period when m_objProp is set, as in the General
					' Journal branch.
					If Not m_objProp Is Nothing Then Pref1 = OpenPeriod(m_objProp.ConnectionObject)
					
				' Same SQL, condition, ordering and filters as the detail version; only the layout
				' and titles differ.
				Case ReportsEnum.JobProfitLossSummary
					Init("SELECT ViewGeneralJournal.*, Customer.LastName, Customer.FirstName FROM [ViewGeneralJournal] INNER JOIN Customer ON [ViewGeneralJournal].JobCustNo = Customer.CustNo", "Job Profit and Loss Summary", "rptJobProfitLossSummary.xml", "[JobName], [JobID], IncomeStatementGroup, IncomeStatementOrder, [CostType], [JobClassName], [JobClassID], [TransDate]", "Job Profit and Loss Summary", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E' or WIPAccount = -1) AND [Voided] = 0 and [JobID] <> '' and [Source] >= 100", "")
					NewField("JobName", strJobNameStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Job, True, 40)
					NewField("JobStatus", "Status", FieldTypeEnum.JobStatus, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("JobType", "Type", FieldTypeEnum.JobType, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("JobInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 1, "No")
					NewField("Account", "Account", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Account, True, 10)
					NewField("JobSalesperson", strSalesPersonStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					NewField("Dept", strDeptStr, FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, True, 2)
					NewField("Division", strDivisionStr, FieldTypeEnum.Division, "", Models.ViewStructure.eSearchType.NoSearch, False, 100)
					NewField("JobStart", "Start Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("JobProjEnd", "Projected End Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("TransDate", "Transaction Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 100)
					' Same open-period Pref1 assignment as the detail version.
					If Not m_objProp Is Nothing Then Pref1 = OpenPeriod(m_objProp.ConnectionObject)
					
				' Labour cost per job from the general journal.
				Case ReportsEnum.LaborReport
					' The condition is built by concatenation and reads as: expense category only,
					' not voided, with a JobID, Source at least 100 and not 400, Active -1 and
					' CostType 200. It is narrower than the profit and loss condition, which also
					' admits income and WIP rows.
					Init("SELECT ViewGeneralJournal.*, Customer.LastName, Customer.FirstName FROM [ViewGeneralJournal] INNER JOIN Customer ON [ViewGeneralJournal].JobCustNo = Customer.CustNo", "Job Labor Report", "rptLaborReportByJob.xml", "[JobName], [JobID], [JobClassName], [JobClassID], [TransDate]", "Job Labor Report", "[AcctCatGroup] = 'E' " & " AND " & " [Voided] = 0 and [JobID] <> '' and [Source] >= 100 and [Source] <> 400 and [Active] = -1 and CostType = 200", "")
					NewField("JobName", strJobNameStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Job, True, 40)
					NewField("JobStatus", "Status", FieldTypeEnum.JobStatus, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("JobInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 1, "No")
					NewField("JobStart", "Start Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("JobProjEnd", "Projected End Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("TransDate", "Transaction Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' The employee filter names CheckTieEmpNo, the employee column on journal
					' rows.
					NewField("CheckTieEmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					NewField("Dept", strDeptStr, FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, True, 2)
					' The sort picker is captioned Order By, because the two entries change
					' grouping, not report type.
					SortCaption = "Order By"
					' The Job order matches the default. The Department order groups by [Dept] and
					' [DeptID] under its own layout, and both keep the same SQL.
					NewSort("Job", "[JobName], [JobID], [JobClassName], [JobClassID], [TransDate]", "rptLaborReportByJob.xml", "SELECT ViewGeneralJournal.*, Customer.LastName, Customer.FirstName FROM [ViewGeneralJournal] INNER JOIN Customer ON [ViewGeneralJournal].JobCustNo = Customer.CustNo")
					NewSort("Department", "[Dept], [DeptID], [JobClassName], [JobClassID], [TransDate]", "rptLaborReportByDept.xml", "SELECT ViewGeneralJournal.*, Customer.LastName, Customer.FirstName FROM [ViewGeneralJournal] INNER JOIN Customer ON [ViewGeneralJournal].JobCustNo = Customer.CustNo")
				' Active accounts from ViewChartOfAccounts, through the fixed condition Inactive =
				' 0.
				Case ReportsEnum.ChartOfAccountsReport
					' The ordering starts with [ID], then AccountSort and ParentAccount, then
					' Account, which keeps child accounts under their parents.
					Init("SELECT * FROM ViewChartOfAccounts", "Chart of Accounts", "rptChartOfAccounts.xml", "[ID], AccountSort, ParentAccount, Account", "Chart of Accounts", "Inactive = 0", "")
					' The filter uses the FinancialAccount type with the account search.
					NewField("Account", "Account", FieldTypeEnum.FinancialAccount, "", Models.ViewStructure.eSearchType.Account, True, 15)
					
				' Uncleared or partly cleared register entries for three account categories.
				Case ReportsEnum.RegisterOpenTrans
					' Keeps rows with Source above 100 that are not voided and are active, whose
					' AcctCatID is '01', '08' or '09', and whose Cleared is 0 or 50. The ordering
					' is account, then amount, date and document.
					Init("SELECT * FROM [ViewGeneralJournal]", "Register Open Transactions", "rptRegisterOpenTransactions.xml", "[Account], [Amount], [TransDate], [DocNum]", "Register Open Transactions", "Source > 100 and Voided = 0 and Active = -1 and ([AcctCatID] = '01' OR [AcctCatID] = '08' OR [AcctCatID] = '09') AND (Cleared = 0 OR Cleared = 50)", "")
					NewField("Account", "Account", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Account, False, 10)
					' The date filter uses the single-date type, width 0.
					NewField("TransDate", strDateStr, FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					
				' Vendor transactions from ViewPayablesLedger. Only rows with an AccrualVendor are
				' kept.
				Case ReportsEnum.VendorTransList
					Init("SELECT VendorFirstName, VendorCompany, AccrualVendor, PeriodID, TransID, TransDate, Amount, TransTypeName, DocNum, DiscountTaken FROM ViewPayablesLedger", "Vendor Transaction List", "rptVendorTransactionList.xml", "VendorFirstName, VendorCompany, AccrualVendor, TransDate", "Vendor Transaction List", "AccrualVendor <> ''", "")
					' The Account filter's default comes from a property read without checking
					' m_objProp for Nothing.
					NewField("Account", strAcctStr, FieldTypeEnum.Account, "", Models.ViewStructure.eSearchType.Account, True, 0, m_objProp.Value(DorteRioBase.eProperties.propInvPurchCR))
					NewField("TransType", "Type", FieldTypeEnum.POTransTypeList, "", Models.ViewStructure.eSearchType.NoSearch, False, 0)
					NewField("Source", "Source", FieldTypeEnum.NumberLookupList, "", Models.ViewStructure.eSearchType.NoSearch, False, 0)
					' The vendor filter names AccrualVendor, the column the fixed condition
					' requires to be non-empty.
					NewField("AccrualVendor", strVendorStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Vendor, True, 4)
					NewField("TransDate", strDateStr, FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 6)
					NewField("AddedDate", "Date Added", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 6)
					NewField("DocNum", strDocumentStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					' The Vendor order matches the default.
					NewSort("Vendor", "VendorFirstName, VendorCompany, AccrualVendor, TransDate", "rptVendorTransactionList.xml", "SELECT VendorFirstName, VendorCompany, AccrualVendor, PeriodID, TransID, TransDate, Amount, TransTypeName, DocNum, DiscountTaken FROM ViewPayablesLedger")
					' Modified Date adds Modified to the select list and sorts it newest first,
					' with a layout of its own.
					NewSort("Modified Date", "Modified DESC", "rptVendorTransactionListByModDate.xml", "SELECT VendorFirstName, VendorCompany, AccrualVendor, PeriodID, TransID, TransDate, Amount, TransTypeName, DocNum, DiscountTaken, Modified FROM ViewPayablesLedger")
				' Job transactions from ViewJobTransactions, grouped by job, cost type, class and
				' WIP flag.
				Case ReportsEnum.JobReport
					Init("SELECT * FROM ViewJobTransactions", "Job Report", "rptJobReport.xml", "JobName, JobID, CostType, JobClassName, WIPAccount", "Job Report", "", "")
					NewField("JobName", "Job Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Job, True, 15)
					NewField("JobStatus", "Status", FieldTypeEnum.JobStatus, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("JobType", "Type", FieldTypeEnum.JobType, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					NewField("JobInactive", "Inactive", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 1, "No")
					NewField("JobSalesperson", strSalesPersonStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, True, 4)
					NewField("JobStart", "Start Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("JobProjEnd", "Projected End Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("TransDate", "Transaction Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					' The End Date filter on JobActualEnd appears only in this job report, next to
					' the start and projected-end filters.
					NewField("JobActualEnd", "End Date", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 10)
					NewField("Dept", strDeptStr, FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, True, 2)
					NewField("Division", strDivisionStr, FieldTypeEnum.Division, "", Models.ViewStructure.eSearchType.NoSearch, False, 100)
					
					' Summary keeps the view's own columns. Detail joins Customer on JobCustNo for
					' names, so detail rows whose job customer is missing are dropped.
					SortCaption = "Type"
					NewSort("Summary", "JobName, JobID, CostType, JobClassName, WIPAccount", "rptJobReportSummary.xml", "SELECT * FROM ViewJobTransactions")
					NewSort("Detail", "JobName, JobID, CostType, JobClassName, WIPAccount", "rptJobReport.xml", "SELECT ViewJobTransactions.*, Customer.LastName, Customer.FirstName FROM [ViewJobTransactions] INNER JOIN [Customer] ON [ViewJobTransactions].JobCustNo = [Customer].CustNo")
					
				' Cleared register entries for the reconciliation.
				Case ReportsEnum.ReconciliationReport
					' Keeps rows reconciled on their cleared date whose Cleared is 100 or 200. The
					' ordering splits TransDate into year, month and day, so the time of day never
					' reorders entries within one date; DocNum breaks ties.
					Init("SELECT * FROM ViewRegister", "Reconciliation Report", "rptReconciliation.xml", "Account, AccountID, YEAR(TransDate), MONTH(TransDate), DAY(TransDate), DocNum", "Reconciliation Report", "ReconDate = ClearedDate and (Cleared = 100 or Cleared = 200)", "")
					' A single account filter; it is the only filter this report has.
					NewField("Account", "Account", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Account, False, 10)
					
				' Open payables as of a chosen date, with each item's unpaid state worked out in
				' whole cents.
				Case ReportsEnum.APAgingDetail
					' Each aging and liability branch declares its own Ledger helper. Every Case
					' is its own block in Visual Basic, so the repeated names do not clash.
					Dim dp As New Ledger
					' The helper must be given m_objProp's connection before the fiscal-name
					' lookups on the next line.
					dp.SetConnection(m_objProp.ConnectionObject)
					' Turns OpenPeriod's result into a fiscal ID, then into the fiscal year's
					' name, all on the same connection.
					Dim strFiscalName As String = dp.FiscalNameFROMID(dp.FiscalIDFromPeriodID(OpenPeriod(m_objProp.ConnectionObject)))
					' AmountBig is Amount times 100 cast to NUMERIC(12,0), so 125.40 becomes
					' 12540. The subquery negates the sum of linked, unvoided entries dated up to
					' the aging date. For example, linked payments of -125.40 give 12540.
					' AgingDate repeats the chosen date on every row. Accrual types 100 and 250
					' count as payables.
					Init("SELECT TransID, EntryID, AccrualVendor, VendorFirstName, VendorCompany, TransTypeName, TransDate, DocNum, Reference, DueDate, CAST((Amount * 100) AS NUMERIC(12,0)) as AmountBig, (SELECT CAST(-SUM(Amount * 100) AS NUMERIC(12,0)) AS SumAmount FROM FinLedger WHERE AccrualLinkEntryID = ViewGeneralJournal_1.EntryID and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]) AS AccrualPaidAmountBig, [TOKENFROM:Date] AS [AgingDate] FROM ViewGeneralJournal AS ViewGeneralJournal_1", "Payables Aging Detail", "rptAPAgingDetail.xml", "VendorFirstName, VendorCompany, AccrualVendor, DueDate, TransDate", "Payables Aging Detail", "(AccrualType = 100 or AccrualType = 250) and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]", "")
					' Keeps rows whose cent amount differs from what has been paid. For example,
					' 12540 against 10000 stays, and 12540 against 12540 goes. With no linked
					' entries the subquery's SUM is null, and a comparison with null is not true,
					' so the explicit is-null clause keeps non-zero items that have no payments.
					FilterAfterOpen = "AmountBig <> AccrualPaidAmountBig or (AmountBig <> 0 and AccrualPaidAmountBig is null)"
					NewField("Account", "Account", FieldTypeEnum.FinancialAccount, "", Models.ViewStructure.eSearchType.Account, False, 10)
					NewField("AccrualVendor", strVendorStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Vendor, True, 4)
					' The nameless Date field defaults to today in short-date form. Its Date
					' caption matches the TOKENFROM markers in the SQL and condition above.
					NewField("", "Date", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, Now.ToShortDateString, True)
					' The due date filter uses the single-date type, width 0.
					NewField("DueDate", "Due Date", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("AddedDate", "Date Added", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("DocNum", strDocumentStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					
				' Same computation as the aging detail, with the vendor phone added, a summary
				' layout, and job, department and division filters.
				Case ReportsEnum.APAgingSummary
					Dim dp As New Ledger
					dp.SetConnection(m_objProp.ConnectionObject)
					Dim strFiscalName As String = dp.FiscalNameFROMID(dp.FiscalIDFromPeriodID(OpenPeriod(m_objProp.ConnectionObject)))
					' AmountBig and the negated linked-payment sum are computed exactly as in the
					' detail branch, so both reports agree on which items are open.
					Init("SELECT TransID, EntryID, AccrualVendor, VendorFirstName, VendorCompany, VendorPhone, TransTypeName, TransDate, DocNum, Reference, DueDate, CAST((Amount * 100) AS NUMERIC(12,0)) as AmountBig, (SELECT CAST(-SUM(Amount * 100) AS NUMERIC(12,0)) AS SumAmount FROM FinLedger WHERE AccrualLinkEntryID = ViewGeneralJournal_1.EntryID and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]) AS AccrualPaidAmountBig, [TOKENFROM:Date] AS [AgingDate] FROM ViewGeneralJournal AS ViewGeneralJournal_1", "Payables Aging Summary", "rptAPAgingSummary.xml", "VendorFirstName, VendorCompany, AccrualVendor, DueDate, TransDate", "Payables Aging Summary", "(AccrualType = 100 or AccrualType = 250) and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]", "")
					' Same open-item rule as the detail branch.
					FilterAfterOpen = "AmountBig <> AccrualPaidAmountBig or (AmountBig <> 0 and AccrualPaidAmountBig is null)"
					NewField("Account", "Account", FieldTypeEnum.FinancialAccount, "", Models.ViewStructure.eSearchType.Account, False, 10)
					NewField("AccrualVendor", strVendorStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Vendor, True, 4)
					' Defaults to today and is tied to the Date markers in the SQL, as in the
					' detail branch.
					NewField("", "Date", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, Now.ToShortDateString, True)
					NewField("DueDate", "Due Date", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("AddedDate", "Date Added", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("DocNum", strDocumentStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					' Job, department and division filters exist only in the summary version of
					' the aging report.
					NewField("JobName", strJobNameStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Job, True, 40)
					NewField("Dept", strDeptStr, FieldTypeEnum.Text, "00", Models.ViewStructure.eSearchType.Department, True, 2)
					NewField("Division", strDivisionStr, FieldTypeEnum.Division, "", Models.ViewStructure.eSearchType.NoSearch, False, 100)
				' 1099 amounts from View1099, per vendor, category and account.
				Case ReportsEnum.Vendor1099
					' Column names with spaces, such as [First Name] and [1099 Category], are
					' bracketed in the ordering.
					Init("SELECT * FROM View1099", "1099 Report", "rpt1099Detail.xml", "[Company], [First Name], [Vendor], [1099 Category], [Account Number]", "1099 Report", "", "")
					NewField("TransDate", strDateStr, FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					' Summary is listed before Detail, although Init's default layout is the
					' detail one.
					NewSort("Summary", "[Company], [First Name], [Vendor], [1099 Category], [Account Number]", "rpt1099Summary.xml", "SELECT * FROM View1099")
					NewSort("Detail", "[Company], [First Name], [Vendor], [1099 Category], [Account Number]", "rpt1099Detail.xml", "SELECT * FROM View1099")
					SortCaption = "Type"
					' Two independent query groups. Vendors chooses between vendors flagged
					' Print1099 = -1 and all vendors, and Accounts chooses between categories
					' above 0 and all accounts.
					NewQueryField("Vendors")
					NewQuery("1099 Only", "(Print1099 = -1)")
					NewQuery("All Vendors", "")
					NewQueryField("Accounts")
					NewQuery("1099 Only", "([1099 Category] > 0)")
					NewQuery("All Accounts", "")
					
				' Time sheet entries with pay item, department, job, class and work-comp names.
				Case ReportsEnum.PayrollTimeEntryReport
					' Employee and PRPayItem are INNER, so an entry needs both. Department, job,
					' class and work-comp are LEFT JOINs, so missing ones show as null. The
					' ordering keeps each employee's entries by date and TimeSheetOrder.
					Init("SELECT FirstName, LastName, TimeSheetOrder, TimeSheetID, PRTimeEntry.EmpNo, PRTimeEntry.[Date] AS DateWorked, Hours, Dispatch, Processed, PRPayItem.[Name] AS PayItemName, SlDept.Dept AS DeptName, SlDept.[Desc] AS DeptDesc, Jobs.Name AS JobName, JobClass.Name AS JobClassName, PRWorkComp.Code AS WorkCompCode FROM (((((PRTimeEntry INNER JOIN Employee ON PRTimeEntry.EmpNo = Employee.EmpNo) INNER JOIN PRPayItem ON PRTimeEntry.PayItemID = PRPayItem.ItemID) LEFT JOIN SlDept ON PRTimeEntry.DeptID = SlDept.DeptID) LEFT JOIN Jobs ON PRTimeEntry.JobID = Jobs.JobID) LEFT JOIN JobClass ON PRTimeEntry.JobClassID = JobClass.JobClassID) LEFT JOIN PRWorkComp ON PRTimeEntry.WorkCompID = PRWorkComp.[ID]", "Payroll Time Entry Report", "rptPayrollTimeEntryReport.xml", "LastName, FirstName, PRTimeEntry.EmpNo, PRTimeEntry.[Date], TimesheetOrder", "Time Entry Report", "", "")
					NewField("PRTimeEntry.[Date]", strDateStr, FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("PRTimeEntry.[EmpNo]", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					NewField("PRTimeEntry.Processed", "Processed", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 0)
					' Type filters PayTypeSub through the payroll type list.
					NewField("PayTypeSub", "Type", FieldTypeEnum.PayrollTypeList, "", Models.ViewStructure.eSearchType.NoSearch, False, 0)
					' Both orders pass an empty SQL. Wage Item inserts PayItemName before the date
					' and uses its own layout.
					NewSort("Date", "LastName, FirstName, PRTimeEntry.EmpNo, PRTimeEntry.[Date], TimesheetOrder", "rptPayrollTimeEntryReport.xml", "")
					NewSort("Wage Item", "LastName, FirstName, PRTimeEntry.EmpNo, PayItemName, PRTimeEntry.[Date], TimesheetOrder", "rptPayrollTimeEntryByWage.xml", "")
					SortCaption = "Order By"
				' Payroll liabilities from ViewPayrollReporting, as a summary or by employee.
				Case ReportsEnum.PayrollLiabilityReport
					Init("SELECT * FROM ViewPayrollReporting", "Payroll Liability Report", "rptPayrollLiability.xml", "PayItemTypeOrder, PayReportingTypeName, PayItemName", "Payroll Liability Report", "", "")
					NewField("TransDate", strDateStr, FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("PayPeriodEnding", "Pay Period Ending", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("PayReportingType", "Reporting Type", FieldTypeEnum.PayItemReportingTypeList, "", Models.ViewStructure.eSearchType.NoSearch, False, 0)
					NewField("CheckTieEmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					NewField("Account", strAcctStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Account, False, 10)
					NewField("PayItemID", "Payroll Item", FieldTypeEnum.PayrollItemList, "", Models.ViewStructure.eSearchType.NoSearch, False, 10)
					SortCaption = "Type"
					' Summary matches the default. By Employee puts the employee's names and
					' number ahead of the same item keys.
					NewSort("Summary", "PayItemTypeOrder, PayReportingTypeName, PayItemName", "rptPayrollLiability.xml")
					NewSort("By Employee", "EmpLastName, EmpFirstName, CheckTieEmpNo, PayItemTypeOrder, PayReportingTypeName, PayItemName", "rptPayrollLiabilityByEmployee.xml")
					
				' Unemployment tax per pay item and employee, with year-to-date totals.
				Case ReportsEnum.PayrollUnemploymentReport
					Dim strSQL As String
					' Each of the three correlated subqueries sums the same employee's same pay
					' item from TOKENYEARBEGIN to the TOKENTO date at 11:59 PM. That gives annual
					' taxable wages, annual tax (negated, because the stored amounts are negative
					' sums) and annual gross pay next to each row.
					strSQL = "SELECT PayItemName, StateIDNumber, EmpLastName, EmpFirstName, CheckTieEmpNo, EmpSocSecNum, GrossPay, " & _
					"TaxableAmount, Amount, TaxPercent, PayItemLimit, Payweeks, " & _
					"(SELECT SUM(TaxableAmount) FROM ViewPayrollReporting AS PR WHERE PR.CheckTieEmpNo = ViewPayrollReporting.CheckTieEmpNo and PR.PayItemID = ViewPayrollReporting.PayItemID and (TransDate >= [TOKENYEARBEGIN:Date:] AND TransDate <= [TOKENTO:Date: 11:59 PM])) AS AnnualTaxable, " & _
					"(SELECT -SUM(Amount) FROM ViewPayrollReporting AS PR WHERE PR.CheckTieEmpNo = ViewPayrollReporting.CheckTieEmpNo and PR.PayItemID = ViewPayrollReporting.PayItemID and (TransDate >= [TOKENYEARBEGIN:Date:] AND TransDate <= [TOKENTO:Date: 11:59 PM])) AS AnnualTax, " & _
					"(SELECT SUM(GrossPay) FROM ViewPayrollReporting AS PR WHERE PR.CheckTieEmpNo = ViewPayrollReporting.CheckTieEmpNo and PR.PayItemID = ViewPayrollReporting.PayItemID and (TransDate >= [TOKENYEARBEGIN:Date:] AND TransDate <= [TOKENTO:Date: 11:59 PM])) AS AnnualIncome " & _
					"FROM ViewPayrollReporting"
					' The built SQL is passed like a literal. The ordering groups by pay item,
					' then employee.
					Init(strSQL, "Unemployment Tax Report", "rptPayrollTaxUnemployment.xml", "PayItemName, EmpLastName, EmpFirstName, CheckTieEmpNo", "Unemployment Tax Report", "", "")
					' Reporting Type uses a fixed reporting-type list. It and the date filter both
					' end with True, as do the nameless Date fields elsewhere.
					NewField("PayReportingType", "Reporting Type", FieldTypeEnum.PayItemReportingTypeFixedList, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, "", True)
					NewField("TransDate", strDateStr, FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0, "", True)
					NewField("CheckTieEmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					
				' Unpaid payroll tax liabilities as of a chosen date.
				Case ReportsEnum.PayrollTaxLiability
					Dim dp As New Ledger
					dp.SetConnection(m_objProp.ConnectionObject)
					Dim strFiscalName As String = dp.FiscalNameFROMID(dp.FiscalIDFromPeriodID(OpenPeriod(m_objProp.ConnectionObject)))
					' The FROM clause aliases ViewPayrollReporting as ViewGeneralJournal_1. The
					' correlated payment subquery, written for the general-journal reports, then
					' applies unchanged. The fixed condition keeps accrual type 200 from Source
					' 700.
					Init("SELECT PayItemName, PayReportingTypeName, TransID, EntryID, AccrualVendor, VendorFirstName, VendorCompany, TransTypeName, TransDate, TransDesc, DocNum, Reference, DueDate, PayPeriodEnding, CAST((Amount * 100) AS NUMERIC(12,0)) as AmountBig, DiscountDate, DiscountAmount, (SELECT CAST(-SUM(Amount * 100) AS NUMERIC(12,0)) AS SumAmount FROM FinLedger WHERE AccrualLinkEntryID = ViewGeneralJournal_1.EntryID and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]) AS AccrualPaidAmountBig FROM ViewPayrollReporting AS ViewGeneralJournal_1", "Payroll Tax Liability Report", "rptPayrollTaxLiability.xml", "PayReportingTypeName, PayItemName, PayPeriodEnding", "Payroll Tax Liability Report", "AccrualType = 200 and Source = 700 and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]", "")
					' Same open-item rule as the payables aging.
					FilterAfterOpen = "AmountBig <> AccrualPaidAmountBig or (AmountBig <> 0 and AccrualPaidAmountBig is null)"
					
					' Defaults to today. The TOKENFROM markers name the same Date caption.
					NewField("", "Date", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, Now.ToShortDateString, True)
					NewField("PayPeriodEnding", "Pay Period Ending", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("AddedDate", "Date Added", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					
					NewField("CheckTieEmpNo", strEmployeeStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					NewField("AccrualVendor", strVendorStr, FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Vendor, False, 4)
					
					' Pref1 holds the text [FILTER:Date], the same bracketed marker style used in
					' the SQL.
					Pref1 = "[FILTER:Date]"
					
				' Open sales-tax accruals (accrual type 200 with Source above 100) as of a chosen
				' date.
				Case ReportsEnum.OpenTaxReport
					Dim dp As New Ledger
					dp.SetConnection(m_objProp.ConnectionObject)
					Dim strFiscalName As String = dp.FiscalNameFROMID(dp.FiscalIDFromPeriodID(OpenPeriod(m_objProp.ConnectionObject)))
					' The cent-based AmountBig and paid-sum subquery are the same as in the
					' payables reports.
					Init("SELECT TransID, EntryID, AccrualVendor, VendorFirstName, VendorCompany, TransTypeName, TransDate, TransDesc, DocNum, Reference, DueDate, CAST((Amount * 100) AS NUMERIC(12,0)) as AmountBig, DiscountDate, DiscountAmount, (SELECT CAST(-SUM(Amount * 100) AS NUMERIC(12,0)) AS SumAmount FROM FinLedger WHERE AccrualLinkEntryID = ViewGeneralJournal_1.EntryID and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]) AS AccrualPaidAmountBig FROM ViewGeneralJournal AS ViewGeneralJournal_1", "Open Tax Report", "rptOpenTaxReport.xml", "VendorFirstName, VendorCompany, AccrualVendor, DueDate, TransDate", "Open Tax Report", "Source > 100 and AccrualType = 200 and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]", "")
					' Same open-item rule as the payables aging.
					FilterAfterOpen = "AmountBig <> AccrualPaidAmountBig or (AmountBig <> 0 and AccrualPaidAmountBig is null)"
					
					NewField("AccrualVendor", strVendorStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Vendor, True, 4)
					NewField("", "Date", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, Now.ToShortDateString, True)
					
					NewField("AddedDate", "Date Added", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					' Summary and Detail share the ordering and differ only in layout.
					SortCaption = "Type"
					NewSort("Summary", "VendorFirstName, VendorCompany, AccrualVendor, DueDate, TransDate", "rptOpenTaxReportSummary.xml")
					NewSort("Detail", "VendorFirstName, VendorCompany, AccrualVendor, DueDate, TransDate", "rptOpenTaxReport.xml")
					' Same Pref1 marker as the payroll tax liability branch.
					Pref1 = "[FILTER:Date]"
				' Open payables invoices as of a date. It uses the same accrual types, payment
				' subquery and open-item rule as the aging reports, but orders by company before
				' first name.
				Case ReportsEnum.APOpenInvoice
					Dim dp As New Ledger
					dp.SetConnection(m_objProp.ConnectionObject)
					Dim strFiscalName As String = dp.FiscalNameFROMID(dp.FiscalIDFromPeriodID(OpenPeriod(m_objProp.ConnectionObject)))
					' The ordering starts with VendorCompany, while the aging reports start with
					' VendorFirstName.
					Init("SELECT TransID, EntryID, AccrualVendor, VendorFirstName, VendorCompany, TransTypeName, TransDate, TransDesc, DocNum, Reference, DueDate, CAST((Amount * 100) AS NUMERIC(12,0)) as AmountBig, DiscountDate, DiscountAmount, (SELECT CAST(-SUM(Amount * 100) AS NUMERIC(12,0)) AS SumAmount FROM FinLedger WHERE AccrualLinkEntryID = ViewGeneralJournal_1.EntryID and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]) AS AccrualPaidAmountBig FROM ViewGeneralJournal AS ViewGeneralJournal_1", "Payables Open Invoices", "rptAPOpenInvoice.xml", "VendorCompany, VendorFirstName, AccrualVendor, DueDate, TransDate", "Payables Open Invoices", "(AccrualType = 100 or AccrualType = 250) and Voided = 0 and TransDate <= [TOKENFROM:Date: 11:59 PM]", "")
					' Same open-item rule as the payables aging.
					FilterAfterOpen = "AmountBig <> AccrualPaidAmountBig or (AmountBig <> 0 and AccrualPaidAmountBig is null)"
					
					NewField("Account", "Account", FieldTypeEnum.Account, "", Models.ViewStructure.eSearchType.Account, False, 10)
					NewField("AccrualVendor", strVendorStr, FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.Vendor, True, 4)
					NewField("", "Date", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, False, 0, Now.ToShortDateString, True)
					NewField("DueDate", "Due Date", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("AddedDate", "Date Added", FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					' The Bill Received flag filter has no default value.
					NewField("BillReceived", "Bill Received", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 5)
					' Same Pref1 marker as the other as-of-date reports.
					Pref1 = "[FILTER:Date]"
					
				' Prospect activity history with rating and action captions.
				Case ReportsEnum.PTLeadHistoryReport
					' Location is joined only for LocNo '00001', so each prospect shows the
					' contact of that location, and prospects without it are dropped. Activity
					' status 0 and 1 become captions, and other values are null. Ordering by last
					' name, then activity date descending, lists the newest activity first per
					' prospect.
					Init("SELECT Customer.LastName, Location.Contact, ActionList.Value As Action, Activity.Description, Activity.Date, CASE Activity.Status WHEN 0 THEN 'Not Completed' WHEN 1 THEN 'Completed' END AS Status, RatingList.Value As Rating, Customer.DateAdded, Customer.DateModified, Customer.Sort, Customer.Salesperson, Prospect.LeadStatus FROM Activity INNER JOIN Prospect ON Prospect.CustNo = Activity.CustNo INNER JOIN Customer ON Customer.CustNo = Activity.CustNo INNER JOIN Location ON Location.CustNo = Activity.CustNo AND Location.LocNo = '00001' LEFT JOIN ActionList ON ActionList.ListID = Activity.ActionID LEFT JOIN RatingList ON RatingList.ListID = Prospect.RatingID", "Lead History / Activity", "rptPTLeadHistory.xml", "Customer.LastName, Activity.Date DESC", "Lead History / Activity", "", "")
					NewField("LastName", "Last Name", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 35)
					NewField("Contact", "Contact", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 35, "")
					NewField("DateAdded", "Date Added", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 0, "")
					NewField("DateModified", "Date Modified", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 0, "")
					NewField("Salesperson", "Sales Person", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					' Lead Source filters Customer.Sort through a number lookup list.
					NewField("Sort", "Lead Source", FieldTypeEnum.NumberLookupList, "", Models.ViewStructure.eSearchType.NoSearch, False, 60)
					' LeadStatus is filtered as a Boolean. The trailing comment names its two
					' meanings.
					NewField("Prospect.LeadStatus", "Lead Status", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 1) 'Converted / Pending
					' Rating filters RatingList.Value through a rating list.
					NewField("RatingList.Value", "Rating", FieldTypeEnum.RatingList, "", Models.ViewStructure.eSearchType.NoSearch, False, 60)
					
				' Prospects by lead source, salesperson and status.
				Case ReportsEnum.PTLeadSource
					' LeadSource joins the sort code and its SlSort description with a space.
					' SlSort is LEFT JOINed, and string + null yields null under default settings.
					' Status 0 and 1 become Converted and Pending. The ordering lists each
					' source's most recently changed prospects first.
					Init("SELECT DateAdded, DateModified, Sort + ' ' + SlSort.[Desc] As LeadSource, EmpName As Salesperson, ReferredBy, CASE LeadStatus WHEN 0 THEN 'Converted' WHEN 1 THEN 'Pending' END AS LeadStatus FROM Prospect INNER JOIN Customer ON Customer.CustNo = Prospect.CustNo LEFT JOIN Employee ON Employee.EmpNo = Customer.Salesperson LEFT JOIN SlSort ON SlSort.Code = Customer.Sort LEFT JOIN RatingList ON RatingList.ListID = Prospect.RatingID", "Lead Source", "rptPTLeadSource.xml", "LeadSource, DateModified DESC, DateAdded DESC", "Lead Source", "", "")
					NewField("DateAdded", "Date Added", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 0, "")
					NewField("DateModified", "Date Modified", FieldTypeEnum.DateRange, "", Models.ViewStructure.eSearchType.NoSearch, True, 0, "")
					NewField("Salesperson", "Sales Person", FieldTypeEnum.Text, "0000", Models.ViewStructure.eSearchType.Employee, False, 4)
					NewField("Sort", "Lead Source", FieldTypeEnum.NumberLookupList, "", Models.ViewStructure.eSearchType.NoSearch, False, 60)
					NewField("Prospect.LeadStatus", "Lead Status", FieldTypeEnum.BooleanField, "", Models.ViewStructure.eSearchType.NoSearch, False, 1) 'Converted / Pending
					' RatingList is joined only so this Rating filter can resolve; no rating
					' column is selected.
					NewField("RatingList.Value", "Rating", FieldTypeEnum.RatingList, "", Models.ViewStructure.eSearchType.NoSearch, False, 60)
					
				' Credit card authorizations on receivable entries.
				Case ReportsEnum.ReceivableAuthorization
					' CredCard matches on both the customer and the card serial stored on the
					' RecLed row, so entries without a card match are dropped.
					Init("SELECT CredCard.Auth, RecLed.EntryDate, Customer.FullName, RecLed.Invoice FROM RecLed INNER JOIN CredCard ON RecLed.CustNo = CredCard.CustNo and RecLed.CrSerial = CredCard.Serial INNER JOIN Customer ON RecLed.CustNo = Customer.CustNo", "Credit Card Authorization List", "rptReceivableAuthorization.xml", "CredCard.auth, RecLed.EntryDate, Customer.FullName", "Credit Card Authorization List", "", "")
					NewField("RecLed.EntryDate", strDateStr, FieldTypeEnum.Date, "", Models.ViewStructure.eSearchType.NoSearch, True, 0)
					NewField("CredCard.Auth", "Authorization", FieldTypeEnum.Text, "", Models.ViewStructure.eSearchType.NoSearch, True, 60)
					' The customer filter names Customer.CustNo, joined from RecLed.CustNo.
					NewField("Customer.CustNo", strCustomerStr, FieldTypeEnum.Text, "0000000", Models.ViewStructure.eSearchType.LookupTable, True, 7)
			End Select
		End If
		
		' Set report selected in report orders combobox
		Dim iCurrSort As Integer
		
		' UboundOrders is treated as a count here: indexes run from 0 to UboundOrders - 1, and a
		' value of 0 skips the loop.
		If UboundOrders > 0 Then
			' This loop also runs when Reinit is True. Changing the selected sort and
			' reinitialising re-points Report without rebuilding the definition.
			For iCurrSort = 0 To UboundOrders - 1
				' Matches on the sort's caption, so two sorts with the same caption resolve to
				' whichever one comes first with a layout.
				If Orders(iCurrSort).SortName = m_szSortOrderCombo Then
					' Sorts registered with Nothing or an empty layout have length 0 and are
					' skipped. The layout from Init, or one set earlier, stays in place, and the
					' loop goes on looking for a later sort with the same name.
					If Len(Orders(iCurrSort).Report) > 0 Then
						' The first matching sort that has a layout sets Report, and Exit For
						' stops the search there.
						Me.Report = Orders(iCurrSort).Report
						Exit For
					End If
				End If
			Next iCurrSort
		End If
	End Sub
	
End Class
