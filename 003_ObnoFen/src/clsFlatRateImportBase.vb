' Runs a flat-rate price import on a background thread and writes the results into the inventory,
' category and assembly tables. Derived classes supply Initialize, Process and Deinitialize.
' ThreadProcess calls them in order and raises lifecycle events around them. Process is expected
' to feed rows to the parsing helpers at the bottom and then to AddPart, AddSubPart or
' AddIndividualPart. Those helpers share ErrorDescription, the import counters and the ColHeader
' labels. PropertiesObject must be assigned before Start, because its setter supplies the
' connection, default vendor and rounding flag that every database helper relies on.
Imports ADODB
Imports SolveTia
Public MustInherit Class clsFlatRateImportBase
''' <summary>
''' Stays Nothing until PropertiesObject is assigned, and every category, part and trim helper
''' dereferences it.
''' </summary>
Protected m_objProperties as ESCProperties = nothing

Public Property PropertiesObject() as ESCProperties
    Get
        Return m_objProperties
    End Get
    Set(objProperties as ESCProperties)
        m_objProperties = objProperties
        ' The connection, default vendor and rounding flag are copied here once. Changing values
        ' inside the properties object later has no effect on them unless PropertiesObject is
        ' assigned again.
        m_objProcedures.ConnectionObject = m_objProperties.ConnectionObject
        m_szDefaultVendor = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvDefVendor)
        m_bToRound = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvFRRoundBool)
    End Set
End Property
''' <summary>
''' Receives its connection only through the PropertiesObject setter, and DeleteRelatedRecords
''' depends on that.
''' </summary>
protected m_objProcedures as new Procedures()
''' <summary>
''' Stamped on every part written by the Add helpers. AddSubPart also compares it with "MA", so a
''' derived class sets it before Process writes parts.
''' </summary>
Protected m_szFlatRateSystemID as String = ""
Protected m_szDefaultVendor as String = ""
''' <summary>
''' Loaded from the properties in the setter. Nothing in this class reads it, so it is left for
''' derived classes.
''' </summary>
Protected m_bToRound as Boolean = False
''' <summary>
''' Replaced by each call to Start. It holds only the most recently started import thread.
''' </summary>
Protected m_objThread as System.Threading.Thread = Nothing

Public Property ImportSubparts as Boolean = FALSE
Public Property ColHeader1Default as String = ""
Public Property ColHeader2Default as String = ""
Public Property ColHeader3Default as String = ""
Public Property ColHeader4Default as String = ""
Public Property ColHeader5Default as String = ""
Public Property ColHeader6Default as String = ""
Public Property ColHeader7Default as String = ""
Public Property ColHeader8Default as String = ""
''' <summary>
''' ColHeader1 to ColHeader8 are the repair-type labels for AddPart's eight Lab/Mat/Tax/Trip groups.
''' AddPart trims them to 15 characters in place, so the shortened values persist for later calls.
''' </summary>
Public Property ColHeader1 as String = ""
Public Property ColHeader2 as String = ""
Public Property ColHeader3 as String = ""
Public Property ColHeader4 as String = ""
Public Property ColHeader5 as String = ""
Public Property ColHeader6 as String = ""
Public Property ColHeader7 as String = ""
Public Property ColHeader8 as String = ""
Public Property LogonName as String = ""
''' <summary>
''' Each Add helper clears this at entry and fills it from a caught exception. ThreadProcess copies
''' it when Process returns False.
''' </summary>
Public Property ErrorDescription as String = ""
Public Property ProcessingErrorDescription as String = ""
''' <summary>
''' Derived code advances these counters. ReportProgress passes their current values out with each
''' Progress event.
''' </summary>
Public Property ProgressPosition as long = 0 
Public Property ProgressTotal as long = 0 
Public Property Cancelled as Boolean = FALSE
Public Property ImportedPartsCount as Integer = 0
Public Property ImportedSubPartsCount as Integer = 0
''' <summary>
''' True from the first line of ThreadProcess until after Complete is raised, so a caller can poll
''' it to see whether the worker is still active.
''' </summary>
Public Property Running as Boolean = FALSE
Public Property Directory as String = ""
Public Property CostCreditAccount as String = ""
Public Property CostDebitAccount as String = ""
''' <summary>
''' Cleared at the start of each run, so it holds warnings from the latest import only.
''' </summary>
Public Property WarningsList as New System.Collections.Specialized.StringCollection()


''' <summary>
''' Import files default to the application data folder, and a caller can override this before
''' Start.
''' </summary>
Public Sub New()
    Directory = modUtilsBase.ApplicationDataPath()
End Sub
''' <summary>
''' All of these events are raised from the import thread by ThreadProcess and the helpers. Handlers
''' therefore run on that thread, not on the thread that called Start.
''' </summary>
Public Event Initializing()
Public Event Processing()
Public Event Deinitializing()
Public Event Complete()
Public Event Progress(szMessage as String, iProgressPosition as Long, iProgressTotal as Long)
Public Event WarningOccurred(szMessage as String)
Public Event ErrorOccured(szMessage as String)
''' <summary>
''' Contract with ThreadProcess: if Initialize returns False, Process is skipped. Deinitialize runs
''' in either case.
''' </summary>
Protected MustOverride Function Initialize() as Boolean
Protected MustOverride Function Process() as Boolean
Protected MustOverride Sub Deinitialize()
''' <summary>
''' Ensures the category and subcategory rows exist, then clears related records for the part. It
''' then loads the part by number, or creates it with a new GUID, and fills its fields as a stock
''' material item.
''' </summary>
Protected Function AddIndividualPart(szCategory as String, szSubCategory as String, szPart as String, 
	szDescription As String, szManufacturer As String, szModel As String, dblBasePrice As Double, dblPriceA As Double, 
	dblPriceB As Double, dblPriceC As Double, szMarkupCode as String, szPricebook as String) As Boolean

    ErrorDescription = ""

    Try

        If Not String.IsNullOrEmpty(szCategory) Then
            AddCategory(szCategory)
            ' Each database step is followed by a 10 ms pause. AddPart pauses four times, so 1,000
            ' parts spend at least 40 seconds sleeping.
            System.Threading.Thread.Sleep(10)
        End If

        If Not String.IsNullOrEmpty(szSubCategory) Then
            AddSubCategory(szCategory, szSubCategory)
            System.Threading.Thread.Sleep(10)
        End If

        ' Runs before the part number is trimmed below, so the untrimmed value is passed to the
        ' stored procedure.
        DeleteRelatedRecords(szPart)
        System.Threading.Thread.Sleep(10)

        modFlatRatePricing.ProperPartDesc(szDescription)
        ' Part numbers are cut to 36 characters, the same limit used for categories.
        szPart = Left(szPart.Trim(), 36)

        dim objInventoryPart as New InventoryPart()

        With objInventoryPart
            .SetProperties(m_objProperties)
            dim bNew as Boolean = FALSE

            ' When no row matches, a new record gets a fresh GUID as ItemID. An existing record
            ' keeps its ItemID and is updated in place.
            if (.LoadByPart(szPart) = FALSE) then
                .Part = szPart
                .ItemID = Guid.NewGuid().ToString()
                bNew = TRUE
            End if

            ' In this method, every field below is overwritten for both new and existing parts,
            ' including vendor and price book.
            .CostUnits = "EA"
            .BuySellRatio = 1.00
            .SalesType = InventoryPartEnum.SalesTypeEnum.Material
            .Category = Left(szCategory.Trim(), 36)
            .SubCategory = Left(szSubCategory.Trim(), 36)
            .ItemType = InventoryPartEnum.ItemTypeEnum.Inventory
            .PriceBook = szPricebook
            .Mfg = Left(szManufacturer.Trim(), 20)
            .Model = Left(szModel.Trim(), 30)
            .Description = szDescription.Trim()
            .FlatRateSystemID = m_szFlatRateSystemID
            .PartType = InventoryPartEnum.PartTypeEnum.Stock
            .Vendor = m_szDefaultVendor
            .BasePrice = dblBasePrice
            .PriceA = dblPriceA
            .PriceB = dblPriceB
            .PriceC = dblPriceC
            .MarkupCode = szMarkupCode
        End With

    Catch objException As Exception
        ErrorDescription = objException.Message()
        return FALSE
    End Try
End Function
''' <summary>
''' Writes an assembly part with up to eight flat-rate breakdowns, one for each ColHeader slot whose
''' amounts are positive. The part must be written before AddSubPart can attach children to it,
''' since AddSubPart loads it as the master.
''' </summary>
Protected Function AddPart(szCategory as String, szSubCategory as String, szPart as String, 
	szDescription As String, szManufacturer As String, szModel As String, dblBasePrice As Double, dblPriceA As Double, 
	dblPriceB As Double, dblPriceC As Double, dblFlatRateLaborHours As Double,
	dblLab1 as double, dblMat1 as double, dblTax1 as double, dblTrip1 as double,
	dblLab2 as double, dblMat2 as double, dblTax2 as double, dblTrip2 as double,
	dblLab3 as double, dblMat3 as double, dblTax3 as double, dblTrip3 as double,
	dblLab4 as double, dblMat4 as double, dblTax4 as double, dblTrip4 as double,
	dblLab5 as double, dblMat5 as double, dblTax5 as double, dblTrip5 as double,
	dblLab6 as double, dblMat6 as double, dblTax6 as double, dblTrip6 as double,
	dblLab7 as double, dblMat7 as double, dblTax7 as double, dblTrip7 as double,
	dblLab8 as double, dblMat8 as double, dblTax8 as double, dblTrip8 as double) _
				   As Boolean

    ErrorDescription = ""

    Try

        Dim objInventoryFlatRateBreakdown As InventoryFlatRateBreakdown
		' Mid with start 1 and length 36 keeps the first 36 characters, the same as Left.
		szCategory = Mid(szCategory.Trim(), 1, 36)
		szSubCategory = Mid(szCategory.Trim(), 1, 36)
		AddCategory(szCategory)
		System.Threading.Thread.Sleep(10)
		AddSubCategory(szCategory, szSubCategory)
		System.Threading.Thread.Sleep(10)

	    DeleteRelatedRecords(szPart)
        System.Threading.Thread.Sleep(10)

        modFlatRatePricing.ProperPartDesc(szDescription)
        szPart = Left(szPart.Trim(), 36)
        ' The headers become RepairType values on the breakdowns below, so they are limited to 15
        ' characters.
        ColHeader1 = Left(ColHeader1.Trim(), 15)
        ColHeader2 = Left(ColHeader2.Trim(), 15)
		ColHeader3 = Left(ColHeader3.Trim(), 15)
        ColHeader4 = Left(ColHeader4.Trim(), 15)
        ColHeader5 = Left(ColHeader5.Trim(), 15)
        ColHeader6 = Left(ColHeader6.Trim(), 15)
        ColHeader7 = Left(ColHeader7.Trim(), 15)
        ColHeader8 = Left(ColHeader8.Trim(), 15)

        dim objInventoryPart as New InventoryPart()

        With objInventoryPart
            .SetProperties(m_objProperties)

            ' Try loading existing record. If there is an exiting one then this is an update otherwise
            ' set as new.
            If .LoadByPart(szPart) = False Then
                ' Price book, model, vendor, units and ratio are set only for a new part. An
                ' existing part keeps its stored values for these fields.
                .Part = szPart
                .ItemID = Guid.NewGuid().ToString()
                .PriceBook = "All"
                .Model = Left(szModel.Trim(), 30)
                .Vendor = m_szDefaultVendor
                .CostUnits = "EA"
                .ResaleUnits = "EA"
                .BuySellRatio = 1.00
            End If

            ' These fields are overwritten on every import, whether the part is new or already
            ' existed.
            .SalesType = InventoryPartEnum.SalesTypeEnum.Material
            .Category = szCategory
            .SubCategory = szSubCategory
            .ItemType = InventoryPartEnum.ItemTypeEnum.Inventory
            .Mfg = Left(szManufacturer.Trim(), 20)
            .Description = szDescription.Trim()
            .FlatRateSystemID = m_szFlatRateSystemID
            .PartType = InventoryPartEnum.PartTypeEnum.Assembly
            .BasePrice = dblBasePrice
            .PriceA = dblPriceA
            .PriceB = dblPriceB
            .PriceC = dblPriceC
            .FlatRateLaborHours = dblFlatRateLaborHours
        End With

		' A slot is added only if its header is non-empty and its four amounts sum to more than
		' zero. For example, Lab 50, Mat 20, Tax 0, Trip 0 gives 70, so a breakdown is added. Lab
		' 10 with Mat -10 sums to 0, so that slot is skipped.
		If Not String.IsNullOrEmpty(ColHeader1) And (dblLab1 + dblMat1 + dblTax1 + dblTrip1) > 0 Then
			objInventoryFlatRateBreakdown = New InventoryFlatRateBreakdown()
			With objInventoryFlatRateBreakdown
				.Labor = dblLab1
				.Material = dblMat1
				.MaterialAdder = 0.0
				.RepairType = ColHeader1
				.Tax = dblTax1
				.Trip = dblTrip1
			End With
			objInventoryPart.FlatRate.Add(objInventoryFlatRateBreakdown)
		End If

		If Not String.IsNullOrEmpty(ColHeader2) And (dblLab2 + dblMat2 + dblTax2 + dblTrip2) > 0 Then
			objInventoryFlatRateBreakdown = New InventoryFlatRateBreakdown()
			With objInventoryFlatRateBreakdown
				.Labor = dblLab2
				.Material = dblMat2
				.MaterialAdder = 0.0
				.RepairType = ColHeader2
				.Tax = dblTax2
				.Trip = dblTrip2
			End With
			objInventoryPart.FlatRate.Add(objInventoryFlatRateBreakdown)
		End If

		If Not String.IsNullOrEmpty(ColHeader3) And (dblLab3 + dblMat3 + dblTax3 + dblTrip3) > 0 Then
			objInventoryFlatRateBreakdown = New InventoryFlatRateBreakdown()
			With objInventoryFlatRateBreakdown
				.Labor = dblLab3
				.Material = dblMat3
				.MaterialAdder = 0.0
				.RepairType = ColHeader3
				.Tax = dblTax3
				.Trip = dblTrip3
			End With
			objInventoryPart.FlatRate.Add(objInventoryFlatRateBreakdown)
		End If

		If Not String.IsNullOrEmpty(ColHeader4) And (dblLab4 + dblMat4 + dblTax4 + dblTrip4) > 0 Then
			objInventoryFlatRateBreakdown = New InventoryFlatRateBreakdown()
			With objInventoryFlatRateBreakdown
				.Labor = dblLab4
				.Material = dblMat4
				.MaterialAdder = 0.0
				.RepairType = ColHeader4
				.Tax = dblTax4
				.Trip = dblTrip4
			End With
			objInventoryPart.FlatRate.Add(objInventoryFlatRateBreakdown)
		End If

		If Not String.IsNullOrEmpty(ColHeader5) And (dblLab5 + dblMat5 + dblTax5 + dblTrip5) > 0 Then
			objInventoryFlatRateBreakdown = New InventoryFlatRateBreakdown()
			With objInventoryFlatRateBreakdown
				.Labor = dblLab5
				.Material = dblMat5
				.MaterialAdder = 0.0
				.RepairType = ColHeader5
				.Tax = dblTax5
				.Trip = dblTrip5
			End With
			objInventoryPart.FlatRate.Add(objInventoryFlatRateBreakdown)
		End If

		If Not String.IsNullOrEmpty(ColHeader6) And (dblLab6 + dblMat6 + dblTax6 + dblTrip6) > 0 Then
			objInventoryFlatRateBreakdown = New InventoryFlatRateBreakdown()
			With objInventoryFlatRateBreakdown
				.Labor = dblLab6
				.Material = dblMat6
				.MaterialAdder = 0.0
				.RepairType = ColHeader6
				.Tax = dblTax6
				.Trip = dblTrip6
			End With
			objInventoryPart.FlatRate.Add(objInventoryFlatRateBreakdown)
		End If
		If Not String.IsNullOrEmpty(ColHeader7) And (dblLab7 + dblMat7 + dblTax7 + dblTrip7) > 0 Then
			objInventoryFlatRateBreakdown = New InventoryFlatRateBreakdown()
			With objInventoryFlatRateBreakdown
				.Labor = dblLab7
				.Material = dblMat7
				.MaterialAdder = 0.0
				.RepairType = ColHeader7
				.Tax = dblTax7
				.Trip = dblTrip7
			End With
			objInventoryPart.FlatRate.Add(objInventoryFlatRateBreakdown)
		End If
		If Not String.IsNullOrEmpty(ColHeader8) And (dblLab8 + dblMat8 + dblTax8 + dblTrip8) > 0 Then
			objInventoryFlatRateBreakdown = New InventoryFlatRateBreakdown()
			With objInventoryFlatRateBreakdown
				.Labor = dblLab8
				.Material = dblMat8
				.MaterialAdder = 0.0
				.RepairType = ColHeader8
				.Tax = dblTax8
				.Trip = dblTrip8
			End With
			objInventoryPart.FlatRate.Add(objInventoryFlatRateBreakdown)
		End If

		With objInventoryPart
            ' A failed save becomes an exception, so the Catch puts the part number and the save
            ' error into ErrorDescription.
            If Not .Save() Then
                Throw New ApplicationException("Error adding part " & .Part & ":" & .ErrorDescription)
            End If
        End With

        ' The count rises only after a successful save, so failed parts are never counted.
        ImportedPartsCount = ImportedPartsCount + 1
        System.Threading.Thread.Sleep(10)
        Return True

    Catch objException As Exception
        ErrorDescription = objException.Message()
        Return FALSE
    End Try
End Function
''' <summary>
''' Saves a component part, then appends it with a quantity to the assembly of szMasterPart. The
''' master must already exist, or the method fails after the component has been saved.
''' </summary>
Protected Function AddSubPart(szCategory as String, szSubCategory as String, szMasterPart as String, szPart as String, 
	szDescription As String, szManufacturer As String, szModel As String, dblBasePrice As Double, dblQuan as Double, 
	dblPriceA As Double, dblPriceB As Double, dblPriceC As Double) As Boolean

    ErrorDescription = ""

    Try

		szCategory = Mid(szCategory.Trim(), 1, 36)	' Value was too long for the table's field.
		szSubCategory = Mid(szCategory.Trim(), 1, 36)	' Value was too long for the table's field.
		AddCategory(szCategory)
		System.Threading.Thread.Sleep(10)
		AddSubCategory(szCategory, szSubCategory)
		System.Threading.Thread.Sleep(10)

        modFlatRatePricing.ProperPartDesc(szDescription)
        szPart = Left(szPart.Trim(), 36)

        ' Declared As Object, so the member calls below are late-bound. This compiles only with
        ' Option Strict Off.
        dim objInventoryPart as Object = New InventoryPart()

        With objInventoryPart
            .SetProperties(m_objProperties)

			' Try loading existing record. If there is an existing one then this is an update otherwise
            ' set as new.
            If .LoadByPart(szPart) = False Then
                ' Only a new part gets units, model, vendor and price book, with last price and
                ' average cost seeded from the base price.
                .Part = szPart
                .ItemID = Guid.NewGuid().ToString()
                .CostUnits = "EA"
                .ResaleUnits = "EA"
                .BuySellRatio = 1.00
                .Model = Left(szModel.Trim(), 30)
                .LastPrice = dblBasePrice
                .AverageCost = dblBasePrice
                .PriceBook = "All"
                .Vendor = m_szDefaultVendor
            End If
            .ItemType = InventoryPartEnum.ItemTypeEnum.Inventory
            .SalesType = InventoryPartEnum.SalesTypeEnum.Material
            .PartType = InventoryPartEnum.PartTypeEnum.Stock
            .Mfg = Left(szManufacturer.Trim(), 20)
            .Description = szDescription.Trim()
            .Category = szCategory
            .SubCategory = szSubCategory
            .BasePrice = dblBasePrice

			' A zero price leaves the existing price level untouched instead of clearing it.
			If (dblPriceA <> 0.00) Then
				.PriceA = dblPriceA
			End If
			If (dblPriceB <> 0.00) Then
				.PriceB = dblPriceB
			End If
			If (dblPriceC <> 0.00) Then
				.PriceC = dblPriceC
			End If

	        .FlatRateSystemID = m_szFlatRateSystemID

			' Business rule: import the DEF labor rate as a billing item.
			If ((m_szFlatRateSystemID = "MA") And szPart = "1") Then
				' For this system and part "1", the item becomes a billing item. The price levels
				' are zeroed, and the PriceA value passed in moves into BillingRate.
				.CostCredit = CostCreditAccount
				.CostDebit = CostDebitAccount
				.ItemType = InventoryPartEnum.ItemTypeEnum.Billing
				.PriceA = 0
				.PriceB = 0
				.PriceC = 0
				.BillingRate = dblPriceA
			End If
        End With

		' A zero quantity is stored as 1, so a row with a blank or zero quantity still adds one
		' unit to the assembly.
		If dblQuan = 0.00 Then
			dblQuan = 1.00
        End If

        ' The component is saved before the master is loaded, so the assembly item refers to a
        ' part row that already exists.
        If objInventoryPart.Save() = False Then
            Throw New ApplicationException("Error adding sub part " & objInventoryPart.Part & ":" & objInventoryPart.ErrorDescription)
        End If
        System.Threading.Thread.Sleep(10)

        dim objInventoryAssemblyItem as New InventoryAssemblyItem()
        With objInventoryAssemblyItem
            .Quantity = dblQuan
            .SubPart = szPart
        End With

        ' Add the item to the master part assembly
        dim objInventory As Object = New InventoryPart()

        With objInventory
            .SetProperties(m_objProperties)

            ' If the master cannot be loaded, an exception is thrown, but the component saved
            ' above remains in the table.
            If .LoadByPart(szMasterPart) = True Then
                .Assembly.Add(objInventoryAssemblyItem)
            Else
                Throw New ApplicationException("Error adding sub part " & objInventoryPart.Part & ": Unable to load master part " & szMasterPart & " " & .ErrorDescription)
            End If
            .Save()
        End With
        System.Threading.Thread.Sleep(10)
        ImportedSubPartsCount = ImportedSubPartsCount + 1
        return TRUE
    Catch objException as Exception
        ' Unlike AddPart, this method also raises ErrorOccured, so each failed component is
        ' reported as it happens.
        ErrorDescription = objException.Message
        ' Report sub part errors so they reach the inventory import log.
        RaiseEvent ErrorOccured(ErrorDescription)
        return False
    End Try
End Function
''' <summary>
''' Inserts the category only when no row matches, so repeated calls for many parts create it once.
''' The lookup uses the value as passed, while the insert stores it trimmed to 36 characters.
''' </summary>
Protected Sub AddCategory(szCategory as String)
    dim rsCategory As new SolveTia.Recordset()
    With rsCategory
        .Open("SELECT * FROM InvCat WHERE [Cat] = '" & SQLStr(szCategory) & "'",m_objProperties.ConnectionObject,CursorTypeEnum.adOpenStatic,LockTypeEnum.adLockOptimistic, -1)

        If .EOF Then
            .AddNew()
            .Fields("Cat").Value = Left(szCategory.Trim(), 36)
            .Update()
        End If
        .Close()
    End With
End Sub
''' <summary>
''' Works the same way as AddCategory but keys on the category and subcategory pair, so the same
''' subcategory name can exist under different categories.
''' </summary>
Protected Sub AddSubCategory(szCategory as String, szSubCategory as String)
    dim rsSubCategory As new SolveTia.Recordset()

    With rsSubCategory
        .Open("SELECT * FROM InvSCat WHERE [Cat] = '" & SQLStr(szCategory) _
            & "' and [SubCat] = '" & SQLStr(szSubCategory) & "'", _
            m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic,LockTypeEnum.adLockOptimistic, -1)

        If .EOF Then
            .AddNew()
            .Fields("Cat").Value = Left(szCategory.Trim(), 36)
            .Fields("SubCat").Value = Left(szSubCategory.Trim(), 36)
            .Update()
        End If
        .Close
    End With
End Sub
''' <summary>
''' Relies on the connection that the PropertiesObject setter gave m_objProcedures.
''' </summary>
Private Sub DeleteRelatedRecords(szPart as String)
    m_objProcedures.Inven_DeleteRelatedRecords(szPart)
End Sub

''' <summary>
''' Strips trailing spaces from part and category key columns across the related tables. This lets
''' stored keys match the trimmed values that the Add helpers look up and write.
''' </summary>
Private Sub TrimAllPartsAndCategories()

    dim objConnection As DatabaseConnection = m_objProperties.ConnectionObject

    objConnection.Execute("UPDATE Inven SET Part = RTRIM(Part)")
    objConnection.Execute("UPDATE InvenAct SET Part = RTRIM(Part)")
    objConnection.Execute("UPDATE SalesLed SET Prod = RTRIM(Prod)")
    objConnection.Execute("UPDATE AgrEstimate SET Product = RTRIM(Product)")
    objConnection.Execute("UPDATE AgrInvoice SET Product = RTRIM(Product)")
    objConnection.Execute("UPDATE AgrParts SET Part = RTRIM(Part)")
    objConnection.Execute("UPDATE DispParts SET Prod = RTRIM(Prod)")
    objConnection.Execute("UPDATE FRP SET Part = RTRIM(Part)")
    objConnection.Execute("UPDATE InvAssem SET Part = RTRIM(Part), SubPart = RTRIM(SubPart)")
    objConnection.Execute("UPDATE InvCat SET [Cat] = RTRIM([Cat])")
    objConnection.Execute("UPDATE InvQuan SET Part = RTRIM(Part)")
    objConnection.Execute("UPDATE InvRec SET Part = RTRIM(Part)")
    objConnection.Execute("UPDATE InvSCat SET [Cat] = RTRIM([Cat]), [SubCat] = RTRIM([SubCat])")
    objConnection.Execute("UPDATE POLed SET Part = RTRIM(Part)")
    objConnection.Execute("UPDATE SalesLed SET Prod = RTRIM(Prod)")
    objConnection.Execute("UPDATE TaskPart SET Part = RTRIM(Part)")
    objConnection.Execute("UPDATE VenParts SET Part = RTRIM(Part)")

End Sub
''' <summary>
''' Returns immediately and runs the import on a new named thread. PropertiesObject must already be
''' set, because the worker's database helpers use it.
''' </summary>
Public Function Start() as Boolean
    m_objThread = new System.Threading.Thread(addressof ThreadProcess)
    m_objThread.Name = "Flat Rate Price Import"
    m_objThread.Start()
End Function
''' <summary>
''' Runs in a fixed order: Initializing, then Initialize, then trim and Process, then
''' Deinitializing, then Deinitialize, then Complete. Errors are raised as events rather than
''' thrown.
''' </summary>
Public Overridable Sub ThreadProcess()
    Running = TRUE
    RaiseEvent Initializing()
    ' The counters reset after Initializing is raised, so handlers of that event still see the
    ' previous run's totals.
    ImportedPartsCount = 0
    ImportedSubPartsCount = 0
    ProcessingErrorDescription = ""
    WarningsList.Clear()

    If Initialize() Then

        ' Runs only after Initialize succeeds and before Process, so derived code reads and writes
        ' trimmed keys.
        TrimAllPartsAndCategories()

        RaiseEvent Processing()
        If Not Process() Then
            ' Saved separately because Deinitialize runs afterwards and may change
            ' ErrorDescription.
            ProcessingErrorDescription = ErrorDescription
            RaiseEvent ErrorOccured("Error processing:" & ErrorDescription)
        End If
    Else
        RaiseEvent ErrorOccured("Error initializing:" & ErrorDescription)
    End If
    ' Deinitialize runs whether Initialize or Process failed, so it must cope with partly
    ' initialized state.
    RaiseEvent Deinitializing()
    Deinitialize()
    RaiseEvent Complete()
    ' Cleared only after Complete handlers return, so a poller never sees the run as stopped while
    ' Complete is still being handled.
    Running = FALSE
End Sub
''' <summary>
''' Sends the message with the current ProgressPosition and ProgressTotal values.
''' </summary>
Sub ReportProgress(szMessage as String)
    RaiseEvent Progress(szMessage, ProgressPosition, ProgressTotal)
End Sub
''' <summary>
''' Splits on tabs only, with no quoting or trimming, and keeps empty fields. When not zero-based,
''' index 0 is a blank placeholder, so "A&lt;tab&gt;B" gives "", "A", "B".
''' </summary>
Protected Function ParseTabDelimetedLine(s as String, bZeroBased as Boolean) AS String()
    dim listStrings As New List(Of String)()
    If bZeroBased = TRUE Then
        ' Leave as zero-based.
    Else
		listStrings.Add("")
    End If
    dim sStrings() as String = s.Split(New Char() {vbTab})
    Dim szString as String
    For Each szString IN sStrings
        listStrings.Add(szString)
    Next
    return listStrings.ToArray()
End Function
''' <summary>
''' Quote characters switch quoted mode on and off and are dropped. Commas inside quotes stay in the
''' field, and each field is trimmed. For example, the input x, "1,5" ,y gives x, 1,5 and y.
''' </summary>
Protected Function ParseCSVLine(s as String, bZeroBased as Boolean) as String()
    dim listStrings As New List(Of String)()

    ' By default the 'array' is 1-based unless bZeroBased = TRUE
    If bZeroBased = TRUE Then
        ' Leave as zero-based.
    Else
        listStrings.Add("")
    End If

    If s <> "" Then
        Dim bInQuotes as Boolean = FALSE
        Dim szString as String = ""
        Dim szChar as Char
    
        For iIndex as Integer = 0 to s.Length - 1
            szChar = s.Chars(iIndex)
            If szChar = """" AND NOT bInQuotes Then
                bInQuotes = TRUE
            ElseIf szChar = """" AND bInQuotes Then
                bInQuotes = FALSE
            ElseIf szChar = ","  AND Not bInQuotes Then
                ' Strip leading and trailing whitespace.
                listStrings.Add(szString.Trim())
                szString = ""
            Else
                szString = szString & CStr(szChar)
            End If
        Next

        ' The last field is added only if it is non-empty, so "a,b," yields two fields rather than
        ' three.
        If szString <> "" Then
            listStrings.Add(szString.Trim())
            szString = ""
        End If
    End If
    return listStrings.ToArray()
End Function
''' <summary>
''' Start is zero-based. A line shorter than iStart plus iLength makes Substring throw, and the two
''' numeric wrappers below turn that into zero.
''' </summary>
Protected Function ParseStringFromLine(szLine as String, iStart as Integer, iLength as Integer) as String
    return szLine.Substring(iStart, iLength).Trim()
End Function
Protected Function ParseDoubleFromLine(szLine as String, iStart as Integer, iLength as Integer) as Double
    dim dblReturn as Double
    Try
        ' Val reads the leading numeric part and always uses a period as the decimal separator.
        ' For example, "12.5ab" gives 12.5 and an empty field gives 0.
        dblReturn = Val(ParseStringFromLine(szLine, iStart, iLength))
    Catch objException As Exception
        dblReturn = 0.00
    End Try
    return dblReturn
End Function
Protected Function ParseIntegerFromLine(szLine as String, iStart as Integer, iLength as Integer) as Integer
    dim iReturn as Integer
    Try
        ' CInt rounds halves to even, so "2.5" gives 2 and "3.5" gives 4. Text that is not numeric
        ' throws and returns 0.
        iReturn = Cint(ParseStringFromLine(szLine, iStart, iLength))
    Catch objException As Exception
        iReturn = 0
    End Try
    return iReturn
End Function
End Class
