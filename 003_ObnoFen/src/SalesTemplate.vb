Imports SolveTia

''' <summary>
''' A template is one [SalesTemplate] header row plus [SalesTemplateItems] rows that share its
''' ItemID.
''' </summary>
Public Class SalesTemplate
    ' Private members
    Private m_objProperties As RENBEDORProperties = Nothing
    Private m_szErrorDescription As String = ""
    Private m_bExisting As Boolean = False

    ''' <summary>
    ''' An empty Guid (Nothing) marks "no template" for Load, Validate, Memorize and Remove.
    ''' </summary>
    Private m_guidTemplateID As Guid = Nothing
    Private m_szTemplateName As String = ""
    Private m_eTemplateType As SalesRecordBase.InvoiceTypeEnum = SalesRecordBase.InvoiceTypeEnum.Normal
    Private m_objParts As New List(Of SalesLedRecord)

    ' Public properties
    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties)
        m_objProperties = objProperties
    End Sub
    Public Property TemplateID() As Guid
        Get
            Return m_guidTemplateID
        End Get
        Set(ByVal value As Guid)
            m_guidTemplateID = value
        End Set
    End Property
    Public Property TemplateName() As String
        Get
            Return m_szTemplateName
        End Get
        Set(ByVal value As String)
            ' Remove any leading and trailing spaces.
            m_szTemplateName = value.Trim
        End Set
    End Property
    Public Property TemplateType() As SalesRecordBase.InvoiceTypeEnum
        Get
            Return m_eTemplateType
        End Get
        Set(ByVal value As SalesRecordBase.InvoiceTypeEnum)
            m_eTemplateType = value
        End Set
    End Property
    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErrorDescription
        End Get
    End Property
    ''' <summary>
    ''' The field is a List(Of SalesLedRecord), so the value assigned must be that type. The list is
    ''' stored as given, not copied.
    ''' </summary>
    Public Property Items As System.Collections.IList
        Get
            Return m_objParts
        End Get
        Set(ByVal value As System.Collections.IList)
            m_objParts = value
        End Set
    End Property
    Default Overridable Property Item(ByVal Index As Integer) As SalesLedRecord
        Get
            Return Items(Index)
        End Get
        Set(ByVal value As SalesLedRecord)
            Items(Index) = value
        End Set
    End Property

    ' Public methods
    Public Sub Clear()
        m_szErrorDescription = ""
        m_bExisting = False

        m_guidTemplateID = Nothing
        m_szTemplateName = ""
        m_eTemplateType = SalesRecordBase.InvoiceTypeEnum.Normal
        ' Clear the collection.
        m_objParts.Clear()
    End Sub
    Public Function Load() As Boolean
        ' An ID takes precedence over the name when both are set.
        If m_guidTemplateID <> Nothing Then
            ' Load by the ItemID.
            Load = Load(m_guidTemplateID)
        ElseIf Not String.IsNullOrEmpty(m_szTemplateName) Then
            ' Load by the template name.
            Load = Load(m_szTemplateName)
        Else
            m_szErrorDescription = "No Template Specified to Load"
            Load = False
        End If
    End Function
    ''' <summary>
    ''' Only the line list is replaced. ID, name and type keep their current values, so a later
    ''' Memorize saves under them.
    ''' </summary>
    Public Function Load(ByRef objSalesRecord As SalesRecord) As Boolean
        ' This function loads the template from another sales record.
        ' Clear any current template infomation.
        m_objParts.Clear()
        For nIndex As Integer = 0 To objSalesRecord.Items.Count - 1
            ' Add a new sales led record to the template.

            Dim objPart As SalesLedRecord = objSalesRecord.Item(nIndex)
            m_objParts.Add(objPart)

        Next
        Load = True
    End Function
    Public Function Load(ByVal guidID As Guid) As Boolean
        ' Select the template by PK.
        Load = LoadTemplateFromSQL("SELECT * FROM [SalesTemplate] WHERE [ItemID] = '" & guidID.ToString & "'")
    End Function
    Public Function Load(ByVal szName As String) As Boolean
        ' Read in the SalesTemplate table.
        Load = LoadTemplateFromSQL("SELECT * FROM [SalesTemplate] WHERE [Name] = '" & SQLStr(szName) & "'")
    End Function
    Private Function LoadTemplateFromSQL(ByVal szSQL As String) As Boolean
        Dim objRecordset As Recordset
        ' Initialize the return value to false.
        LoadTemplateFromSQL = False
        ' Clear runs first, so a failed or missing load leaves the object empty and unsaved, with
        ' only ErrorDescription set.
        Clear()
        Try
            objRecordset = New Recordset
            With objRecordset
                .Open(szSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                ' Only the first matching header row is used.
                If Not .EOF() Then
                    ' Create a local relational array object.
                    Dim objRelational As New JournalRelationalNameValue
                    With objRelational
                        Call .SetConnection(m_objProperties.ConnectionObject, "Sales Template")
                    End With
                    ' Get the information about the template.
                    m_guidTemplateID = New Guid(CStr(.Fields("ItemID").Value))
                    m_szTemplateName = .Fields("Name").Value
                    m_eTemplateType = CType(.Fields("Type").Value, SalesRecordBase.InvoiceTypeEnum)
                    ' Load the items for the template.
                    Dim objPartsRecordset As Recordset
                    objPartsRecordset = New Recordset
                    With objPartsRecordset
                        ' Lines come back in the sequence Memorize wrote to [Order].
                        .Open("SELECT * FROM [SalesTemplateItems] WHERE [ItemID] = '" & m_guidTemplateID.ToString & "' ORDER BY [Order]", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                        Do While Not .EOF
                            ' Add the template entry to the template.
                            Dim objPart As New SalesLedRecord
                            With objPart
                                ' PartFromID turns the stored PartID back into a product, and
                                ' Memorize stores it through IDFromPart.
                                .Product = objRelational.PartFromID(objPartsRecordset.Fields("PartID").Value)
                                .Description = objPartsRecordset.Fields("Description").Value
                                .Quantity = objPartsRecordset.Fields("Quantity").Value
                                .PrintLine = objPartsRecordset.Fields("PrintLine").Value
                                .Taxed = objPartsRecordset.Fields("Taxed").Value
                                .Price = ObjectToDouble(objPartsRecordset.Fields("Price").Value)
                                .Cost = ObjectToDouble(objPartsRecordset.Fields("Cost").Value)
                                .Repair = objPartsRecordset.Fields("Repair").Value
                                .JobClass = objPartsRecordset.Fields("JobClass").Value
                                .MarkupValue = objPartsRecordset.Fields("MarkupValue").Value
                            End With
                            Call m_objParts.Add(objPart)
                            ' Move to the next item.
                            .MoveNext()
                        Loop
                        .Close()
                    End With
                    objPartsRecordset = Nothing
                    ' Clean up.
                    Call objRelational.Dispose()
                    ' Set the existing flag to true.
                    m_bExisting = True
                    LoadTemplateFromSQL = True
                Else
                    m_szErrorDescription = "Not Found"
                End If
                .Close()
            End With
            objRecordset = Nothing
        Catch oEX As Exception
            ' Set the error description to the exception message.
            m_szErrorDescription = oEX.Message
        End Try
    End Function
    Private Function Validate() As Boolean
        ' Validate the information about the template name.
        If m_guidTemplateID = Nothing Then
            m_szErrorDescription = "Template ID is empty"
            Validate = False
        ElseIf String.IsNullOrEmpty(m_szTemplateName) Then
            m_szErrorDescription = "Template Name is empty"
            Validate = False
        ElseIf m_szTemplateName.Length > 36 Then
            m_szErrorDescription = "Template Name is too large"
            Validate = False
        Else
            Validate = True
        End If
    End Function
    Public Function Fill(ByRef objSalesRecord As SalesRecord) As Boolean
        ' This method takes the current template and fills the number of items with the specified markup into the parent sales record.
        Try
            For Each objPart As SalesLedRecord In m_objParts
                ' Create a new sales led record to use for adding the item to the sales record.
                Dim objAddPart As New SalesLedRecord
                With objAddPart
                    .Product = objPart.Product
                    .Quantity = objPart.Quantity
                    ' Cost is set before UpdateRowInfo runs, and only when it rounds to a nonzero
                    ' amount at two decimals.
                    If Math.Round(objPart.Cost, 2) <> 0 Then .Cost = objPart.Cost
                    ' A template line goes into the invoice only when UpdateRowInfo returns 0.
                    ' With any other result the line is skipped without an error and Fill still
                    ' returns True.
                    If objSalesRecord.UpdateRowInfo(objAddPart, False) = 0 Then
                        ' The template price overrides the looked-up price only when it rounds to
                        ' a nonzero amount at two decimals. A zero template price keeps whatever
                        ' UpdateRowInfo set.
                        If Math.Round(objPart.Price, 2) <> 0 Then
                            .Price = objPart.Price
                            ' If the quantity for the part is zero then set it to 1.
                            If CLng(.Quantity * 100) = 0 Then .Quantity = 1
                        End If
                        .Description = objPart.Description
                        ' Verify that the tax and print status are the same as the template.
                        .Taxed = objPart.Taxed
                        .PrintLine = objPart.PrintLine
                        ' Verify that the job class setting is consistant with the Record.
                        If objSalesRecord.Job.Length > 0 Then .JobClass = objPart.JobClass
                        ' If this is a repair for the object then add it to the sales line item.
                        If objPart.Repair.Length > 0 Then objSalesRecord.CalculateFlatRate(objAddPart, objPart.Repair)
                        objSalesRecord.Items.Add(objAddPart)
                        ' If an assembly add it's contents to the Record and set the quantity.
                        If objAddPart.PartType = InventoryPartEnum.PartTypeEnum.Assembly Then
                            ' Load in all of the parts to the assembly.
                            Call objSalesRecord.LoadAssembly(objAddPart, objSalesRecord.Items.Count, False)
                            ' Loop through all of the parts for the assembly and set the quantity.
                            If Math.Abs(objAddPart.Quantity) <> 1 Then Call objSalesRecord.RecalcAssemblyQuantities(objAddPart)
                        End If
                    End If
                End With
            Next
            ' Perform a markup calculation.
            objSalesRecord.MarkupsCalculate()
            Fill = True
        Catch oEX As Exception
            ' Set the error description to the exception message.
            m_szErrorDescription = oEX.Message
            Fill = False
        End Try
    End Function
    ''' <summary>
    ''' Database errors are not caught here.
    ''' </summary>
    Public Function NameExists(ByVal szName As String) As Boolean
        Dim objRecordset As Recordset
        NameExists = False
        objRecordset = New Recordset
        With objRecordset
            .Open("SELECT * FROM [SalesTemplate] WHERE [Name] = '" & SQLStr(szName) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                NameExists = True
            End If
            .Close()
        End With
        objRecordset = Nothing
    End Function
    ''' <summary>
    ''' Returns an empty Guid when no template has this name. Database errors are not caught here.
    ''' </summary>
    Public Function IDFromName(ByVal szName As String) As Guid
        Dim objRecordset As Recordset
        IDFromName = Nothing
        objRecordset = New Recordset
        With objRecordset
            .Open("SELECT * FROM [SalesTemplate] WHERE [Name] = '" & SQLStr(szName) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                ' Return the ID of the selected template.
                IDFromName = New Guid(CStr(.Fields("ItemID").Value))

            End If
            .Close()
        End With
        objRecordset = Nothing
    End Function
    ''' <summary>
    ''' Cancelling the name dialog returns False and saves nothing. An empty ID is replaced by a new
    ''' Guid before validation.
    ''' </summary>
    Public Function Memorize(Optional ByVal bShowNameDialog As Boolean = True) As Boolean
        Dim objRecordset As Recordset
        ' Initialize the return value to false.
        Memorize = False
        ' Clear the error description.
        m_szErrorDescription = ""
        Try
            ' Ask the name of the template to store to.
            If bShowNameDialog Then
                Dim objDialog As New frmSalesTemplateMemorize
                With objDialog
                    .SetPropertiesObject(m_objProperties)
                    .TemplateName = m_szTemplateName
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        m_szTemplateName = .TemplateName
                    Else
                        Exit Function
                    End If
                End With
                objDialog.Dispose()
                objDialog = Nothing
            End If

            ' Verify that we have an item ID.
            If m_guidTemplateID = Nothing Then
                ' Generate a new ID.
                m_guidTemplateID = Guid.NewGuid
            End If

            ' Validate the submittal information.
            If Validate() Then
                ' We need to remove the current template that has the same name if it exists.
                Remove(IDFromName(m_szTemplateName))
                ' Add the template item into the SalesTemplate table.
                objRecordset = New Recordset
                ' The header is written before the lines, and both are outside any transaction. If
                ' a line fails, the header and earlier lines stay stored and Memorize returns
                ' False.
                With objRecordset
                    .Open("SELECT * FROM [SalesTemplate]", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                    ' Add the base template information.
                    .AddNew()
                    .Fields("ItemID").Value = m_guidTemplateID.ToString
                    .Fields("Name").Value = m_szTemplateName
                    .Fields("Type").Value = m_eTemplateType
                    .Update()
                    .Close()
                End With
                objRecordset = Nothing

                ' Create a local relational array object that is used to save items in the table.
                Dim objRelational As New JournalRelationalNameValue
                With objRelational
                    Call .SetConnection(m_objProperties.ConnectionObject, "Sales Template")
                End With
                ' Loop through each item in the current template and store it in the database under the current template name.
                Dim objRecordsetParts As New Recordset
                With objRecordsetParts
                    ' After the Remove call, this query finds no rows. It serves only as an
                    ' updatable cursor for AddNew.
                    .Open("SELECT * FROM [SalesTemplateItems] WHERE [ItemID] = '" & m_guidTemplateID.ToString & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                    For nIndex As Integer = 0 To m_objParts.Count - 1
                        Dim objLayRec As SalesLedRecord = m_objParts.Item(nIndex)
                        ' Lines with an AssemblyID that are not assemblies themselves are assembly
                        ' contents. They are not saved because Fill rebuilds them through
                        ' LoadAssembly. Order still takes the list index, so skipped lines leave
                        ' gaps in [Order], which ORDER BY still sorts correctly.
                        If Not (objLayRec.AssemblyID.Length > 0 And objLayRec.PartType <> InventoryPartEnum.PartTypeEnum.Assembly) Then
                            ' We do not want to memorize attachments.
                            .AddNew()
                            ' Add the current template item information.
                            .Fields("ItemID").Value = m_guidTemplateID.ToString
                            .Fields("Order").Value = nIndex
                            .Fields("PartID").Value = objRelational.IDFromPart(objLayRec.Product)
                            .Fields("Description").Value = objLayRec.Description
                            .Fields("Quantity").Value = objLayRec.Quantity
                            .Fields("PrintLine").Value = objLayRec.PrintLine
                            .Fields("Taxed").Value = objLayRec.Taxed
                            .Fields("Repair").Value = objLayRec.Repair
                            .Fields("JobClass").Value = objLayRec.JobClass
                            .Fields("MarkupValue").Value = objLayRec.MarkupValue
                            ' If the item is billing then store the price and mark is as such.
                            If objLayRec.ItemType = InventoryPartEnum.ItemTypeEnum.Billing Then
                                .Fields("Price").Value = objLayRec.Price
                                .Fields("Cost").Value = objLayRec.Cost
                            End If

                            ' Update the record.
                            .Update()
                        End If
                    Next
                End With
                objRecordsetParts.Close()
                objRecordsetParts = Nothing
                ' Clean up.
                Call objRelational.Dispose()

                Memorize = True
            End If
        Catch oEX As Exception
            ' Set the error description to the exception message.
            m_szErrorDescription = oEX.Message
        End Try
    End Function
    Public Function Remove() As Boolean
        Remove = Remove(m_guidTemplateID)
    End Function
    Public Function Remove(ByVal guidTemplateID As Guid) As Boolean
        If guidTemplateID = Nothing Then
            m_szErrorDescription = "Template ID not supplied for remove"
            Remove = False
        Else
            ' Header and lines are deleted in two separate statements. True is returned even when
            ' no row matched.
            Try
                ' Delete the template header and the lines associated with this template id.
                Call m_objProperties.ConnectionObject.Execute("DELETE FROM [SalesTemplate] WHERE [ItemID] = '" & guidTemplateID.ToString & "';")
                Call m_objProperties.ConnectionObject.Execute("DELETE FROM [SalesTemplateItems] WHERE [ItemID] = '" & guidTemplateID.ToString & "';")
                Remove = True
            Catch oEX As Exception
                ' Set the error description to the exception message.
                m_szErrorDescription = oEX.Message
                Remove = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Cancelling the dialog returns False and leaves the current template unchanged.
    ''' </summary>
    Public Function TemplateSearch() As Boolean
        TemplateSearch = False
        ' Show the user a search dialog.
        Dim objDialog As New frmSalesTemplateSearch
        With objDialog
            .FormType = m_eTemplateType
            .SetPropertiesObject(m_objProperties)
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Call Clear()
                TemplateSearch = Load(.SelectedName)
            End If
        End With
        objDialog.Dispose()
        objDialog = Nothing
    End Function

End Class
