''' <summary>
''' Holds a parts inventory in Inventory.xml under an Inven root, with one P element per part. Each
''' part keeps its number in an ID attribute and uses short-named child elements for description,
''' prices, classification and six flat-rate repair slots. clsFlatRateRepair is a plain snapshot of
''' one slot, built by FlatRateRepairObject from the ItemFR accessors. Fill scans every part,
''' applies the filters and writes the matching rows into a reusable DataTable exposed by
''' FillResults. Find selects one part as the current node that the field properties read, checking
''' a queue of the last 50 found nodes before scanning the document; Add appends parts and Clear
''' also empties that queue.
''' </summary>
Public Class clsFlatRateRepair
    Public Repair As String = ""
    Public Labor As Double = 0.0
    Public Material As Double = 0.0
    Public Other As Double = 0.0
    ''' <summary>
    ''' Left unset until FlatRateRepairObject fills it with Labor plus Material plus Other for the
    ''' slot.
    ''' </summary>
    Public Price As Double

    Public Overrides Function ToString() As String
        Return Repair
    End Function

End Class

Public Class clsMobileInventoryDB
    Inherits clsMobileDB

#Region "Constants"

    ''' <summary>
    ''' Element name for each part. The part number is an attribute rather than a child element, so
    ''' Fill and Find read it through Attributes.
    ''' </summary>
    Private Const XML_PARTTAG As String = "P"
    Private Const XML_PARTNUMBER As String = "ID"

    ''' <summary>
    ''' Child element names under each part; Add writes them and the properties read them from the
    ''' current node.
    ''' </summary>
    Private Const XMLFIELD_DESC As String = "D"
    Private Const XMLFIELD_CAT As String = "C"
    Private Const XMLFIELD_PRICEA As String = "PA"
    Private Const XMLFIELD_PRICEB As String = "PB"
    Private Const XMLFIELD_PRICEC As String = "PC"
    Private Const XMLFIELD_MFG As String = "MF"
    Private Const XMLFIELD_MODEL As String = "MO"
    Private Const XMLFIELD_NONTAXABLE As String = "NT"
    Private Const XMLFIELD_EPATYPE As String = "E"
    Private Const XMLFIELD_TYPE As String = "T"
    Private Const XMLFIELD_SALESTYPE As String = "ST"
    Private Const XMLFIELD_SERIAL As String = "S"

    ''' <summary>
    ''' Six flat-rate slots, each with a label, material, labor and other value. The ItemFR
    ''' properties build the same names from a prefix and a slot number; for example, labor for slot
    ''' 3 is "FL" &amp; "3" = "FL3". These constants and those prefixes must therefore stay in step.
    ''' </summary>
    Private Const XMLFIELD_FLATRATELABEL1 As String = "FLB1"
    Private Const XMLFIELD_FLATRATEMAT1 As String = "FM1"
    Private Const XMLFIELD_FLATRATELAB1 As String = "FL1"
    Private Const XMLFIELD_FLATRATEOTHER1 As String = "FO1"

    Private Const XMLFIELD_FLATRATELABEL2 As String = "FLB2"
    Private Const XMLFIELD_FLATRATEMAT2 As String = "FM2"
    Private Const XMLFIELD_FLATRATELAB2 As String = "FL2"
    Private Const XMLFIELD_FLATRATEOTHER2 As String = "FO2"

    Private Const XMLFIELD_FLATRATELABEL3 As String = "FLB3"
    Private Const XMLFIELD_FLATRATEMAT3 As String = "FM3"
    Private Const XMLFIELD_FLATRATELAB3 As String = "FL3"
    Private Const XMLFIELD_FLATRATEOTHER3 As String = "FO3"

    Private Const XMLFIELD_FLATRATELABEL4 As String = "FLB4"
    Private Const XMLFIELD_FLATRATEMAT4 As String = "FM4"
    Private Const XMLFIELD_FLATRATELAB4 As String = "FL4"
    Private Const XMLFIELD_FLATRATEOTHER4 As String = "FO4"

    Private Const XMLFIELD_FLATRATELABEL5 As String = "FLB5"
    Private Const XMLFIELD_FLATRATEMAT5 As String = "FM5"
    Private Const XMLFIELD_FLATRATELAB5 As String = "FL5"
    Private Const XMLFIELD_FLATRATEOTHER5 As String = "FO5"

    Private Const XMLFIELD_FLATRATELABEL6 As String = "FLB6"
    Private Const XMLFIELD_FLATRATEMAT6 As String = "FM6"
    Private Const XMLFIELD_FLATRATELAB6 As String = "FL6"
    Private Const XMLFIELD_FLATRATEOTHER6 As String = "FO6"

#End Region

#Region "Variables"

    ''' <summary>
    ''' Set by Find on a match and reset by Clear; Part exposes it.
    ''' </summary>
    Private m_szCurrentPart As String = ""
    Private m_objTable As DataTable = New DataTable ' Anywhere the Fill method is used, we'll store the results in this table.
    ''' <summary>
    ''' Entries are XmlNode references appended by AddPartToQueue, and nothing prevents the same
    ''' node from appearing twice.
    ''' </summary>
    Private m_arrayQueue As ArrayList = New ArrayList ' last 50 parts accessed, so lookup by part is always immediately available, like the old DB.

#End Region


#Region "Properties"

    Public ReadOnly Property Part() As String
        Get
            Return m_szCurrentPart
        End Get
    End Property

    ''' <summary>
    ''' Inside this class, Me(...) binds to the Price default property, so the cast to clsMobileDB
    ''' is needed to reach the base class's string indexer. Every text field here uses the same
    ''' pattern.
    ''' </summary>
    Public Property Desc() As String
        Get
            Return DirectCast(Me, clsMobileDB)(XMLFIELD_DESC)
        End Get
        Set(ByVal Value As String)
            DirectCast(Me, clsMobileDB)(XMLFIELD_DESC) = Value
        End Set
    End Property

    Public Property Cat() As String
        Get
            Return DirectCast(Me, clsMobileDB)(XMLFIELD_CAT)
        End Get
        Set(ByVal Value As String)
            DirectCast(Me, clsMobileDB)(XMLFIELD_CAT) = Value
        End Set
    End Property

    ''' <summary>
    ''' Default property keyed by price level: "A", "B" and "C" map to the PA, PB and PC elements,
    ''' so inv("B") reads PB. Any other key reads 0 and is ignored on set.
    ''' </summary>
    Default Public Property Price(ByVal s As String) As Double
        Get
            Select Case s
                Case "A"
                    Return ItemNumeric(XMLFIELD_PRICEA)
                Case "B"
                    Return ItemNumeric(XMLFIELD_PRICEB)
                Case "C"
                    Return ItemNumeric(XMLFIELD_PRICEC)
                Case Else
                    Return 0
            End Select
        End Get

        Set(ByVal Value As Double)
            Select Case s
                Case "A"
                    ItemNumeric(XMLFIELD_PRICEA) = Value
                Case "B"
                    ItemNumeric(XMLFIELD_PRICEB) = Value
                Case "C"
                    ItemNumeric(XMLFIELD_PRICEC) = Value
            End Select
        End Set
    End Property

    Public Property Mfg() As String
        Get
            Return DirectCast(Me, clsMobileDB)(XMLFIELD_MFG)
        End Get
        Set(ByVal Value As String)
            DirectCast(Me, clsMobileDB)(XMLFIELD_MFG) = Value
        End Set
    End Property

    Public Property Model() As String
        Get
            Return DirectCast(Me, clsMobileDB)(XMLFIELD_MODEL)
        End Get
        Set(ByVal Value As String)
            DirectCast(Me, clsMobileDB)(XMLFIELD_MODEL) = Value
        End Set
    End Property

    Public Property NonTaxable() As Boolean
        Get
            Return ItemBoolean(XMLFIELD_NONTAXABLE)
        End Get
        Set(ByVal Value As Boolean)
            ItemBoolean(XMLFIELD_NONTAXABLE) = Value
        End Set
    End Property

    Public Property EPAType() As String
        Get
            Return DirectCast(Me, clsMobileDB)(XMLFIELD_EPATYPE)
        End Get
        Set(ByVal Value As String)
            DirectCast(Me, clsMobileDB)(XMLFIELD_EPATYPE) = Value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return DirectCast(Me, clsMobileDB)(XMLFIELD_TYPE)
        End Get
        Set(ByVal Value As String)
            DirectCast(Me, clsMobileDB)(XMLFIELD_TYPE) = Value
        End Set
    End Property

    Public Property SalesType() As String
        Get
            Return DirectCast(Me, clsMobileDB)(XMLFIELD_SALESTYPE)
        End Get
        Set(ByVal Value As String)
            DirectCast(Me, clsMobileDB)(XMLFIELD_SALESTYPE) = Value
        End Set
    End Property

    Public Property Serial() As Boolean
        Get
            Return ItemBoolean(XMLFIELD_SERIAL)
        End Get
        Set(ByVal Value As Boolean)
            ItemBoolean(XMLFIELD_SERIAL) = Value
        End Set
    End Property


    ''' <summary>
    ''' The same table instance until Dispose, so a caller's reference sees the rows of the latest
    ''' Fill, which clears the table first.
    ''' </summary>
    Public ReadOnly Property FillResults() As DataTable
        Get
            Return m_objTable
        End Get
    End Property


    ''' <summary>
    ''' Copies slot i into a new object, so later edits to that object do not touch the XML. The
    ''' value of i is not checked against the range 1 to 6.
    ''' </summary>
    Public Function FlatRateRepairObject(ByVal i As Integer) As clsFlatRateRepair
        Dim objRepair As clsFlatRateRepair = New clsFlatRateRepair

        With objRepair
            .Repair = ItemFRLabel(i)
            .Labor = ItemFRLabor(i)
            .Material = ItemFRMaterial(i)
            .Other = ItemFROther(i)
            .Price = ItemFRPrice(i)
        End With

        Return objRepair
    End Function
    ''' <summary>
    ''' Compares each of the six slot labels to szRepair with no trimming or upper-casing, unlike
    ''' FindRepair. The loop does not stop at a match, so if two slots share a label the higher slot
    ''' wins. Returns Nothing when no slot matches.
    ''' </summary>
    Public Function FlatRateRepairObject(ByVal szRepair As String) As clsFlatRateRepair
        Dim objRepair As clsFlatRateRepair = Nothing
        Dim iRepair As Integer = 0

        For iRepair = 1 To 6
            If DirectCast(Me, clsMobileDB)("FLB" & iRepair.ToString.Trim) = szRepair Then
                objRepair = New clsFlatRateRepair

                With objRepair
                    .Repair = ItemFRLabel(iRepair)
                    .Labor = ItemFRLabor(iRepair)
                    .Material = ItemFRMaterial(iRepair)
                    .Other = ItemFROther(iRepair)
                    .Price = ItemFRPrice(iRepair)
                End With
            End If
        Next

        Return objRepair

    End Function

    Public ReadOnly Property ItemFRLabel(ByVal i As Integer) As String
        Get
            Return DirectCast(Me, clsMobileDB)("FLB" & i.ToString.Trim)
        End Get
    End Property

    Public ReadOnly Property ItemFRLabor(ByVal i As Integer) As Double
        Get
            Return ItemNumeric("FL" & i.ToString.Trim)
        End Get
    End Property

    Public ReadOnly Property ItemFRMaterial(ByVal i As Integer) As Double
        Get
            Return ItemNumeric("FM" & i.ToString.Trim)
        End Get
    End Property


    Public ReadOnly Property ItemFROther(ByVal i As Integer) As Double
        Get
            Return ItemNumeric("FO" & i.ToString.Trim)
        End Get
    End Property

    ''' <summary>
    ''' Sum of the slot's three cost parts; for example, labor 40, material 25.5 and other 4.5 give
    ''' 70.
    ''' </summary>
    Public ReadOnly Property ItemFRPrice(ByVal i As Integer) As Double
        Get
            Dim dblPrice As Double = 0.0

            dblPrice += ItemFRLabor(i)
            dblPrice += ItemFRMaterial(i)
            dblPrice += ItemFROther(i)

            Return dblPrice
        End Get
    End Property


#End Region

#Region "Constructors"
    ''' <summary>
    ''' The columns are the five that Fill writes for each row. The third argument is an empty
    ''' column expression, which leaves them as ordinary data columns.
    ''' </summary>
    Public Sub New()
        m_szFilename = modUtilsBase.ApplicationDataPath & "\Inventory.xml"
        m_szXMLRootItemName = "Inven"

        m_objTable.Columns.Add("Part", System.Type.GetType("System.String"), "")
        m_objTable.Columns.Add("Desc", System.Type.GetType("System.String"), "")
        m_objTable.Columns.Add("Cat", System.Type.GetType("System.String"), "")
        m_objTable.Columns.Add("Mfg", System.Type.GetType("System.String"), "")
        m_objTable.Columns.Add("Model", System.Type.GetType("System.String"), "")
    End Sub

    ''' <summary>
    ''' The table is disposed and dropped before the base cleanup, so FillResults returns Nothing
    ''' afterwards.
    ''' </summary>
    Public Overrides Sub Dispose()
        m_objTable.Dispose()
        m_objTable = Nothing
        MyBase.Dispose()
    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' Rebuilds FillResults from scratch and returns how many rows it added. A part is added only
    ''' when every filter passes, and an empty filter matches everything. All text filters, the part
    ''' number included, are case-insensitive substring tests here. On an exception the error
    ''' description is set and the rows added so far are kept.
    ''' </summary>
    Public Function Fill(ByVal iMaxRows As Integer, _
                          Optional ByVal szPart As String = "", _
                          Optional ByVal szCat As String = "", _
                          Optional ByVal szMfg As String = "", _
                          Optional ByVal szModel As String = "", _
                          Optional ByVal szDesc As String = "", _
                          Optional ByVal szType As String = "") As Integer


        ' Add any records that match the parameters to FillResults (DataTable)
        Dim bAddRecord As Boolean
        Dim iAddedRecords As Integer

        ' Maps a display type name to the code stored in the T element; for example, "History"
        ' becomes "P". Any other name, including an empty one, turns off type filtering.
        Select Case szType
            Case "Assembly" : szType = "A"
            Case "Billing" : szType = "B"
            Case "History" : szType = "P"
            Case Else : szType = ""
        End Select

        iAddedRecords = 0
        m_objTable.Rows.Clear()

        Try
            ' m_objCurrentNode is the loop variable, so the base indexer reads each part in turn.
            ' Fill therefore moves the current node, and property reads after it do not refer to a
            ' part chosen by Find.
            For Each m_objCurrentNode In m_objXMLDocument.FirstChild.ChildNodes
                bAddRecord = True

                If szType = "" Or szType = DirectCast(Me, clsMobileDB)(XMLFIELD_TYPE) Then
                    bAddRecord = True
                Else
                    bAddRecord = False
                End If

                If bAddRecord Then
                    ' A part element without an ID attribute makes Attributes return Nothing here.
                    ' That throws and ends the whole Fill through the Catch.
                    bAddRecord = IsPartialMatch(m_objCurrentNode.Attributes(XML_PARTNUMBER).InnerText, szPart)
                End If

                If bAddRecord Then
                    bAddRecord = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_CAT), szCat)
                End If

                If bAddRecord Then
                    bAddRecord = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_MFG), szMfg)
                End If

                If bAddRecord Then
                    bAddRecord = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_MODEL), szModel)
                End If

                If bAddRecord Then
                    bAddRecord = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_DESC), szDesc)
                End If

                If bAddRecord Then
                    Dim objRow As DataRow = m_objTable.NewRow

                    objRow("Part") = m_objCurrentNode.Attributes(XML_PARTNUMBER).InnerText
                    objRow("Desc") = DirectCast(Me, clsMobileDB)(XMLFIELD_DESC)
                    objRow("Cat") = DirectCast(Me, clsMobileDB)(XMLFIELD_CAT)
                    objRow("Mfg") = DirectCast(Me, clsMobileDB)(XMLFIELD_MFG)
                    objRow("Model") = DirectCast(Me, clsMobileDB)(XMLFIELD_MODEL)
                    m_objTable.Rows.Add(objRow)

                    ' The limit is checked after the row is added, so an iMaxRows of 0 or less
                    ' still returns one row when anything matches; a limit of 20 stops at the
                    ' twentieth match.
                    iAddedRecords += 1
                    If iAddedRecords >= iMaxRows Then Exit For
                End If
            Next
        Catch ex As Exception
            m_szErrorDescription = ex.Message
        End Try

        Return iAddedRecords
    End Function


    ''' <summary>
    ''' Selects the first part that matches all criteria and returns True with it as the current
    ''' node. The part number must match exactly after trimming and upper-casing, while category,
    ''' manufacturer, model and description use substring tests. Empty criteria match anything, so a
    ''' call with no arguments selects the first queued part, or the first stored part when the
    ''' queue is empty.
    ''' </summary>
    Public Function Find(Optional ByVal szPart As String = "",
                          Optional ByVal szCat As String = "",
                          Optional ByVal szMfg As String = "",
                          Optional ByVal szModel As String = "",
                          Optional ByVal szDesc As String = "") As Boolean

        ' Search the queue first to see if our part is in there.  If so, return immediately.
        Try
            ' The queue is checked first, and a hit here does not queue the node again. An
            ' exception in this loop is swallowed, and the search carries on through the whole
            ' document.
            For Each m_objCurrentNode In m_arrayQueue
                Dim bMatch As Boolean = True

                If bMatch Then
                    bMatch = IsPartialMatch(m_objCurrentNode.Attributes(XML_PARTNUMBER).InnerText, szPart, True)
                End If

                If bMatch Then
                    bMatch = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_CAT), szCat)
                End If

                If bMatch Then
                    bMatch = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_MFG), szMfg)
                End If

                If bMatch Then
                    bMatch = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_MODEL), szModel)
                End If

                If bMatch Then
                    bMatch = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_DESC), szDesc)
                End If

                If bMatch Then
                    m_szCurrentPart = szPart
                    Return True
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            ' Full scan in document order. On a match, the part number is taken from the node's
            ' attribute and the node is queued, so a repeat lookup is answered from the queue.
            For Each m_objCurrentNode In m_objXMLDocument.FirstChild.ChildNodes

                Dim bMatch As Boolean = True

                If bMatch Then
                    bMatch = IsPartialMatch(m_objCurrentNode.Attributes(XML_PARTNUMBER).InnerText, szPart, True)
                End If

                If bMatch Then
                    bMatch = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_CAT), szCat)
                End If

                If bMatch Then
                    bMatch = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_MFG), szMfg)
                End If

                If bMatch Then
                    bMatch = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_MODEL), szModel)
                End If

                If bMatch Then
                    bMatch = IsPartialMatch(DirectCast(Me, clsMobileDB)(XMLFIELD_DESC), szDesc)
                End If

                If bMatch Then
                    m_szCurrentPart = m_objCurrentNode.Attributes(XML_PARTNUMBER).InnerText
                    AddPartToQueue()
                    Return True
                End If
            Next
        Catch ex As Exception
            m_szErrorDescription = ex.Message
        End Try

        ' With no match the current node is cleared, so no earlier part stays selected.
        m_objCurrentNode = Nothing
        Return False
    End Function

    ''' <summary>
    ''' Appends the current node and drops index 0, the oldest entry, once the count passes 50; for
    ''' example, the 51st queued find removes the first one, leaving 50.
    ''' </summary>
    Private Sub AddPartToQueue()
        m_arrayQueue.Add(m_objCurrentNode)

        If m_arrayQueue.Count > 50 Then m_arrayQueue.RemoveAt(0)
    End Sub


    ''' <summary>
    ''' Returns True for an empty search. With bExactMatch, both sides are upper-cased and trimmed
    ''' and must be equal. Otherwise the item must contain the upper-cased, untrimmed search:
    ''' "Copper Fitting" matches "fit" because "COPPER FITTING".IndexOf("FIT") is 7.
    ''' </summary>
    Private Function IsPartialMatch(ByVal szItem As String, ByVal szSearch As String, Optional ByVal bExactMatch As Boolean = False) As Boolean

        If szSearch = "" Then Return True

        If bExactMatch Then
            If szItem.ToUpper.Trim = szSearch.ToUpper.Trim Then Return True
        Else
            If szItem.ToUpper.IndexOf(szSearch.ToUpper) >= 0 Then Return True
        End If

        Return False
    End Function

    Public Function FindRepair(ByVal szRepair As String) As Integer
        ' Purpose - to find which "repair" has been selected so a calling form knows which flat rate labor value to flow
        ' back to the user function.

        If szRepair = "" Then Return -1

        ' Compares trimmed, upper-cased text and returns the first slot from 1 to 6 whose label
        ' matches, or -1 if none does. A search of only spaces is not empty, so it can match a
        ' slot whose label trims to nothing.
        For i As Integer = 1 To 6
            If szRepair.Trim.ToUpper = ItemFRLabel(i).Trim.ToUpper Then
                Return i
            End If
        Next

        Return -1
    End Function


    ''' <summary>
    ''' Builds a P element with the trimmed part number as its ID attribute and one child per field,
    ''' then appends it under the root, creating the root if absent. The other values are passed as
    ''' given. No check is made for an existing part with the same number, so Find selects whichever
    ''' comes first. The queue is left untouched.
    ''' </summary>
    Public Function Add(ByVal szPart As String, _
                        ByVal szDesc As String, _
                        ByVal szCat As String, _
                        ByVal dblPriceA As Double, _
                        ByVal dblPriceB As Double, _
                        ByVal dblPriceC As Double, _
                        ByVal szMfg As String, _
                        ByVal szModel As String, _
                        ByVal szPartType As String, _
                        ByVal bNonTaxable As Boolean, _
                        ByVal szEPAType As String, _
                        ByVal szSalesType As String, _
                        ByVal bSerial As Boolean, _
                        ByVal szRepType1 As String, _
                        ByVal dblMat1 As Double, _
                        ByVal dblLab1 As Double, _
                        ByVal dblOther1 As Double, _
                        ByVal szRepType2 As String, _
                        ByVal dblMat2 As Double, _
                        ByVal dblLab2 As Double, _
                        ByVal dblOther2 As Double, _
                        ByVal szRepType3 As String, _
                        ByVal dblMat3 As Double, _
                        ByVal dblLab3 As Double, _
                        ByVal dblOther3 As Double, _
                        ByVal szRepType4 As String, _
                        ByVal dblMat4 As Double, _
                        ByVal dblLab4 As Double, _
                        ByVal dblOther4 As Double, _
                        ByVal szRepType5 As String, _
                        ByVal dblMat5 As Double, _
                        ByVal dblLab5 As Double, _
                        ByVal dblOther5 As Double, _
                        ByVal szRepType6 As String, _
                        ByVal dblMat6 As Double, _
                        ByVal dblLab6 As Double, _
                        ByVal dblOther6 As Double) As Boolean

        m_szErrorDescription = ""

        Try

            Dim nodRoot As Xml.XmlNode = m_objXMLDocument(m_szXMLRootItemName)

            If nodRoot Is Nothing Then
                nodRoot = m_objXMLDocument.CreateNode(Xml.XmlNodeType.Element, m_szXMLRootItemName, "")
                m_objXMLDocument.AppendChild(nodRoot)
            End If

            Dim nodThis As Xml.XmlNode = m_objXMLDocument.CreateNode(Xml.XmlNodeType.Element, XML_PARTTAG, "")

            Dim nodAttribute As Xml.XmlAttribute = m_objXMLDocument.CreateAttribute(XML_PARTNUMBER)
            nodAttribute.InnerText = szPart.Trim
            nodThis.Attributes.Append(nodAttribute)

            AddNode(nodThis, XMLFIELD_DESC, szDesc)
            AddNode(nodThis, XMLFIELD_CAT, szCat)
            AddNode(nodThis, XMLFIELD_PRICEA, dblPriceA)
            AddNode(nodThis, XMLFIELD_PRICEB, dblPriceB)
            AddNode(nodThis, XMLFIELD_PRICEC, dblPriceC)
            AddNode(nodThis, XMLFIELD_MFG, szMfg)
            AddNode(nodThis, XMLFIELD_MODEL, szModel)
            AddNode(nodThis, XMLFIELD_TYPE, szPartType)
            AddNode(nodThis, XMLFIELD_NONTAXABLE, bNonTaxable)
            AddNode(nodThis, XMLFIELD_EPATYPE, szEPAType)
            AddNode(nodThis, XMLFIELD_SALESTYPE, szSalesType)
            AddNode(nodThis, XMLFIELD_SERIAL, bSerial)
            AddNode(nodThis, XMLFIELD_FLATRATELABEL1, szRepType1)
            AddNode(nodThis, XMLFIELD_FLATRATEMAT1, dblMat1)
            AddNode(nodThis, XMLFIELD_FLATRATELAB1, dblLab1)
            AddNode(nodThis, XMLFIELD_FLATRATEOTHER1, dblOther1)
            AddNode(nodThis, XMLFIELD_FLATRATELABEL2, szRepType2)
            AddNode(nodThis, XMLFIELD_FLATRATEMAT2, dblMat2)
            AddNode(nodThis, XMLFIELD_FLATRATELAB2, dblLab2)
            AddNode(nodThis, XMLFIELD_FLATRATEOTHER2, dblOther2)
            AddNode(nodThis, XMLFIELD_FLATRATELABEL3, szRepType3)
            AddNode(nodThis, XMLFIELD_FLATRATEMAT3, dblMat3)
            AddNode(nodThis, XMLFIELD_FLATRATELAB3, dblLab3)
            AddNode(nodThis, XMLFIELD_FLATRATEOTHER3, dblOther3)
            AddNode(nodThis, XMLFIELD_FLATRATELABEL4, szRepType4)
            AddNode(nodThis, XMLFIELD_FLATRATEMAT4, dblMat4)
            AddNode(nodThis, XMLFIELD_FLATRATELAB4, dblLab4)
            AddNode(nodThis, XMLFIELD_FLATRATEOTHER4, dblOther4)
            AddNode(nodThis, XMLFIELD_FLATRATELABEL5, szRepType5)
            AddNode(nodThis, XMLFIELD_FLATRATEMAT5, dblMat5)
            AddNode(nodThis, XMLFIELD_FLATRATELAB5, dblLab5)
            AddNode(nodThis, XMLFIELD_FLATRATEOTHER5, dblOther5)
            AddNode(nodThis, XMLFIELD_FLATRATELABEL6, szRepType6)
            AddNode(nodThis, XMLFIELD_FLATRATEMAT6, dblMat6)
            AddNode(nodThis, XMLFIELD_FLATRATELAB6, dblLab6)
            AddNode(nodThis, XMLFIELD_FLATRATEOTHER6, dblOther6)

            ' The element is attached only after all its children are built, so a failure leaves
            ' no partial part in the document.
            nodRoot.AppendChild(nodThis)
        Catch ex As Exception
            m_szErrorDescription = ex.Message

            Return False
        End Try


        Return True
    End Function

    ''' <summary>
    ''' The queue still holds nodes from before the clear, so it is emptied to keep Find from
    ''' returning them, and Part is reset with it.
    ''' </summary>
    Public Overrides Sub Clear()
        MyBase.Clear()

        m_arrayQueue.Clear()
        m_szCurrentPart = ""
    End Sub
#End Region

End Class
