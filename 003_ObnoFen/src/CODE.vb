' Keeps a tax code record with six tax lines, loads and saves it against the TaxCodes table, and
' spreads an invoice's taxes across its lines. TaxCodeBase holds the fields and the item list and
' does all the tax arithmetic, while TaxCode adds the database work. TaxCode needs a connection
' from SetProperties or SetConnection before Load, Save, SaveSafe or Delete run. Load fills six
' item slots from column groups numbered 1 to 6, and Save writes them back the same way, so the
' tax routines can index Me(0) through Me(5). CalculateTax taxes each sales line through
' CalculateLineItemTax, then reconciles the per-line cents against totals from CalculateTaxLow.
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

<XmlObjectTransfer.Request("TaxCodeRequest")>
<XmlObjectTransfer.Response("TaxCodeResponse")>
<Serializable()> _
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TaxCode
    Inherits TaxCodeBase

    ''' <summary>
    ''' Marked NonSerialized, so a deserialized or transferred instance has no connection until
    ''' SetConnection or SetProperties runs again. Every database method in this class reads it.
    ''' </summary>
    <NonSerialized()> Private m_Conn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Holds the last failure text from Save, SaveSafe or Delete. It is never cleared on success,
    ''' so read it only after a False return.
    ''' </summary>
    Private m_szError As String = ""

    <XmlObjectTransfer.ErrorProperty()> _
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return m_szError
        End Get
    End Property

    <XmlObjectTransfer.SetPropertiesMethod()> _
    Public Sub SetProperties(ByVal Prop As ESCProperties)

        ' Only the connection is taken from the property bag; nothing else in Prop is read here.
        SetConnection(Prop.ConnectionObject)
    End Sub

    Public Overrides Sub SetConnection(ByRef Conn As Object)
        ' Conn must be a SolveTia.DatabaseConnection; any other object fails this conversion.
        m_Conn = Conn
    End Sub
    <XmlObjectTransfer.SelectMethod()> _
    Public Overrides Function Load(ByVal Code As String) As Boolean
        ' The base Load clears the item list first, so loading twice does not leave twelve lines.
        MyBase.Load(Code)

        Dim bRetValue As Boolean = True
        Dim rs As SolveTia.Recordset = New SolveTia.Recordset()
        Dim I As Integer

        With rs

            .Open("SELECT * FROM TaxCodes WHERE Code = '" + SQLStr(Code) + "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            ' EOF right after opening means no row has this code. The header properties keep their
            ' earlier values, the item list stays empty and the method returns False.
            If .EOF = False Then
                ' Code is read back from the row rather than kept from the argument, so the stored
                ' form of the code wins.
                Me.Code = .Fields("Code").Value
                Description = .Fields("Desc").Value
                Me.SalesTax = .Fields("Sales").Value
                Me.CostAccount = .Fields("CostAcct").Value
                Me.RWTaxGroup = .Fields("RWTaxGroup").Value
                Me.QBListID = .Fields("ListID").Value
                Me.PiggyBacked = .Fields("Piggy").Value
                Me.GSTPSTTax = .Fields("GSTPSTTax").Value

                ' Each row carries six numbered column groups (Name1 to Name6, Rate1 to Rate6 and
                ' so on). All six become items even when blank, which keeps Me(0) to Me(5) present
                ' for the tax routines.
                For I = 1 To 6
                    AddTaxLine(I, rs)
                Next
            Else
                bRetValue = False
            End If

            .Close()
        End With

        Return bRetValue

    End Function
    Public Overrides Function Save() As Boolean
        Dim sName As String
        Dim sAcct As String
        Dim sDesc As String
        Dim dRate As Single
        Dim sVendor As String
        Dim bLabor As Boolean
        Dim bMaterial As Boolean
        Dim bOther As Boolean
        Dim bServAgr As Boolean

        Dim bRetValue As Boolean = False
        Dim rs As SolveTia.Recordset = New SolveTia.Recordset()

        Try

            With rs
                ' A static cursor with optimistic locking lets the same open either edit the found
                ' row or append a new one.
                .Open("SELECT * FROM TaxCodes WHERE Code='" + SQLStr(Code) + "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

                ' No row for this code means an insert. Code is written only here because an
                ' existing row already holds it.
                If .EOF = True Then
                    .AddNew()
                    .SetFieldValue("Code", Code)
                Else
                    .Edit()
                End If

                .SetFieldValue("Desc", Description)
                .SetFieldValue("CostAcct", CostAccount)
                .SetFieldValue("RWTaxGroup", RWTaxGroup)
                .SetFieldValue("ListID", QBListID)
                .Fields("Sales").Value = SalesTax
                .Fields("Piggy").Value = PiggyBacked
                .Fields("GSTPSTTax").Value = GSTPSTTax

                Dim X As Integer
                For X = 1 To 6
                    ' Every slot value is reset so that a slot with no item writes blanks, a zero
                    ' rate and False flags, overwriting whatever that slot held before. For
                    ' example, with two items, slots 3 to 6 are emptied.
                    sName = "" : sAcct = "" : sDesc = "" : dRate = 0.0# : sVendor = ""
                    bLabor = False : bMaterial = False : bOther = False : bServAgr = False

                    ' Slot X reads Items(X - 1), so slot 1 maps to Items(0). Items past the sixth
                    ' are never written.
                    If Me.Items.Count > (X - 1) Then
                        With Items(X - 1)
                            sName = .Name
                            sAcct = .Account
                            sDesc = .Description
                            dRate = .Rate
                            sVendor = .Vendor
                            bLabor = .Labor
                            bMaterial = .Material
                            bOther = .Other
                            bServAgr = .Agreement
                        End With

                    End If

                    .SetFieldValue("Name" + X.ToString, sName)
                    .SetFieldValue("Acct" + X.ToString, sAcct)
                    .SetFieldValue("TDesc" + X.ToString, sDesc)
                    .SetFieldValue("Vendor" + X.ToString, sVendor)
                    rs.Fields("Rate" + X.ToString).Value = dRate
                    rs.Fields("Labor" + X.ToString).Value = bLabor
                    rs.Fields("Material" + X.ToString).Value = bMaterial
                    rs.Fields("Other" + X.ToString).Value = bOther
                    rs.Fields("ServAgr" + X.ToString).Value = bServAgr

                Next X

                ' One Update commits either the new or the edited row. An exception anywhere above
                ' jumps to the Catch before this call.
                .Update()
                .Close()

            End With

            bRetValue = True

        Catch ex As Exception
            ' The failure text is kept for ErrorMessage, and the method returns False instead of
            ' throwing.
            m_szError = ex.Message
            bRetValue = False

            ' State 0 means closed. A pending AddNew or Edit (EditMode not 0) is cancelled before
            ' closing so the recordset is not left mid-edit.
            If Not rs.State = 0 Then
                If Not rs.EOF Then
                    If Not rs.EditMode = 0 Then
                        rs.CancelUpdate()
                    End If
                End If
                rs.Close()
            End If

        End Try


        Return bRetValue


    End Function
    <XmlObjectTransfer.UpdateMethod()> _
    Public Function SaveSafe(ByVal OldCode As String) As Boolean
        ' When the key is unchanged, the row is updated in place through Save with no duplicate
        ' check. An empty OldCode always goes through the check below.
        If String.IsNullOrEmpty(OldCode) = False AndAlso OldCode = Me.Code Then
            Return Save()
        End If

        Dim bNew As Boolean = False
        Dim rs As SolveTia.Recordset = New SolveTia.Recordset()
        Try
            With rs
                ' The code is new or renamed, so a row under the current Code must not exist yet.
                ' A read-only lock is enough for this existence test.
                .Open("SELECT * FROM TaxCodes WHERE Code='" + SQLStr(Code) + "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
                bNew = .EOF
                .Close()
            End With
            ' An existing row under the target code blocks the save, sets the message and returns
            ' False.
            If Not bNew Then
                m_szError = "TaxCode with such name already exists"
                Return False
            End If
        Catch exc As Exception
            ' If the existence check itself throws, the message is recorded but execution still
            ' falls through to Save below.
            If Not rs.State = 0 Then
                If Not rs.EOF Then
                    If Not rs.EditMode = 0 Then rs.CancelUpdate()
                End If
                rs.Close()
            End If
            m_szError = exc.Message
            bNew = False
        End Try
        ' Save writes or updates a row under the current Code. The row under OldCode is not
        ' touched here.
        Return Save()
    End Function

    <XmlObjectTransfer.DeleteMethod()> _
    Public Overrides Function Delete(ByVal Code As String) As Boolean

        Dim bRetValue As Boolean = True
        Dim szCode As String = Code

        ' An empty code skips every check and returns True.
        If Len(szCode) > 0 Then

            ' The EXEMPT code is refused outright.
            If szCode = "EXEMPT" Then
                m_szError = "The exempt tax code cannot be deleted."
                Return False
            End If

            Dim rs1 As SolveTia.Recordset = New SolveTia.Recordset()

            With rs1

                ' Deletion is refused while any Sales row uses the code. Location is checked next,
                ' and the TaxCodes row is removed only when both lookups come back empty.
                .Open("SELECT TaxCode FROM Sales WHERE TaxCode = '" + SQLStr(szCode) + "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                If .EOF = False Then
                    m_szError = "The tax code has been used in sales.  You must remove this tax code from all sales invoices before you can delete it."
                    bRetValue = False
                Else
                    Dim rs3 As SolveTia.Recordset = New SolveTia.Recordset()

                    rs3.Open("SELECT TaxCode FROM Location WHERE TaxCode = '" + SQLStr(szCode) + "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                    If rs3.EOF = False Then
                        m_szError = "You must remove all references to this tax code from customers before you can delete it"
                        bRetValue = False
                    Else
                        Dim rs2 As SolveTia.Recordset = New SolveTia.Recordset()
                        With rs2
                            .Open("SELECT Code FROM TaxCodes WHERE Code = '" + SQLStr(szCode) + "';", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                            ' A code with no TaxCodes row is not an error; Delete still returns
                            ' True.
                            If .EOF = False Then
                                rs2.Delete()
                            End If
                            .Close()
                        End With
                        rs2 = Nothing
                    End If

                    rs3.Close()
                    rs3 = Nothing

                End If

                .Close()

            End With

            rs1 = Nothing

        End If

        Return bRetValue

    End Function

    ''' <summary>
    ''' Appends to the current items without clearing them first. Each element is converted to
    ''' TaxItemLine as the loop reads it, so other element types fail at that conversion.
    ''' </summary>
    Public Sub LoadItems(ByVal IEnumerable As System.Collections.IEnumerable)
        Dim Item As TaxItemLine
        For Each Item In IEnumerable
            Add(Item)
        Next
    End Sub


    ''' <summary>
    ''' Reads the Index column group of the current row into a new item and appends it. Calling this
    ''' with 1 through 6 in order fixes which slot becomes Me(0) through Me(5).
    ''' </summary>
    Private Sub AddTaxLine(ByVal Index As Integer, ByRef rs As SolveTia.Recordset)

        Dim tline As TaxItemLine = New TaxItemLine()

        With tline
            .Name = rs.Fields("Name" + Index.ToString).Value
            .Account = rs.Fields("Acct" + Index.ToString).Value
            .Description = rs.Fields("TDesc" + Index.ToString).Value
            .Rate = rs.Fields("Rate" + Index.ToString).Value
            .Vendor = rs.Fields("Vendor" + Index.ToString).Value
            .Labor = rs.Fields("Labor" + Index.ToString).Value
            .Material = rs.Fields("Material" + Index.ToString).Value
            .Other = rs.Fields("Other" + Index.ToString).Value
            .Agreement = rs.Fields("ServAgr" + Index.ToString).Value
        End With

        Add(tline)

    End Sub

End Class

''' <summary>
''' Holds a tax code's fields and items along with all of the tax math. Its Load, Save and Delete
''' are empty overridables that TaxCode replaces.
''' </summary>
<Serializable()> _
<ClassInterface(ClassInterfaceType.AutoDual)> _
<XmlInclude(GetType(TaxCode))> _
Public Class TaxCodeBase

    Private m_Code As String = ""
    Private m_Desc As String = ""
    ''' <summary>
    ''' New codes default to charging sales tax. When it is False, CalculateTax taxes only M, E and
    ''' F lines, on cost.
    ''' </summary>
    Private m_SalesTax As Boolean = True
    Private m_RWTaxGroup As String = ""
    Private m_QBListID As String = ""
    ''' <summary>
    ''' When set, each later tax rate also applies to the taxes before it.
    ''' </summary>
    Private m_Piggybacked As Boolean = False
    Private m_CostAccount As String = ""
    Private m_Items As TaxItemLines = New TaxItemLines()
    ''' <summary>
    ''' Written only by CalculateTax: the nontaxable part of the last invoice it processed.
    ''' </summary>
    Private m_Exempt As Double
    Private m_GSTPSTTax As Boolean

    ''' <summary>
    ''' The base class has no connection, so this does nothing.
    ''' </summary>
    Public Overridable Sub SetConnection(ByRef Conn As Object)
    End Sub

    ''' <summary>
    ''' Serialized as an array of elements named i.
    ''' </summary>
    <XmlArray(), XmlArrayItem("i")> _
    Public Property Items() As TaxItemLines
        Get
            Return m_Items
        End Get
        Set(ByVal value As TaxItemLines)
            m_Items = value
        End Set
    End Property

    Public ReadOnly Property CalculatedExempt() As Double
        Get
            Return m_Exempt
        End Get
    End Property

    Public Sub Clear()
        m_Items.Clear()
    End Sub

    Public Property Code() As String
        Get
            Return m_Code
        End Get
        Set(ByVal Value As String)
            m_Code = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return m_Desc
        End Get
        Set(ByVal Value As String)
            m_Desc = Value
        End Set
    End Property

    Public Property SalesTax() As Boolean
        Get
            Return m_SalesTax
        End Get
        Set(ByVal Value As Boolean)
            m_SalesTax = Value
        End Set
    End Property
    Public Property GSTPSTTax() As Boolean
        Get
            Return m_GSTPSTTax
        End Get
        Set(ByVal Value As Boolean)
            m_GSTPSTTax = Value
        End Set
    End Property

    Public Property RWTaxGroup() As String
        Get
            Return m_RWTaxGroup
        End Get
        Set(ByVal Value As String)
            m_RWTaxGroup = Value
        End Set
    End Property

    Public Property CostAccount() As String
        Get
            Return m_CostAccount
        End Get
        Set(ByVal Value As String)
            m_CostAccount = Value
        End Set
    End Property

    Public Property QBListID() As String
        Get
            Return m_QBListID
        End Get
        Set(ByVal Value As String)
            m_QBListID = Value
        End Set
    End Property

    Public Property PiggyBacked() As Boolean
        Get
            Return m_Piggybacked
        End Get
        Set(ByVal Value As Boolean)
            m_Piggybacked = Value
        End Set
    End Property

    ''' <summary>
    ''' Only clears the items and returns the default False. TaxCode's Load calls this first, then
    ''' does its own read.
    ''' </summary>
    Public Overridable Function Load(ByVal Code As String) As Boolean
        m_Items.Clear()
    End Function
    ''' <summary>
    ''' The base Save and Delete do nothing and return False.
    ''' </summary>
    Public Overridable Function Save() As Boolean
    End Function
    Public Overridable Function Delete(ByVal Code As String) As Boolean
    End Function

    ''' <summary>
    ''' Appends the line. The result is the default Integer 0 because nothing is assigned to it.
    ''' </summary>
    Public Overridable Function Add(ByVal value As TaxItemLine) As Integer
        m_Items.Add(value)
    End Function
    ''' <summary>
    ''' As the default property, this lets the tax routines write Me(0) for Items(0).
    ''' </summary>
    Default Public Overridable Property Item(ByVal Index As Integer) As TaxItemLine
        Get
            Return m_Items.Item(Index)
        End Get
        Set(ByVal value As TaxItemLine)
            m_Items(Index) = value
        End Set
    End Property

    ''' <summary>
    ''' Adds the rates of all items, for example 5 and 7.5 give 12.5. Category flags and
    ''' piggybacking are ignored.
    ''' </summary>
    Public Function GetTotalTax() As Double

        Dim total As Double = 0.0#
        Dim item As TaxItemLine

        For Each item In Items
            total += item.Rate
        Next

        Return total

    End Function

    '-----------------------------------------------------------------------------------------------
    '   Modification History
    '   April 1, 2001 - Lack of Taxable Labor data for Labor in repairs fixed
    '                   (all branches now use this consistent method of calculation.)
    '   Sept 18 2003 - Add TAX6
    '-----------------------------------------------------------------------------------------------
    Public Sub CalculateTax(ByRef obj As SalesRecordBase)

        ' Computes the six taxes for every line of obj and checks each tax's line sum against the
        ' same tax computed once on category totals. It then nudges lines by cents until the two
        ' agree, writes the rounded results to obj's lines and sets CalculatedExempt.
        Dim L As Integer
        Dim iCount As Integer
        Dim nBigTax, nTax1, nTax2, nTax3, nTax4, nTax5, nTax6 As Double
        Dim nOtherTax As Double = 0.0#
        Dim nPiggyTax As Double = 0.0#
        Dim nTotalTax1 As Double = 0.0#
        Dim nTotalTax2 As Double = 0.0#
        Dim nTotalTax3 As Double = 0.0#
        Dim nTaxable As Double
        Dim nTotal As Double
        Dim nLaborTotal As Double
        Dim nMatTotal As Double
        Dim nOtherTotal As Double
        Dim nSATotal As Double


        ' Each of the six taxes gets one slot per sales line. The slots hold working values until
        ' the last loop copies them, rounded, into obj.
        Dim Tax1(obj.Items.Count - 1) As Double
        Dim Tax2(obj.Items.Count - 1) As Double
        Dim Tax3(obj.Items.Count - 1) As Double
        Dim Tax4(obj.Items.Count - 1) As Double
        Dim Tax5(obj.Items.Count - 1) As Double
        Dim Tax6(obj.Items.Count - 1) As Double

        nLaborTotal = 0.0#
        nMatTotal = 0.0#
        nOtherTotal = 0.0#

        ' With no tax lines, nothing is written: obj's line taxes and m_Exempt keep their previous
        ' values. Past this point Me(0) to Me(5) are read, so six lines must exist, as Load
        ' supplies.
        If Me.Items.Count = 0 Then
            Exit Sub
        End If

        'New taxable values.
        m_Exempt = 0

        nTotal = 0.0#

        For L = 0 To obj.Items.Count - 1

            With obj.Item(L)
                ' An untaxed line contributes no tax, and its Amount counts as exempt unless
                ' Product is SUB.
                If .Taxed Then

                    If SalesTax = True Then

                        '   Calculate Line Item Taxes
                        CalculateLineItemTax(.Repair, .Amount, .Labor, .Material, .Other, .ProductType, Tax1(L), Tax2(L), Tax3(L), Tax4(L), Tax5(L), Tax6(L))

                        ' A repair line adds its labor, material and other parts to the matching
                        ' totals. Other lines add their whole Amount to one total by ProductType:
                        ' L to labor, M and E to material, A to agreement, and O, D and C to
                        ' other. Any other type adds to no total.
                        If Len(.Repair) > 0 Then
                            nLaborTotal += .Labor
                            nMatTotal += .Material
                            nOtherTotal += .Other

                        Else
                            If .ProductType = "L" Then
                                nLaborTotal += .Amount
                            ElseIf .ProductType = "M" Then
                                nMatTotal += .Amount
                            ElseIf .ProductType = "E" Then
                                nMatTotal += .Amount     'Equipment coded under Material label
                            ElseIf .ProductType = "A" Then
                                nSATotal += .Amount
                            ElseIf .ProductType = "O" Or .ProductType = "D" Or .ProductType = "C" Then
                                nOtherTotal += .Amount
                            End If
                        End If

                        ' These build the piggy bases for the invoice-level taxes: Tax2 on Tax1,
                        ' Tax3 on Tax1 plus Tax2, Tax4 on Tax1 to Tax3, and so on. This matches
                        ' the running base CalculateLineItemTax uses per line, and all of them
                        ' stay zero when not piggybacked.
                        If Me.PiggyBacked = True Then
                            nOtherTax += Tax1(L)
                            nPiggyTax += (Tax1(L) + Tax2(L))
                            nTotalTax1 += (Tax1(L) + Tax2(L) + Tax3(L))
                            nTotalTax2 += (Tax1(L) + Tax2(L) + Tax3(L) + Tax4(L))
                            nTotalTax3 += (Tax1(L) + Tax2(L) + Tax3(L) + Tax4(L) + Tax5(L))
                        End If
                    Else
                        ' With SalesTax off, only Material, Equipment and Freight lines are taxed,
                        ' on Cost * Quantity passed as the material part. That cost also joins the
                        ' material total.
                        If .ProductType = "M" Or .ProductType = "E" Or .ProductType = "F" Then 'Material, Equipment or Freight
                            CalculateLineItemTax(.Repair, .Cost * .Quantity, 0, .Cost * .Quantity, 0, .ProductType, Tax1(L), Tax2(L), Tax3(L), Tax4(L), Tax5(L), Tax6(L))
                            nMatTotal = nMatTotal + (.Cost * .Quantity)
                        Else
                            Tax1(L) = 0.0#
                            Tax2(L) = 0.0#
                            Tax3(L) = 0.0#
                            Tax4(L) = 0.0#
                            Tax5(L) = 0.0#
                            Tax6(L) = 0.0#
                        End If
                    End If
                Else
                    If .Product <> "SUB" Then ' non-taxable record should not add to m_Exempt if it is subheading
                        m_Exempt = m_Exempt + .Amount
                    End If
                End If

                nTaxable = nTaxable + .Amount
                nTotal = nTotal + Tax1(L) + Tax2(L) + Tax3(L) + Tax4(L) + Tax5(L) + Tax6(L)

                nTax1 = nTax1 + Tax1(L)
                nTax2 = nTax2 + Tax2(L)
                nTax3 = nTax3 + Tax3(L)
                nTax4 = nTax4 + Tax4(L)
                nTax5 = nTax5 + Tax5(L)
                nTax6 = nTax6 + Tax6(L)
            End With
        Next L

        'Exempt tax for labor and parts.
        If Me(0).Labor = False And Me(1).Labor = False And Me(2).Labor = False And Me(3).Labor = False And Me(4).Labor = False And Me(5).Labor = False Then
            m_Exempt = m_Exempt + nLaborTotal
        End If
        If Me(0).Material = False And Me(1).Material = False And Me(2).Material = False And Me(3).Material = False And Me(4).Material = False And Me(5).Material = False Then
            m_Exempt = m_Exempt + nMatTotal
        End If
        If Me(0).Other = False And Me(1).Other = False And Me(2).Other = False And Me(3).Other = False And Me(4).Other = False And Me(5).Other = False Then
            m_Exempt = m_Exempt + nOtherTotal
        End If
        If Me(0).Agreement = False And Me(1).Agreement = False And Me(2).Agreement = False And Me(3).Agreement = False And Me(4).Agreement = False And Me(5).Agreement = False Then
            m_Exempt = m_Exempt + nSATotal
        End If

        'Tax 1
        nBigTax = CalculateTaxLow(Me(0).Rate, Me(0).Labor, Me(0).Material, Me(0).Other, Me(0).Agreement, nLaborTotal, nMatTotal, nOtherTotal, nSATotal, 0)
        ' nBigTax is Tax1 computed once on the invoice's category totals, and per-line rounding
        ' can leave the line sum a few cents away from it. The loop moves one cent at a time on
        ' non-repair lines that already carry this tax, stopping once the rounded sums agree. For
        ' example, three lines of 3.33 sum to 9.99 against 10.00, so the first nonzero line
        ' becomes 3.34 and the loop ends.
        If Math.Round(nBigTax, 2) <> Math.Round(nTax1, 2) Then
            iCount = 0
            Do Until Math.Round(nBigTax, 2) = Math.Round(nTax1, 2)

                For L = 0 To obj.Items.Count - 1
                    With obj.Item(L)
                        If .Repair = "" Then
                            If nTax1 > nBigTax Then
                                If Tax1(L) <> 0 Then
                                    Tax1(L) = Tax1(L) - 0.01
                                    nTax1 = nTax1 - 0.01
                                    nTotal = nTotal - 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            Else
                                If Tax1(L) <> 0 Then
                                    Tax1(L) = Tax1(L) + 0.01
                                    nTax1 = nTax1 + 0.01
                                    nTotal = nTotal + 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            End If
                            If Math.Round(nBigTax, 2) = Math.Round(nTax1, 2) Then
                                Exit For
                            End If
                        End If
                    End With
                Next L

                iCount = iCount + 1
                ' After 20 passes the loop gives up, so a gap that cannot close, such as one where
                ' no eligible line has a nonzero tax, leaves the line sum unequal.
                If iCount = 20 Then
                    Exit Do
                End If
            Loop
        End If

        'Tax 2
        nBigTax = CalculateTaxLow(Me(1).Rate, Me(1).Labor, Me(1).Material, Me(1).Other, Me(1).Agreement, nLaborTotal, nMatTotal, nOtherTotal, nSATotal, nOtherTax)
        ' The same reconciliation for Tax2, whose invoice-level base adds nOtherTax, the summed
        ' Tax1 when piggybacked.
        If Math.Round(nBigTax, 2) <> Math.Round(nTax2, 2) Then
            iCount = 0
            Do Until Math.Round(nBigTax, 2) = Math.Round(nTax2, 2)

                For L = 0 To obj.Items.Count - 1
                    With obj.Item(L)
                        If .Repair = "" Then
                            If nTax2 > nBigTax Then
                                If Tax2(L) <> 0 Then
                                    Tax2(L) = Tax2(L) - 0.01
                                    nTax2 = nTax2 - 0.01
                                    nTotal = nTotal - 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            Else
                                If Tax2(L) <> 0 Then
                                    Tax2(L) = Tax2(L) + 0.01
                                    nTax2 = nTax2 + 0.01
                                    nTotal = nTotal + 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            End If
                            If Math.Round(nBigTax, 2) = Math.Round(nTax2, 2) Then
                                Exit For
                            End If

                        End If
                    End With
                Next L

                iCount = iCount + 1
                If iCount = 20 Then
                    Exit Do
                End If

            Loop
        End If

        'Tax 3
        nBigTax = CalculateTaxLow(Me(2).Rate, Me(2).Labor, Me(2).Material, Me(2).Other, Me(2).Agreement, nLaborTotal, nMatTotal, nOtherTotal, nSATotal, nPiggyTax)
        ' Tax3 reconciles against a total that uses Tax1 plus Tax2 (nPiggyTax) as its piggy base.
        If Math.Round(nBigTax, 2) <> Math.Round(nTax3, 2) Then

            iCount = 0
            Do Until Math.Round(nBigTax, 2) = Math.Round(nTax3, 2)

                For L = 0 To obj.Items.Count - 1
                    With obj.Item(L)
                        If .Repair = "" Then
                            If nTax3 > nBigTax Then
                                If Tax3(L) <> 0 Then
                                    Tax3(L) = Tax3(L) - 0.01
                                    nTax3 = nTax3 - 0.01
                                    nTotal = nTotal - 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            Else
                                If Tax3(L) <> 0 Then
                                    Tax3(L) = Tax3(L) + 0.01
                                    nTax3 = nTax3 + 0.01
                                    nTotal = nTotal + 0.01
                                    nTaxable = nTaxable - 0.01
                                End If

                            End If
                            If Math.Round(nBigTax, 2) = Math.Round(nTax3, 2) Then
                                Exit For
                            End If
                        End If
                    End With
                Next L

                iCount = iCount + 1
                If iCount = 20 Then
                    Exit Do
                End If
            Loop
        End If

        'Tax 4
        nBigTax = CalculateTaxLow(Me(3).Rate, Me(3).Labor, Me(3).Material, Me(3).Other, Me(3).Agreement, nLaborTotal, nMatTotal, nOtherTotal, nSATotal, nTotalTax1)
        ' Tax4 uses the running sum of Tax1 to Tax3 as its piggy base.
        If Math.Round(nBigTax, 2) <> Math.Round(nTax4, 2) Then
            iCount = 0
            Do Until Math.Round(nBigTax, 2) = Math.Round(nTax4, 2)

                For L = 0 To obj.Items.Count - 1
                    With obj.Item(L)
                        If .Repair = "" Then
                            If nTax4 > nBigTax Then
                                If Tax4(L) <> 0 Then
                                    Tax4(L) = Tax4(L) - 0.01
                                    nTax4 = nTax4 - 0.01
                                    nTotal = nTotal - 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            Else
                                If Tax4(L) <> 0 Then
                                    Tax4(L) = Tax4(L) + 0.01
                                    nTax4 = nTax4 + 0.01
                                    nTotal = nTotal + 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            End If
                            If Math.Round(nBigTax, 2) = Math.Round(nTax4, 2) Then
                                Exit For
                            End If
                        End If
                    End With
                Next L

                iCount = iCount + 1
                If iCount = 20 Then
                    Exit Do
                End If
            Loop
        End If

        'Tax 5
        nBigTax = CalculateTaxLow(Me(4).Rate, Me(4).Labor, Me(4).Material, Me(4).Other, Me(4).Agreement, nLaborTotal, nMatTotal, nOtherTotal, nSATotal, nTotalTax2)
        ' Tax5 uses the running sum of Tax1 to Tax4 as its piggy base.
        If Math.Round(nBigTax, 2) <> Math.Round(nTax5, 2) Then
            iCount = 0
            Do Until Math.Round(nBigTax, 2) = Math.Round(nTax5, 2)

                For L = 0 To obj.Items.Count - 1
                    With obj.Item(L)
                        If .Repair = "" Then
                            If nTax5 > nBigTax Then
                                If Tax5(L) <> 0 Then
                                    Tax5(L) = Tax5(L) - 0.01
                                    nTax5 = nTax5 - 0.01
                                    nTotal = nTotal - 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            Else
                                If Tax5(L) <> 0 Then
                                    Tax5(L) = Tax5(L) + 0.01
                                    nTax5 = nTax5 + 0.01
                                    nTotal = nTotal + 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            End If
                            If Math.Round(nBigTax, 2) = Math.Round(nTax5, 2) Then
                                Exit For
                            End If
                        End If
                    End With
                Next L

                iCount = iCount + 1
                If iCount = 20 Then Exit Do
            Loop
        End If

        'Tax 6
        nBigTax = CalculateTaxLow(Me(5).Rate, Me(5).Labor, Me(5).Material, Me(5).Other, Me(5).Agreement, nLaborTotal, nMatTotal, nOtherTotal, nSATotal, nTotalTax3)
        ' Tax6 uses the running sum of Tax1 to Tax5 as its piggy base.
        If Math.Round(nBigTax, 2) <> Math.Round(nTax6, 2) Then
            iCount = 0
            Do Until Math.Round(nBigTax, 2) = Math.Round(nTax6, 2)

                For L = 0 To obj.Items.Count - 1
                    With obj.Item(L)
                        If .Repair = "" Then
                            If nTax6 > nBigTax Then
                                If Tax6(L) <> 0 Then
                                    Tax6(L) = Tax6(L) - 0.01
                                    nTax6 = nTax6 - 0.01
                                    nTotal = nTotal - 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            Else
                                If Tax6(L) <> 0 Then
                                    Tax6(L) = Tax6(L) + 0.01
                                    nTax6 = nTax6 + 0.01
                                    nTotal = nTotal + 0.01
                                    nTaxable = nTaxable - 0.01
                                End If
                            End If
                            If Math.Round(nBigTax, 2) = Math.Round(nTax6, 2) Then
                                Exit For
                            End If
                        End If
                    End With
                Next L

                iCount = iCount + 1
                If iCount = 20 Then
                    Exit Do
                End If

            Loop
        End If

        ' The working values are rounded to cents and stored on obj's lines only here. The loops
        ' above move in cent steps, so this rounding mostly removes floating-point drift.
        For L = 0 To obj.Items.Count - 1
            With obj.Item(L)
                .Tax1 = Math.Round(Tax1(L), 2)
                .Tax2 = Math.Round(Tax2(L), 2)
                .Tax3 = Math.Round(Tax3(L), 2)
                .Tax4 = Math.Round(Tax4(L), 2)
                .Tax5 = Math.Round(Tax5(L), 2)
                .Tax6 = Math.Round(Tax6(L), 2)
            End With
        Next L

    End Sub

    ''' <summary>
    ''' Fills the six ByRef taxes for one line. A non-repair line goes wholly into one category by
    ''' pType, while a repair line uses the labor, material and other parts passed in. Each tax slot
    ''' then applies its rate, rounded to three places, to the categories its flags enable.
    ''' </summary>
    Public Sub CalculateLineItemTax(ByVal Repair As String, ByVal Amount As Double, ByVal LaborRet As Double, ByVal MatRet As Double, ByVal OtherRet As Double, ByVal pType As String, ByRef Tax1 As Double, ByRef Tax2 As Double, ByRef Tax3 As Double, ByRef Tax4 As Double, ByRef Tax5 As Double, ByRef Tax6 As Double)

        Dim nOtherTax As Double = 0.0#
        Dim nLabor, nMaterial, nOther, nNT As Double
        Tax1 = 0.0#
        Tax2 = 0.0#
        Tax3 = 0.0#
        Tax4 = 0.0#

        ' A zero amount exits before any rate is applied.
        If Amount = 0.0# Then
            Exit Sub
        End If

        If Len(Repair) = 0 Then
            nLabor = 0.0#
            nMaterial = 0.0#
            nOther = 0.0#
            nNT = 0.0#

            If pType = "L" Then
                nLabor = Amount
            ElseIf pType = "M" Or pType = "E" Then
                nMaterial = Amount
            ElseIf pType = "A" Then
                ' Type A feeds the agreement base, which only slots with Agreement set will tax.
                nNT = Amount
            ElseIf pType = "O" Or pType = "D" Or pType = "C" Then
                nOther = Amount
            End If

        Else
            nLabor = LaborRet
            nMaterial = MatRet
            nOther = OtherRet
            nNT = 0.0#
        End If

        Tax1 = CalculateTaxLow(Math.Round(Me(0).Rate, 3), Me(0).Labor, Me(0).Material, Me(0).Other, Me(0).Agreement, nLabor, nMaterial, nOther, nNT, nOtherTax)
        ' When piggybacked, each tax joins the base for the ones after it. Example: 200 of labor
        ' with Tax1 at 5 gives 10.00; Tax2 at 8 on labor then gives (1600 + 80) / 100 = 16.80.
        If PiggyBacked = True Then nOtherTax += Tax1

        Tax2 = CalculateTaxLow(Math.Round(Me(1).Rate, 3), Me(1).Labor, Me(1).Material, Me(1).Other, Me(1).Agreement, nLabor, nMaterial, nOther, nNT, nOtherTax)
        If PiggyBacked = True Then nOtherTax += Tax2

        Tax3 = CalculateTaxLow(Math.Round(Me(2).Rate, 3), Me(2).Labor, Me(2).Material, Me(2).Other, Me(2).Agreement, nLabor, nMaterial, nOther, nNT, nOtherTax)
        If PiggyBacked = True Then nOtherTax += Tax3

        Tax4 = CalculateTaxLow(Math.Round(Me(3).Rate, 3), Me(3).Labor, Me(3).Material, Me(3).Other, Me(3).Agreement, nLabor, nMaterial, nOther, nNT, nOtherTax)
        If PiggyBacked = True Then nOtherTax += Tax4

        Tax5 = CalculateTaxLow(Math.Round(Me(4).Rate, 3), Me(4).Labor, Me(4).Material, Me(4).Other, Me(4).Agreement, nLabor, nMaterial, nOther, nNT, nOtherTax)
        If PiggyBacked = True Then nOtherTax += Tax5

        Tax6 = CalculateTaxLow(Math.Round(Me(5).Rate, 3), Me(5).Labor, Me(5).Material, Me(5).Other, Me(5).Agreement, nLabor, nMaterial, nOther, nNT, nOtherTax)
    End Sub


    ''' <summary>
    ''' Rate is a percent. Each enabled base is multiplied by Rate, the piggy amount is added at the
    ''' same rate, and the sum is divided by 100 and rounded to two places. Example: Rate 7 with
    ''' Labor on and LabBase 150 gives 1050 / 100 = 10.50.
    ''' </summary>
    Private Function CalculateTaxLow(ByVal Rate As Double, ByVal Labor As Boolean, ByVal Mat As Boolean, ByVal Other As Boolean, ByVal SA As Boolean, ByVal LabBase As Double, ByVal MatBase As Double, ByVal OtherBase As Double, ByVal SABase As Double, ByVal PiggyTax As Double) As Double

        Dim nTempTax As Double

        '---------------------------------------------------------------------------------
        '   Get around rounding of rate property immediately after setting to 2 decimals
        '   Difference is .194999695
        '---------------------------------------------------------------------------------
        Rate = Math.Round(Rate, 5)
        nTempTax = 0.0#

        If Labor Then
            nTempTax += (LabBase * Rate)
        End If
        If Mat Then
            nTempTax += (MatBase * Rate)
        End If
        If Other Then
            nTempTax += (OtherBase * Rate)
        End If
        If SA Then
            nTempTax += (SABase * Rate)
        End If

        ' The piggy amount is taxed whatever the category flags say.
        If Not PiggyTax = 0.0# Then
            nTempTax += (PiggyTax * Rate)
        End If

        CalculateTaxLow = FinRound(nTempTax / 100, 2)

    End Function


End Class
