' Reads and writes an agreement's detail data: the extra ServAgr columns and the rows of
' AgrInvoice, AgrEstimate, AgrRecur and the task tables. LoadDetails fills the in-memory
' collections once Load has set the key. SaveDetails runs at the end of Save and rewrites each
' detail table chosen by the flags: it deletes that table's rows for the key, then inserts the
' collection in list order, numbering rows from 1. Recurring visits are keyed by
' SchedRecur.TransactionID rather than the agreement key, so that ID must be set before visits are
' saved or deleted. Delete clears the visits and then each listed agreement-keyed table, with the
' header row last.
Imports ADODB

''' <summary>
''' The parts of an agreement beside its header row: the invoice schedule (AgrInvoice), the
''' estimate (AgrEstimate), the recurring visits (AgrRecur), the tasks with their parts and tools
''' (AgrTask, AgrParts, AgrTools), and the header's invoicing, estimate, schedule and usage columns.
''' </summary>
Partial Public Class Agreement

    ''' <summary>
    ''' Runs from Load after the header fields are set. Usage items and visits are cleared before
    ''' they are filled.
    ''' </summary>
    Private Sub LoadDetails()
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        ' Reopens the header row for the columns Load does not copy; if the row is missing, those
        ' values stay as they were.
        Dim rs As SolveTia.Recordset = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT * FROM [ServAgr] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", Customer, Location, AgreementNumber)
        If Not rs.EOF Then
            Invoice.InvoiceBeginDate = rs.GetDateField(rs.Fields("InvBegin"))
            Estimate.Markup = ObjectToDouble(rs.Fields("EstMarkup").Value)
            Estimate.EstimatedCost = ObjectToDouble(rs.Fields("EstCost").Value)
            ' WeekBegin is stored as text; Val followed by CInt turns an empty value into 0.
            Schedule.WeekBeginning = CInt(Val(rs.Fields("WeekBegin").Value & ""))
            Schedule.ScheduleType = CInt(ObjectToDouble(rs.Fields("SchType").Value))
            Usage.UsagePeriodType = ObjectToInteger(rs.Fields("UsagePer").Value)
            Usage.UsageItems.Clear()
            ' Two usage slots are read: suffix "" reads UsageLbl, MaxUsage, OverCost and UsageYTD,
            ' and suffix "2" reads UsageLbl2 and the rest. A found row therefore always leaves
            ' exactly two usage items.
            For Each szSuffix As String In New String() {"", "2"}
                Dim item As New AgreementUsage.AgreementUsageItem With {.UsageLabel = rs.Fields("UsageLbl" & szSuffix).Value & "", .MaxUsage = ObjectToDouble(rs.Fields("MaxUsage" & szSuffix).Value),
                    .OverageCost = ObjectToDouble(rs.Fields("OverCost" & szSuffix).Value), .UsageYTD = ObjectToDouble(rs.Fields("UsageYTD" & szSuffix).Value)}
                Usage.UsageItems.Add(item)
            Next
        End If
        rs.Close()

        ' Ordered by Counter, the 1-based position that SaveDetails writes, so items come back in
        ' the order they were saved.
        rs = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT * FROM [AgrInvoice] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ? ORDER BY [Counter]", Customer, Location, AgreementNumber)
        Do While Not rs.EOF
            Dim item As New AgreementInvoice.AgreementInvoiceItem With {.Month = ObjectToInteger(rs.Fields("Month").Value), .Task = rs.Fields("SchedTask").Value & "",
                .Product = rs.Fields("Product").Value & "", .Description = rs.Fields("Desc").Value & "", .Quantity = ObjectToDouble(rs.Fields("Quantity").Value),
                .Price = ObjectToDouble(rs.Fields("Price").Value), .Amount = ObjectToDouble(rs.Fields("Amount").Value), .PrintLine = ObjectToBoolean(rs.Fields("Print").Value),
                .JobClass = rs.Fields("JBClass").Value & ""}
            Invoice.Items.Add(item)
            rs.MoveNext()
        Loop
        rs.Close()

        rs = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT * FROM [AgrEstimate] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ? ORDER BY [Counter]", Customer, Location, AgreementNumber)
        Do While Not rs.EOF
            ' BillAmt is read into Amount, the reverse of how SaveDetails stores it.
            Estimate.Items.Add(New SalesLedRecord With {.Product = rs.Fields("Product").Value & "", .Description = rs.Fields("Desc").Value & "",
                .Quantity = ObjectToDouble(rs.Fields("Quantity").Value), .Cost = ObjectToDouble(rs.Fields("Cost").Value), .Amount = ObjectToDouble(rs.Fields("BillAmt").Value)})
            rs.MoveNext()
        Loop
        rs.Close()

        ' Cleared even when there is no schedule ID, so an agreement without one ends up with no
        ' visits.
        SchedRecur.Items.Clear()
        If SchedRecur.TransactionID.Length > 0 Then
            ' The LEFT JOIN keeps visits whose task has no Task row; their T.[Desc] is Null.
            ' LineID order matches the 1..n numbering written by SaveDetails.
            rs = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT R.*, T.[Desc] FROM [AgrRecur] R LEFT JOIN [Task] T ON R.[Task] = T.[Task] WHERE R.[TransID] = ? ORDER BY R.[LineID]", SchedRecur.TransactionID)
            Do While Not rs.EOF
                Dim objRecur As New AgreementRecur
                objRecur.ReadFields(rs)
                SchedRecur.Items.Add(objRecur)
                rs.MoveNext()
            Loop
            rs.Close()
        End If

        ' The distinct master task names are collected and this recordset is closed before any
        ' AgreementTasks.Load runs. A master task whose Load returns False is skipped without an
        ' error.
        rs = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT DISTINCT [MasterTask] FROM [AgrTask] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", Customer, Location, AgreementNumber)
        Dim masters As New List(Of String)
        Do While Not rs.EOF
            masters.Add(rs.Fields("MasterTask").Value & "")
            rs.MoveNext()
        Loop
        rs.Close()
        For Each szMaster As String In masters
            Dim objTask As New AgreementTasks
            objTask.SetProperties(m_objProperties)
            If objTask.Load(Customer, Location, AgreementNumber, szMaster) Then Tasks.Add(objTask)
        Next
    End Sub

    Private Function SaveDetails(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String, ByVal eSaveFlags As SaveFlags) As Boolean
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        Try
            ' A new schedule ID is made before the header update so that RecurSchedID and the
            ' AgrRecur rows below share it; an existing ID is kept.
            If SchedRecur.TransactionID.Length = 0 Then SchedRecur.TransactionID = Guid.NewGuid.ToString
            ' Save wrote this row just before. If it is missing, the header columns are skipped
            ' but the detail tables are still written.
            Dim rs As SolveTia.Recordset = ParamOpen(conn, LockTypeEnum.adLockOptimistic, "SELECT * FROM [ServAgr] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", Customer, Location, Agreement)
            If Not rs.EOF Then
                rs.SetDateField(Invoice.InvoiceBeginDate, rs.Fields("InvBegin"))
                ' CInt drops the fraction using banker's rounding, so a markup of 12.5 is stored
                ' as 12 and 13.5 as 14.
                rs.Fields("EstMarkup").Value = CInt(Estimate.Markup)
                rs.Fields("EstCost").Value = Estimate.EstimatedCost
                rs.Fields("WeekBegin").Value = CInt(Schedule.WeekBeginning).ToString
                rs.Fields("SchType").Value = CInt(Schedule.ScheduleType)
                rs.Fields("UsagePer").Value = Usage.UsagePeriodType
                rs.Fields("RecurSchedID").Value = SchedRecur.TransactionID
                ' At most two usage items are written, under suffixes "" and "2". Items past the
                ' second are ignored, and with only one item the "2" columns keep their stored
                ' values.
                For i As Integer = 0 To Math.Min(Usage.UsageItems.Count, 2) - 1
                    Dim item As AgreementUsage.AgreementUsageItem = Usage.UsageItems(i)
                    Dim szSuffix As String = IIf(i = 0, "", "2")
                    rs.Fields("UsageLbl" & szSuffix).Value = item.UsageLabel
                    rs.Fields("MaxUsage" & szSuffix).Value = item.MaxUsage
                    rs.Fields("OverCost" & szSuffix).Value = item.OverageCost
                    rs.Fields("UsageYTD" & szSuffix).Value = item.UsageYTD
                Next
                ' Stamped with the current date and time on every header save.
                rs.SetDateField(Now, rs.Fields("Modified"))
                rs.Update()
            End If
            rs.Close()

            ' Each section runs only when its bit is set in eSaveFlags.
            If (eSaveFlags And SaveFlags.Invoice) <> 0 Then
                ' Stored rows are not matched to items: all are deleted, and Counter restarts at 1
                ' in list order, which LoadDetails sorts by.
                ParamExecute(conn, "DELETE FROM [AgrInvoice] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", Customer, Location, Agreement)
                Dim i As Integer = 0
                For Each item As SalesLedRecord In Invoice.Items
                    i += 1
                    Dim iMonth As Integer = 0
                    Dim szTask As String = ""
                    ' Plain SalesLedRecord items carry no month or task, so 0 and "" are stored
                    ' for them.
                    If TypeOf item Is AgreementInvoice.AgreementInvoiceItem Then
                        iMonth = CType(item, AgreementInvoice.AgreementInvoiceItem).Month
                        szTask = CType(item, AgreementInvoice.AgreementInvoiceItem).Task
                    End If
                    ' Print is stored as -1 for true and 0 for false.
                    ParamExecute(conn, "INSERT INTO [AgrInvoice] ([CustNo], [LocNo], [AgrmtNo], [Counter], [Month], [SchedTask], [Product], [Desc], [Quantity], [Price], [Amount], [Print], [JBClass]) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                                 Customer, Location, Agreement, i, iMonth, szTask, item.Product, item.Description, item.Quantity, item.Price, item.Amount, IIf(item.PrintLine, -1, 0), item.JobClass)
                Next
            End If

            If (eSaveFlags And SaveFlags.Estimate) <> 0 Then
                ParamExecute(conn, "DELETE FROM [AgrEstimate] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", Customer, Location, Agreement)
                Dim i As Integer = 0
                For Each item As SalesLedRecord In Estimate.Items
                    i += 1
                    ParamExecute(conn, "INSERT INTO [AgrEstimate] ([CustNo], [LocNo], [AgrmtNo], [Counter], [Product], [Desc], [Quantity], [Cost], [BillAmt]) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)",
                                 Customer, Location, Agreement, i, item.Product, item.Description, item.Quantity, item.Cost, item.Amount)
                Next
            End If

            If (eSaveFlags And SaveFlags.Schedule) <> 0 Then
                ' The visits for this schedule ID are deleted, then an optimistic recordset is
                ' opened on the now-empty set. AgreementRecur.WriteFields needs a recordset row to
                ' write its columns onto.
                ParamExecute(conn, "DELETE FROM [AgrRecur] WHERE [TransID] = ?", SchedRecur.TransactionID)
                rs = ParamOpen(conn, LockTypeEnum.adLockOptimistic, "SELECT * FROM [AgrRecur] WHERE [TransID] = ?", SchedRecur.TransactionID)
                Dim i As Integer = 0
                For Each objRecur As AgreementRecur In SchedRecur.Items
                    i += 1
                    ' Each visit gets a TaskID before it is written. AgreementPostDispatch later
                    ' finds the row by TransID and TaskID, and the new ID is kept on the item as
                    ' well.
                    If String.IsNullOrEmpty(objRecur.TaskID) Then objRecur.TaskID = Guid.NewGuid.ToString
                    rs.AddNew()
                    rs.Fields("TransID").Value = SchedRecur.TransactionID
                    ' The 1-based position, which LoadDetails orders by.
                    rs.Fields("LineID").Value = i
                    rs.Fields("CustNo").Value = Customer
                    rs.Fields("LocNo").Value = Location
                    rs.Fields("AgrmtNo").Value = Agreement
                    objRecur.WriteFields(rs)
                    rs.Update()
                Next
                rs.Close()
            End If

            If (eSaveFlags And SaveFlags.Tasks) <> 0 Then
                ' All three tables are emptied for the key before any task is saved.
                For Each szTable As String In New String() {"AgrTask", "AgrParts", "AgrTools"}
                    ParamExecute(conn, "DELETE FROM [" & szTable & "] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", Customer, Location, Agreement)
                Next
                For Each objTask As AgreementTasks In Tasks
                    objTask.SetProperties(m_objProperties)
                    ' Stops at the first task that fails to save: tasks before it remain written
                    ' and later ones are not saved.
                    If Not objTask.Save(Customer, Location, Agreement) Then
                        ErrorDescription = objTask.ErrorDescription
                        Return False
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes the agreement with its invoice schedule, estimate, visits and tasks.
    ''' </summary>
    Public Overrides Function Delete(ByVal Customer As String, ByVal Location As String, ByVal Agreement As String) As Boolean
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        Try
            ' Visits go first, by schedule ID; without an ID nothing is deleted from AgrRecur.
            If SchedRecur.TransactionID.Length > 0 Then ParamExecute(conn, "DELETE FROM [AgrRecur] WHERE [TransID] = ?", SchedRecur.TransactionID)
            ' ServAgr is last in the list, so the header row is deleted only after every earlier
            ' delete has run. An exception ends the loop and returns False.
            For Each szTable As String In New String() {"AgrInvoice", "AgrEstimate", "AgrTask", "AgrParts", "AgrTools", "AgrSched", "ServAgr"}
                ParamExecute(conn, "DELETE FROM [" & szTable & "] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", Customer, Location, Agreement)
            Next
            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function
End Class
