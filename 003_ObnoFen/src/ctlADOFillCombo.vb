Option Strict Off
Option Explicit On

Imports SolveTia
''' <summary>
''' Fills the ctlAutoFillCombo
''' </summary>
Public Class ctlADOFillCombo
    Inherits ctlAutoFillCombo

    ''' ***************************************************************************
    ''' * Private Variables
    ''' ***************************************************************************

    ''' <summary>
    ''' Connection object
    ''' </summary>
    Dim m_Conn As DatabaseConnection = New DatabaseConnection

    ''' ***************************************************************************
    ''' * Public Enums
    ''' ***************************************************************************

    ''' <summary>
    ''' Enum to track Fill type
    ''' </summary>
    Public Enum FillTypeEnum
        Account
        Dept
        Job
        JobClass
        Terms
        Vendor
        Employee
        InvMarkupCode
        InvPriceBook
        Warehouse
        SerialNumberList
        WageItem
        AddDedItem
        PayTaxItem
        Tech
        WageItemsForEmployeeTS
        AccountWithTotalling
        AccountCatagories
        Location
        LabelTemplates
        User
        WorkmansCompCodes
        WageItemsForEmployee
        AddDedItemsForEmployee
        TaxItemsForEmployee
        Division = 26
        BillingCode
        Manufacturers
        EquipmentType
        EquipmentLocation
        EmployeeLastName
        TaxCodes
        InventoryCategory
        InventorySubCategory
        HistoryCode
        ServiceRequestCode
        SalesSortCode
        StatusCodes
        LaborRate
        Agreements
        CollectionAction
        InvoiceFormList
        QuoteFormList
        CreditMemoFormList
        HistoryOrBillingCode
        Tools
        PaymentMethod
        DispatchType
        AgreementsWithInactive
        Priorities
        ShipVia
        CreditRating
        VendorWithInactive
        CreditPaymentMethod
        CommissionCodes
        ReasonLost
        FinPeriod
        HistoryItems
        CreditCardPaymentMethod
        InvoicePOSFormList
    End Enum

    Protected Overrides Sub OnHandleDestroyed(ByVal e As System.EventArgs)
        MyBase.OnHandleDestroyed(e)
    End Sub

    ''' ***************************************************************************
    ''' * Routine to set the connection object
    ''' * Parameters: 
    ''' * Conn- Connection object
    ''' ***************************************************************************
    ''' <summary>
    ''' Sets the connection object
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub


    ''' ***************************************************************************
    ''' * Routine to fill the combo box with the results of the SQL string
    ''' * Parameters: 
    ''' * SQLString - Identifies the type of information to return to be filled
    ''' ***************************************************************************
    ''' <summary>
    ''' Fills the combo box with the results of the SQL string
    '''  SQLString - Identifies the type of information to return to be filled
    ''' </summary>
    Public Overloads Sub FillNameValue(ByVal SQLString As String, Optional ByVal Clear As Boolean = True, Optional ByVal AddNew As Boolean = False)
        If m_Conn Is Nothing OrElse m_Conn.State = ADODB.ObjectStateEnum.adStateClosed Then Exit Sub

        Dim Rs As Recordset
        Dim OrigValue As String
        Dim BackColor As Color

        OrigValue = Me.Value
        'Clear existing list
        If Clear Then
            Call ClearNameValue()
        End If

        'OpenRecordset
        Rs = New Recordset
        Call Rs.Open(SQLString, m_Conn, 0, 1, -1)

        Call BeginUpdate()

        'Add Add New option if desired
        If AddNew = True Then
            Call AddNameValue("** Add New **", "Add New", False)
        End If

        While Not Rs.EOF
            Try
                If Not Colors Then
                    Call AddNameValue(CStr(Rs.Fields("Name").Value), CStr(Rs.Fields("Value").Value), CBool(Rs.Fields("Inactive").Value))
                Else
                    BackColor = ColorTranslator.FromWin32(CInt(Rs.Fields("Color").Value))
                    Call AddNameValue(CStr(Rs.Fields("Name").Value), CStr(Rs.Fields("Value").Value), CBool(Rs.Fields("Inactive").Value), BackColor)
                End If
            Catch ex As Exception

            End Try
            Rs.MoveNext()
        End While

        Call EndUpdate()

        'CLose Recordset
        Call Rs.Close()

        Me.Value = OrigValue
    End Sub


    ''' ***************************************************************************
    ''' * Routine to fill the combo box with the results of the SQL string
    ''' * Parameters: 
    ''' * FillType: Identifies the type of information to return to be filled
    ''' * KeyValue - for many fill types includes the searchkey data
    ''' * KeyValue2 - for some fill types includes a second searchkey data
    ''' * AddNew - whether to add a add new option at top of list
    ''' ***************************************************************************
    ''' <summary>
    ''' Fills the combo box with the results of the SQL string
    '''  FillType: Identifies the type of information to return to be filled
    '''  KeyValue - for many fill types includes the searchkey data
    '''  KeyValue2 - for some fill types includes a second searchkey data
    ''' </summary>
    Public Overloads Sub FillNameValue(ByVal FillType As FillTypeEnum, Optional ByVal KeyValue As String = "", Optional ByVal KeyValue2 As String = "", Optional ByVal AddNew As Boolean = False)
        Dim SQLString As String

        Select Case FillType
            Case FillTypeEnum.Account
                If KeyValue.Length = 0 Then
                    SQLString = "SELECT Account + ' ' + [Desc] AS [Name], AccountID AS [Value], Inactive From COA " & "WHERE [Type] = 'S'" & " ORDER BY Account"
                    FillNameValue(SQLString, True, AddNew)
                Else
                    SQLString = "SELECT Account + ' ' + [Desc] AS [Name], AccountID AS [Value], Inactive From COA " & "WHERE [Type] = 'S' AND " & KeyValue & " ORDER BY Account"
                    FillNameValue(SQLString, True, AddNew)
                End If
                Me.RequireListEntry = False

            Case FillTypeEnum.AccountWithTotalling
                SQLString = "SELECT Account + ' ' + [Desc] AS [Name], AccountID AS [Value], Inactive From COA ORDER BY Account"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.AccountCatagories
                SQLString = "SELECT ID + ' ' + [Desc] AS [Name], ID AS [Value], 0 AS Inactive From AcctCat ORDER BY ID"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Dept
                SQLString = "SELECT [Dept] + ' ' + [Desc] AS [Name], DeptID AS [Value], Inactive From SlDept ORDER BY [Dept]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Job
                SQLString = "SELECT [Name], JobID AS [Value], Inactive From Jobs ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.JobClass
                SQLString = "SELECT [Name], JobClassID AS [Value], Inactive From JobClass ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Terms
                SQLString = "SELECT [Term] AS [Name], TermID AS [Value], 0 AS Inactive FROM Terms ORDER BY Term"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Vendor, FillTypeEnum.VendorWithInactive
                Dim sb As New System.Text.StringBuilder
                Me.Items.Clear()
                Me.ClearNameValue()
                Dim Rs As New Recordset

                With Rs
                    .Open("SELECT Vendor, Company, FirstName, VendorInactive AS Inactive FROM Vendor ORDER BY Company, FirstName", m_Conn, 0, 1, -1)

                    Call Me.BeginUpdate()

                    While Not .EOF
                        sb.Append(.Fields("Company").Value)
                        If Len(.Fields("FirstName").Value) > 0 Then
                            sb.Append(", ")
                            sb.Append(.Fields("FirstName").Value)
                        End If
                        sb.Append(" ")
                        sb.Append(.Fields("Vendor").Value)
                        If FillType = FillTypeEnum.Vendor Then
                            Call Me.AddNameValue(sb.ToString, CStr(.Fields("Vendor").Value), CBool(.Fields("Inactive").Value))
                        ElseIf FillType = FillTypeEnum.VendorWithInactive Then
                            Call Me.AddNameValue(sb.ToString, CStr(.Fields("Vendor").Value), False)
                        End If
                        sb.Remove(0, sb.Length)
                        .MoveNext()
                    End While

                    Call Me.EndUpdate()
                    .Close()
                End With
                Me.RequireListEntry = True

            Case FillTypeEnum.Employee
                SQLString = "SELECT [EmpName] + ' ' + EmpNo AS [Name], EmpNo AS [Value], Inactive FROM Employee WHERE Unassign <> 'Y' ORDER BY EmpName"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.EmployeeLastName
                SQLString = "SELECT [LastName] + ', ' + [FirstName] + ' ' + EmpNo AS [Name], EmpNo AS [Value], Inactive FROM Employee WHERE Unassign <> 'Y' ORDER BY LastName, FirstName"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Tech
                SQLString = "SELECT [EmpName] + ' ' + EmpNo AS [Name], EmpNo AS [Value], Inactive FROM Employee ORDER BY EmpName"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.InvMarkupCode
                SQLString = "SELECT Distinct [Markup] AS [Name], [Markup] AS [Value], 0 AS Inactive FROM InMarkup ORDER BY [Markup]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.InvPriceBook
                Call AddNameValue("All", "All", False)
                Call AddNameValue("None", "None", False)
                SQLString = "SELECT [Bk] + ' ' + [BkDesc] AS [Name], [Bk] AS [Value], 0 AS Inactive FROM PriceBk ORDER BY [Bk]"
                FillNameValue(SQLString, False, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Warehouse
                SQLString = "SELECT [WH] + ' ' + [Desc] AS [Name], WH AS [Value], Inactive FROM Warehous ORDER BY WH"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.SerialNumberList
                SQLString = "SELECT [Serial] AS [Name], [Serial] AS [Value], 0 AS Inactive FROM InvenAct WHERE [Type] = 'I' and [Part] = '" & modADOLib.SQLStr(KeyValue) & "' and [WH] = '" & modADOLib.SQLStr(KeyValue2) & "' ORDER BY [Serial]"
                FillNameValue(SQLString, True, AddNew)
            Case FillTypeEnum.WageItem
                If KeyValue.Length > 0 Then
                    SQLString = "SELECT PRPayItem.[Name], PRPayItem.ItemID AS [Value], PRPayItem.Inactive From PRPayItem INNER JOIN EmployeePay ON PRPayItem.ItemID = EmployeePay.PayItemID WHERE PRPayItem.ItemType = 100 and EmployeePay.EmpNo = '" & modADOLib.SQLStr(KeyValue) & "'" & " ORDER BY PRPayItem.[Name]"
                    FillNameValue(SQLString, True, AddNew)
                Else
                    SQLString = "SELECT [Name], ItemID AS [Value], Inactive From PRPayItem WHERE ItemType = 100 ORDER BY [Name]"
                    FillNameValue(SQLString, True, AddNew)
                End If
                Me.RequireListEntry = True

            Case FillTypeEnum.AddDedItem
                SQLString = "SELECT [Name], ItemID AS [Value], Inactive From PRPayItem WHERE ItemType = 200 or ItemType = 300 or ItemType = 400 ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.WorkmansCompCodes
                SQLString = "SELECT ([Code] + ' ' + [Desc]) AS [Name], [ID] AS [Value], Inactive From PRWorkComp ORDER BY [Code]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.PayTaxItem
                SQLString = "SELECT [Name], ItemID AS [Value], Inactive From PRPayItem WHERE ItemType = 500 or ItemType = 600 or ItemType = 700 ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.WageItemsForEmployee
                If KeyValue.Length > 0 Then
                    SQLString = "SELECT PRPayItem.[Name], PRPayItem.ItemID AS [Value], PRPayItem.Inactive From PRPayItem " & _
                                "INNER JOIN EmployeePay ON PRPayItem.ItemID = EmployeePay.PayItemID " & _
                                                "WHERE PRPayItem.ItemType = " & 100 & " and EmployeePay.EmpNo = '" & modADOLib.SQLStr(KeyValue) & "' ORDER BY PRPayItem.[Name]"
                    FillNameValue(SQLString, True, AddNew)
                Else
                    SQLString = "SELECT [Name], ItemID AS [Value], Inactive From PRPayItem WHERE ItemType = " & 100 & " ORDER BY [Name]"
                    FillNameValue(SQLString, True, AddNew)
                End If
                Me.RequireListEntry = True

            Case FillTypeEnum.AddDedItemsForEmployee
                If KeyValue.Length > 0 Then
                    SQLString = "SELECT PRPayItem.[Name], PRPayItem.ItemID AS [Value], PRPayItem.Inactive From PRPayItem " & _
                                "INNER JOIN EmployeePay ON PRPayItem.ItemID = EmployeePay.PayItemID " & _
                                            "WHERE (PRPayItem.ItemType = " & 200 & " or PRPayItem.ItemType = " & 300 & " or PRPayItem.ItemType = " & 400 & ") and EmployeePay.EmpNo = '" & modADOLib.SQLStr(KeyValue) & "'" & " ORDER BY PRPayItem.[Name]"
                    FillNameValue(SQLString, True, AddNew)
                Else
                    SQLString = "SELECT [Name], ItemID AS [Value], Inactive From PRPayItem WHERE ItemType = " & 200 & " or ItemType = " & 300 & " or ItemType = " & 400 & " ORDER BY [Name]"
                    FillNameValue(SQLString, True, AddNew)
                End If
                Me.RequireListEntry = True
            Case FillTypeEnum.TaxItemsForEmployee
                If KeyValue.Length > 0 Then
                    SQLString = "SELECT PRPayItem.[Name], PRPayItem.ItemID AS [Value], PRPayItem.Inactive From PRPayItem " & _
                                "INNER JOIN EmployeePay ON PRPayItem.ItemID = EmployeePay.PayItemID " & _
                                            "WHERE (PRPayItem.ItemType = " & 500 & " or PRPayItem.ItemType = " & 600 & " or PRPayItem.ItemType = " & 700 & ") and EmployeePay.EmpNo = '" & modADOLib.SQLStr(KeyValue) & "'" & " ORDER BY PRPayItem.[Name]"
                    FillNameValue(SQLString, True, AddNew)
                Else
                    SQLString = "SELECT [Name], ItemID AS [Value], Inactive From PRPayItem WHERE ItemType = " & 500 & " or ItemType = " & 600 & " or ItemType = " & 700 & " ORDER BY [Name]"
                    FillNameValue(SQLString, True, AddNew)
                End If
                Me.RequireListEntry = True
            Case FillTypeEnum.WageItemsForEmployeeTS
                If KeyValue.Length > 0 Then
                    SQLString = "SELECT PRPayItem.[Name], PRPayItem.ItemID AS [Value], PRPayItem.Inactive From PRPayItem " & "INNER JOIN EmployeePay ON PRPayItem.ItemID = EmployeePay.PayItemID " & "WHERE PRPayItem.ItemType = " & 100 & " and PRPayItem.PayType <> " & 140 & " and EmployeePay.EmpNo = '" & modADOLib.SQLStr(KeyValue) & "' " & "ORDER BY PRPayItem.[Name]"
                    FillNameValue(SQLString, True, AddNew)
                Else
                    SQLString = "SELECT [Name], ItemID AS [Value], Inactive From PRPayItem WHERE ItemType = " & 100 & " and PayType <> " & 140 & " ORDER BY [Name]"
                    FillNameValue(SQLString, True, AddNew)
                End If
                Me.RequireListEntry = True

            Case FillTypeEnum.Location
                SQLString = "SELECT (LocNo + ' ' + LocName) AS [Name], LocNo AS [Value], LocationInactive AS Inactive From Location WHERE CustNo = '" & modADOLib.SQLStr(KeyValue) & "' ORDER BY LocNo"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.LabelTemplates
                SQLString = "SELECT [Name], [Name] AS [Value], 0 AS Inactive From LabelCFG ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)

            Case FillTypeEnum.User
                SQLString = "SELECT [User] as [Name], [User] AS [Value], 0 AS Inactive FROM [Users] ORDER BY [User]"
                FillNameValue(SQLString, True, AddNew)

            Case FillTypeEnum.Division
                SQLString = "SELECT Distinct [Division] AS [Name], [Division] AS [Value], 0 AS Inactive FROM SlDept WHERE Inactive = 0 ORDER BY [Division]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = False

            Case FillTypeEnum.BillingCode
                SQLString = "SELECT [Part] + ' ' + [ShortDesc] AS [Name], Inven.ItemID AS [Value], Inactive FROM Inven WHERE [Type] = 'B' ORDER BY Part"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.HistoryOrBillingCode
                SQLString = "SELECT [Part] + ' ' + [ShortDesc] AS [Name], Inven.ItemID AS [Value], Inactive FROM Inven WHERE [Type] = 'B' or [Type] = 'P' ORDER BY Part"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Manufacturers
                SQLString = "SELECT [Mfg] AS [Name], [Mfg] AS [Value], 0 AS Inactive FROM [Manufact] ORDER BY [Mfg]"
                FillNameValue(SQLString, True, AddNew)

            Case FillTypeEnum.EquipmentType
                SQLString = "SELECT [EqType] AS [Name], [EqType] AS [Value], 0 AS Inactive FROM [EquipTyp] ORDER BY [EqType]"
                FillNameValue(SQLString, True, AddNew)

            Case FillTypeEnum.EquipmentLocation
                SQLString = "SELECT [Location] AS [Name], [Location] AS [Value], 0 AS Inactive FROM [EquipLoc] ORDER BY [Location]"
                FillNameValue(SQLString, True, AddNew)

            Case FillTypeEnum.TaxCodes
                SQLString = "SELECT [Code] + ' ' + [Desc] AS [Name], [Code] AS [Value], 0 AS Inactive From TaxCodes ORDER BY [Code]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.InventoryCategory
                SQLString = "SELECT [Cat] AS [Name], [Cat] AS [Value], 0 AS Inactive From InvCat ORDER BY [Cat]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.InventorySubCategory
                If String.IsNullOrEmpty(KeyValue) Then
                    SQLString = "SELECT [SubCat] AS [Name], [SubCat] AS [Value], 0 AS Inactive From InvSCat ORDER BY [SubCat]"
                    FillNameValue(SQLString, True, AddNew)
                Else
                    SQLString = "SELECT [SubCat] AS [Name], [SubCat] AS [Value], 0 AS Inactive From InvSCat " & _
                                                  "WHERE " & KeyValue & " ORDER BY [SubCat]"
                    FillNameValue(SQLString, True, AddNew)
                End If

                Me.RequireListEntry = True

            Case FillTypeEnum.HistoryCode
                SQLString = "SELECT [Part] + ' ' + [ShortDesc] AS [Name], Inven.ItemID AS [Value], Inactive From Inven WHERE [Type] = 'P' ORDER BY [Part]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True
            Case FillTypeEnum.HistoryItems
                SQLString = "SELECT [Part] AS [Name], [ItemID] AS [Value], Inactive From Inven WHERE [Type] = 'P' ORDER BY [Part]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True


            Case FillTypeEnum.ServiceRequestCode
                SQLString = "SELECT [Task] + ' ' + [Desc] AS [Name], [Task] AS [Value], [TaskInactive] AS [Inactive] From [Task] ORDER BY [Task]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.SalesSortCode
                SQLString = "SELECT [Code] + ' ' + [Desc] AS [Name], [Code] AS [Value], SortCodeInactive AS Inactive From [SLSort] ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)

            Case FillTypeEnum.StatusCodes
                SQLString = "SELECT [Code] AS [Name], [Code] AS [Value], 0 AS Inactive From [StatCode] ORDER BY [Order]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.LaborRate
                SQLString = "SELECT [Name], [ID] AS [Value], Inactive From [CustLaborRate] ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Agreements
                SQLString = "SELECT [AgrmtNo] AS [Name], [AgrmtNo] AS [Value], SAInactive AS Inactive FROM ServAgr WHERE CustNo = '" & modADOLib.SQLStr(KeyValue) & "' and LocNo = '" & modADOLib.SQLStr(KeyValue2) & "' ORDER BY AgrmtNo"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.AgreementsWithInactive
                SQLString = "SELECT [AgrmtNo] AS [Name], [AgrmtNo] AS [Value], 0 AS Inactive FROM ServAgr WHERE CustNo = '" & modADOLib.SQLStr(KeyValue) & "' and LocNo = '" & modADOLib.SQLStr(KeyValue2) & "' ORDER BY AgrmtNo"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.CollectionAction
                SQLString = "SELECT Code + ' ' + [Desc] AS [Name], Code AS [Value], 0 AS Inactive FROM CollActn ORDER BY Code"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.InvoiceFormList
                SQLString = "SELECT FormName AS [Name], FormName AS [Value], Inactive FROM [Forms] " & _
                            "WHERE FormType = 0 and (InvType = 0 or InvType = 1 or InvType = 5 or InvType = 6 or InvType = 7) ORDER BY Priority, FormName"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.InvoicePOSFormList
                SQLString = "SELECT FormName AS [Name], FormName AS [Value], Inactive FROM [Forms] " & _
                            "WHERE FormType = 0 and (InvType = 1) ORDER BY Priority, FormName"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.QuoteFormList
                SQLString = "SELECT FormName AS [Name], FormName AS [Value], Inactive FROM [Forms] " & _
                              "WHERE FormType = 0 and (InvType = 2) ORDER BY Priority, FormName"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True
            Case FillTypeEnum.CreditMemoFormList
                SQLString = "SELECT FormName AS [Name], FormName AS [Value], Inactive FROM [Forms] " & _
                              "WHERE FormType = 0 and (InvType = 3 or InvType = 4) ORDER BY Priority, FormName"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Tools
                SQLString = "SELECT [Desc] AS [Name], [Tool] AS [Value], 0 AS Inactive FROM Tools" & " ORDER BY [Desc]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.PaymentMethod
                SQLString = "SELECT PayMethod AS [Name], PayMethod AS [Value], PayMethodInactive AS Inactive FROM PayMethd" & " ORDER BY PayMethod"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.CreditPaymentMethod
                SQLString = "SELECT PayMethod AS [Name], PayMethod AS [Value], PayMethodInactive AS Inactive FROM PayMethd " & _
                            "WHERE [Type] = 'C' ORDER BY PayMethod"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.CreditCardPaymentMethod
                SQLString = "SELECT PayMethod AS [Name], PayMethod AS [Value], PayMethodInactive AS Inactive FROM PayMethd WHERE [Type] = 'R' " & _
                            "ORDER BY PayMethod"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.DispatchType
                SQLString = "SELECT [Name], [Name] AS [Value], Inactive AS Inactive FROM DispatchType" & " ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.Priorities
                Dim OrigValue As String = Me.Value
                Me.Colors = True
                Me.ClearNameValue()
                Me.AddNameValue("", "", False, Me.BackColor)
                SQLString = "SELECT [Name], [Name] AS [Value], Inactive AS Inactive, [Color] FROM DispatchPriority ORDER BY [Name]"
                FillNameValue(SQLString, False, AddNew)
                Me.RequireListEntry = True
                Me.Value = OrigValue

            Case FillTypeEnum.ShipVia
                SQLString = "SELECT [Name], [Name] AS [Value], Inactive FROM ShipVia ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = False

            Case FillTypeEnum.CreditRating
                Dim OrigValue As String = Me.Value
                Me.Colors = True
                Me.ClearNameValue()
                Me.AddNameValue("", "", False, Me.BackColor)
                SQLString = "SELECT [Name], [Name] AS [Value], Inactive, [Color] FROM CreditRatings ORDER BY [Name]"
                FillNameValue(SQLString, False, AddNew)
                Me.RequireListEntry = True
                Me.Value = OrigValue
            Case FillTypeEnum.CommissionCodes
                SQLString = "SELECT [Name], [ItemID] AS [Value], Inactive FROM EmpCommCodes ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True

            Case FillTypeEnum.ReasonLost
                SQLString = "SELECT Value AS Name, [ListID] AS [Value], Inactive FROM ReasonLostList ORDER BY [Name]"
                FillNameValue(SQLString, True, AddNew)
                Me.RequireListEntry = True
            Case FillTypeEnum.FinPeriod
                Dim Rs As Recordset
                Dim OrigValue As String = Me.Value
                Me.ClearNameValue()
                Rs = New Recordset
                Rs.Open("SELECT PeriodID FROM FinPeriod ORDER BY PeriodID DESC", m_Conn, 0, 1, -1)
                While Not Rs.EOF
                    Dim FinVal As String = CStr(Rs.Fields("PeriodID").Value)
                    Dim FinStr As String
                    FinStr = Mid(FinVal, 5, 2) & "/" & Mid(FinVal, 1, 4)
                    Me.AddNameValue(FinStr, FinVal, False)
                    Rs.MoveNext()
                End While
                Rs.Close()
                Rs = Nothing
                Me.Value = OrigValue
        End Select
    End Sub
End Class
