' Exports inventory and lookup data from the database to a set of XML files in a folder the user
' picks, optionally adding parts from chosen price books. SetPropertiesObject must be called
' before the form loads, because the Load handler and Export both use the stored connection. Load
' fills the price book list, and the OK button checks the path and then runs Export inside a Try.
' Export makes one pass per data set: it clears a writer object, points it at its file, adds
' recordset rows, then saves and disposes it, moving a progress display through fixed percentage
' bands.
Option Strict Off
Option Explicit On

Imports ObnoFen.modInterface
Imports ObnoFen.modUtils
Imports SolveTia
Imports ObnoFen.modShowHelp

Friend Class frmExportMobileInventory
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the connection source for every query; it stays Nothing until SetPropertiesObject is
    ''' called.
    ''' </summary>
    Private m_objProperties As ESCProperties = Nothing
    ''' <summary>
    ''' List box entry that pairs a price book description with its code; ToString returns the name,
    ''' so the list shows descriptions while Export reads the codes of the selected entries.
    ''' </summary>
    Private Class clsPriceBookItem
        Public m_szName As String = ""
        Public m_szCode As String = ""

        Public Overrides Function ToString() As String
            Return m_szName
        End Function

    End Class
    ''' <summary>
    ''' Only the reference is stored, so the form shares the caller's properties object.
    ''' </summary>
    Public Sub SetPropertiesObject(ByRef objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub
    ''' <summary>
    ''' Defaults the export folder to the application data path, then lists an "All" entry followed
    ''' by one entry per PriceBk row.
    ''' </summary>
    Private Sub frmExportMobileInventory_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        txtPath.Text = modUtilsBase.ApplicationDataPath

        'fill list of pricebooks
        Dim objPricebook As New clsPriceBookItem
        ' Export uses the code "All" literally in its PriceBook filter, just like any other code;
        ' nothing treats it specially.
        objPricebook.m_szName = "All"
        objPricebook.m_szCode = "All"

        lbPricebooks.Items.Add(objPricebook)

        Dim rsPricebook As New Recordset

        With rsPricebook
            .Open("SELECT * FROM PriceBk", m_objProperties.ConnectionObject)
            Do While Not .EOF
                objPricebook = New clsPriceBookItem
                objPricebook.m_szName = .Fields("BkDesc").Value
                objPricebook.m_szCode = .Fields("Bk").Value
                lbPricebooks.Items.Add(objPricebook)
                .MoveNext()
            Loop
            .Close()
        End With
        rsPricebook = Nothing

    End Sub
    Private Sub Export()

        BeginWaitCursor()

        Dim szPath As String
        szPath = txtPath.Text.Trim
        ' Ensures a trailing backslash so file names can be appended directly: "C:\Exp" becomes
        ' "C:\Exp\" and the inventory file becomes "C:\Exp\Inventory.xml".
        If Strings.Right(szPath, 1) <> "\" Then
            szPath = szPath & "\"
        End If

        Dim objInventoryDB As clsMobileInventoryDB
        Dim objAltPartDB As clsMobileAltPartDB
        Dim objCustFldsDB As clsMobileCustFldsDB
        Dim objEquipLocDB As clsMobileEquipLocDB
        Dim objEquipTypDB As clsMobileEquipTypDB
        Dim objManufactDB As clsMobileManufactDB
        Dim objFormsDB As clsMobileFormsDB

        objInventoryDB = New clsMobileInventoryDB
        objAltPartDB = New clsMobileAltPartDB
        objCustFldsDB = New clsMobileCustFldsDB
        objEquipLocDB = New clsMobileEquipLocDB
        objEquipTypDB = New clsMobileEquipTypDB
        objManufactDB = New clsMobileManufactDB
        objFormsDB = New clsMobileFormsDB

        Dim objPD As New ProgressDisplay
        objPD.SetLabel("Initializing")
        objPD.Progress = 0
        objPD.ShowForm(Me)

        ' Each writer starts empty before its file name is set and rows are added.
        objInventoryDB.Clear()
        objAltPartDB.Clear()
        objCustFldsDB.Clear()
        objEquipLocDB.Clear()
        objEquipTypDB.Clear()
        objManufactDB.Clear()
        objFormsDB.Clear()

        objInventoryDB.Filename = szPath & "Inventory.xml"
        objAltPartDB.Filename = szPath & "AltPart.xml"
        objCustFldsDB.Filename = szPath & "CustFlds.xml"
        objEquipLocDB.Filename = szPath & "EquipLoc.xml"
        objEquipTypDB.Filename = szPath & "EquipTyp.xml"
        objManufactDB.Filename = szPath & "Manufact.xml"
        objFormsDB.Filename = szPath & "Forms.xml"

        'inventory
        Dim szSQL As String = "SELECT Inven.Part, [Desc], [Cat], PriceA, PriceB, PriceC, Mfg, [Model], [Type], SalesType, " & _
            "RepType, Material, Labor, Trip, MatlAddr, PartType, NonTaxable, BillRate, EPAType " & _
            "FROM Inven " & _
            "LEFT JOIN FRP ON Inven.Part = FRP.Part " & _
            "WHERE ([Type] = 'B' or [Type] = 'P')"

        ' Builds an OR chain from the selected books and doubles single quotes for SQL. For codes
        ' A and B's the result is "PriceBook = 'A' OR PriceBook = 'B''s'".
        Dim szPriceBookString As String = ""
        For Each objPricebook As clsPriceBookItem In lbPricebooks.SelectedItems
            If szPriceBookString <> "" Then
                szPriceBookString = szPriceBookString & " OR "
            End If
            szPriceBookString = szPriceBookString & "PriceBook = '" & Replace(objPricebook.m_szCode, "'", "''") & "'"
        Next

        If szPriceBookString <> "" Then
            ' Appended after the parenthesised type test, so a row qualifies by type B or P or by
            ' a selected price book; with nothing selected, only the type test applies.
            szSQL = szSQL & " OR " & szPriceBookString
        End If

        ' Sorting by Part keeps all joined FRP rows of one part adjacent, which the inner loop
        ' relies on; Count fixes the order in which those rows fill the slots.
        szSQL = szSQL & " ORDER BY Inven.Part, [Count]"

        objPD.SetLabel("Exporting Inventory")
        objPD.Progress = 5

        Dim rsInventory As Recordset = New Recordset
        With rsInventory
            ' A keyset cursor makes RecordCount return the real row total that the progress
            ' calculation divides by. An empty result is EOF at once, so the division never runs
            ' with a zero total.
            .Open(szSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Dim iTotalCount As Integer = .RecordCount
            Dim iCurrentCount As Integer = 0
            Do While Not .EOF
                Dim szPart As String = Trim(.Fields("Part").Value())
                objPD.SetLabel("Exporting Part " & szPart & " " & iCurrentCount.ToString.Trim & "\" & iTotalCount.ToString.Trim)
                ' Maps rows onto the 5 to 65 band: at row 50 of 200, 5 + 0.25 * 60 = 20.
                objPD.Progress = 5 + ((iCurrentCount / iTotalCount) * 60)
                iCurrentCount = iCurrentCount + 1
                Dim szType As String = ""
                Dim dPriceA As Double = 0
                Dim dPriceB As Double = 0
                Dim dPriceC As Double = 0

                Dim bSerialized As Boolean = False
                Dim szDesc As String = .Fields("Desc").Value
                Dim szCat As String = .Fields("Cat").Value
                Dim szMfg As String = .Fields("Mfg").Value
                Dim szModel As String = .Fields("Model").Value

                Dim bNonTaxable As Boolean = .Fields("NonTaxable").Value
                Dim szEPAType As String = .Fields("EPAType").Value
                Dim szSalesType As String = .Fields("SalesType").Value


                ' Assembly parts are exported with type "A"; all others keep their Type column
                ' value.
                If .Fields("PartType").Value = "Assembly" Then
                    szType = "A"
                Else
                    szType = .Fields("Type").Value
                End If

                If .Fields("Type").Value = "I" Then
                    dPriceA = .Fields("PriceA").Value
                    dPriceB = .Fields("PriceB").Value
                    dPriceC = .Fields("PriceC").Value
                Else
                    dPriceA = .Fields("BillRate").Value
                    dPriceB = .Fields("BillRate").Value
                    dPriceC = .Fields("BillRate").Value
                End If

                If .Fields("PartType").Value = "Serial" Then
                    bSerialized = True
                Else
                    bSerialized = False
                End If

                ' The arrays hold seven elements (0 to 6). The loop below resets slots 0 to 5, and
                ' only those six reach Add, so a seventh joined row fills slot 6 but is not
                ' exported.
                Dim szRepTypes(6) As String
                Dim dMaterial(6) As Double
                Dim dLabor(6) As Double
                Dim dTrip(6) As Double

                For i As Integer = 0 To 5
                    szRepTypes(i) = ""
                    dMaterial(i) = 0
                    dLabor(i) = 0
                    dTrip(i) = 0
                Next

                ' Consumes every consecutive row whose trimmed Part equals this part, giving each
                ' row the next slot. A row with a null RepType still advances the index and leaves
                ' its slot empty. The loop stops on the first row of the next part or at EOF,
                ' which is why the outer loop never calls MoveNext. For a part with three FRP
                ' rows, slots 0 to 2 are filled and iCurrentCount grows by 3: once above and twice
                ' here.
                Dim iIndex As Integer = 0
                Dim szPart2 As String = szPart
                Do While (CStr(.Fields("Part").Value).Trim = szPart2.Trim)
                    If Not IsDBNull(.Fields("RepType").Value) Then
                        szRepTypes(iIndex) = .Fields("RepType").Value
                        ' Material includes MatlAddr. Format rounds to two decimals and the
                        ' resulting string is converted back to Double, so 10.5 + 2.257 is stored
                        ' as 12.76.
                        dMaterial(iIndex) = Format(.Fields("Material").Value + .Fields("MatlAddr").Value, "######0.00")
                        dLabor(iIndex) = Format(.Fields("Labor").Value, "######0.00")
                        dTrip(iIndex) = Format(.Fields("Trip").Value, "######0.00")
                    End If

                    .MoveNext()
                    ' Exits before the While condition reads Fields, because there is no current
                    ' record at EOF.
                    If .EOF Then Exit Do

                    iIndex += 1
                    iCurrentCount = iCurrentCount + 1
                Loop

                ' One Add per part, made only after all of its joined rows have been gathered.
                objInventoryDB.Add(szPart, szDesc, szCat, _
                                dPriceA, _
                                dPriceB, _
                                dPriceC, _
                                szMfg, szModel, szType, bNonTaxable, szEPAType, szSalesType, _
                                bSerialized, _
                                szRepTypes(0), dMaterial(0), dLabor(0), dTrip(0), _
                                szRepTypes(1), dMaterial(1), dLabor(1), dTrip(1), _
                                szRepTypes(2), dMaterial(2), dLabor(2), dTrip(2), _
                                szRepTypes(3), dMaterial(3), dLabor(3), dTrip(3), _
                                szRepTypes(4), dMaterial(4), dLabor(4), dTrip(4), _
                                szRepTypes(5), dMaterial(5), dLabor(5), dTrip(5))
            Loop
            .Close()
        End With
        rsInventory = Nothing

        ' Each file is saved as soon as its section finishes, so an exception in a later section
        ' leaves earlier files already written.
        With objInventoryDB
            .Save()
            .Dispose()
        End With

        'alternate parts
        objPD.SetLabel("Alternate Parts")
        objPD.Progress = 65
        Dim rsAltPart As New Recordset
        With rsAltPart
            .Open("SELECT * FROM VenParts", m_objProperties.ConnectionObject)
            Do While Not .EOF
                ' Each VenParts row adds one part and vendor part pair.
                objAltPartDB.AddAltPart(.Fields("Part").Value, .Fields("VenPart").Value)
                .MoveNext()
            Loop
            .Close()
        End With
        rsAltPart = Nothing

        With objAltPartDB
            .Save()
            .Dispose()
        End With

        'custom Fields
        objPD.SetLabel("Custom Fields")
        objPD.Progress = 70
        Dim rsCustFlds As New Recordset
        With rsCustFlds
            ' Only fields with a non-empty label are exported, grouped by table and in
            ' field-number order.
            .Open("SELECT * FROM [CustFlds] WHERE [FldLabel] <> '' ORDER BY [TblName], [FldNum]", m_objProperties.ConnectionObject)
            Do While Not .EOF
                objCustFldsDB.AddCustField(.Fields("TblName").Value, .Fields("FldNum").Value, .Fields("FldLabel").Value, _
                                            .Fields("List1").Value, .Fields("List2").Value, .Fields("List3").Value, .Fields("List4").Value, .Fields("List5").Value, _
                                            .Fields("List6").Value, .Fields("List7").Value, .Fields("List8").Value, .Fields("List9").Value, .Fields("List10").Value, _
                                            .Fields("List11").Value, .Fields("List12").Value, .Fields("List13").Value, .Fields("List14").Value, .Fields("List15").Value, _
                                            .Fields("List16").Value, .Fields("List17").Value, .Fields("List18").Value, .Fields("List19").Value, .Fields("List20").Value)
                .MoveNext()
            Loop
            .Close()
        End With

        ' Saved even when the query returned no rows, so the file reflects an empty set.
        With objCustFldsDB
            .Save()
            .Dispose()
        End With

        'equipment locations
        objPD.SetLabel("Equipment Locations")
        objPD.Progress = 75
        Dim rsEquipLocations As New Recordset
        With rsEquipLocations
            .Open("SELECT * FROM [EquipLoc] ORDER BY [Location]", m_objProperties.ConnectionObject)
            Do While Not .EOF
                objEquipLocDB.AddEquipLoc(.Fields("Location").Value)
                .MoveNext()
            Loop
            .Close()
        End With
        rsEquipLocations = Nothing

        With objEquipLocDB
            .Save()
            .Dispose()
        End With

        'equipment types
        objPD.SetLabel("Equipment Type")
        objPD.Progress = 80
        Dim rsEquipTyp As New Recordset
        With rsEquipTyp
            .Open("SELECT * FROM [EquipTyp] ORDER BY [EqType]", m_objProperties.ConnectionObject)
            Do While Not .EOF
                objEquipTypDB.AddEquipTyp(.Fields("EqType").Value)
                .MoveNext()
            Loop
            .Close()
        End With
        rsEquipTyp = Nothing

        With objEquipTypDB
            .Save()
            .Dispose()
        End With

        'manufacturers
        objPD.SetLabel("Exporting Manufacturers")
        objPD.Progress = 85
        Dim rsManufact As New Recordset
        With rsManufact
            .Open("SELECT * FROM [Manufact] ORDER BY [Mfg]", m_objProperties.ConnectionObject)
            Do While Not .EOF
                objManufactDB.AddManufact(.Fields("Mfg").Value)
                .MoveNext()
            Loop
            .Close()
        End With
        rsManufact = Nothing

        With objManufactDB
            .Save()
            .Dispose()
        End With

        'load forms into mobile format
        objPD.SetLabel("Exporting Forms")
        objPD.Progress = 90
        Dim rsForms As New Recordset

        With rsForms
            ' Read-only keyset cursor, again so RecordCount can drive progress. Only active forms
            ' of FormType 0 with one of the listed InvType values are exported, ordered by
            ' priority and then name.
            .Open("SELECT * FROM Forms WHERE (Inactive = 0) AND (FormType = 0) AND (InvType = 0 OR InvType = 2 OR InvType = 3 OR InvType = 5 OR InvType = 6) ORDER BY Priority, FormName", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            Dim iTotal As Integer = .RecordCount
            Dim iCount As Integer = 0
            Do While Not .EOF
                Dim szFormName As String = .Fields("FormName").Value
                objPD.SetLabel("Exporting Form " & szFormName & " " & iCount.ToString.Trim & "\" & iTotal.ToString.Trim)
                ' Maps forms onto the 90 to 100 band: form 3 of 12 gives 90 + 0.25 * 10 = 92.5.
                objPD.Progress = 90 + ((iCount / iTotal) * 10)
                iCount = iCount + 1

                ' The binary InvData is passed as Base64 text. When AddForm returns False its
                ' error is shown and the loop stops, but the forms added so far are still saved
                ' below and cmdOK still closes with OK.
                If Not objFormsDB.AddForm(.Fields("FormType").Value, .Fields("FormName").Value, .Fields("InvType").Value, _
                                .Fields("MemoText").Value, .Fields("Default").Value, .Fields("Version").Value, .Fields("Priority").Value, .Fields("Inactive").Value, _
                                .Fields("PackList").Value, .Fields("DispatchPostInv").Value, _
                    .Fields("Batch").Value, .Fields("TotalDesc").Value, .Fields("EmailAddress").Value, .Fields("Contact").Value, Convert.ToBase64String(.Fields("InvData").Value)) Then
                    modUtilsBase.ShowMessageBox(objFormsDB.ErrorDescription, MsgBoxStyle.Critical, "Unable to add form to export")
                    Exit Do
                End If
                .MoveNext()
            Loop
            .Close()
        End With

        With objFormsDB
            .Save()
            .Dispose()
        End With

        ' Closes the progress display and restores the cursor only after every file has been
        ' written.
        objPD.Dispose()

        EndWaitCursor()
    End Sub
    ''' <summary>
    ''' Help is looked up by the form's caption text.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ShowHelp(Me.Text)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' Only an empty or whitespace-only path is rejected here.
        If txtPath.Text.Trim.Length = 0 Then
            Call modUtilsBase.ShowMessageBox("You must enter a path to export to", MsgBoxStyle.Exclamation, "Path Entry Error")
            txtPath.Focus()
            Exit Sub
        End If

        ' Any exception from Export is shown and the form stays open, so DialogResult is set to OK
        ' only when Export returns normally.
        Try
            Export()
        Catch ex As Exception
            Call modUtilsBase.ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error exporting")
            Exit Sub
        End Try

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the folder picker at the current path and copies the choice back only when the user
    ''' confirms. Any exception is ignored, leaving the path unchanged.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Dim objFolder As New FolderBrowserDialog
        Try
            With objFolder
                .SelectedPath = txtPath.Text
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtPath.Text = .SelectedPath
                End If
                .Dispose()
            End With
        Catch ex As Exception
            'keep going
        End Try
    End Sub
End Class
