' Each of the three collections holds one item's rows from a single table (InvQuan, VenParts or
' FRP), selected by the part string. SetProperties must be called before Load or Save, because
' both reach the database only through the connection of the ESCProperties it stores. That field
' is not serialized, so a deserialized collection needs it set again. Load clears the list and
' refills it in a fixed order. Save deletes every stored row for the part and inserts one row per
' list entry, so the list in memory fully replaces what was stored.
Imports ADODB

''' <summary>
''' Where an item is kept: one InvQuan row per warehouse (bin location and reorder levels).
''' </summary>
<Serializable()>
Public Class InventoryQuantities
    ''' <summary>
    ''' Marked NonSerialized so the connection holder is not written with the object; after
    ''' deserialization it is Nothing until SetProperties is called again.
    ''' </summary>
    <NonSerialized()> Private m_objProperties As ESCProperties
    ''' <summary>
    ''' ReadOnly fixes only the reference: GetList hands out this same list, and callers change it
    ''' in place before Save.
    ''' </summary>
    Private ReadOnly m_Items As New List(Of InventoryQuantity)

    <Serializable()>
    Public Class InventoryQuantity
        Public Property Warehouse As String = ""
        Public Property Aisle As String = ""
        Public Property Bin As String = ""
        Public Property MinimumQuantity As Double
        Public Property ReorderQuantity As Double
    End Class

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    ''' <summary>
    ''' Returns the live list, not a copy, so whatever the caller adds or removes is exactly what
    ''' Save writes.
    ''' </summary>
    Public Function GetList() As List(Of InventoryQuantity)
        Return m_Items
    End Function

    Public Sub Load(ByVal Part As String)
        ' Cleared first so a second Load replaces the entries instead of appending duplicates.
        m_Items.Clear()
        Dim rs As New SolveTia.Recordset
        ' A forward-only, read-only cursor is enough because rows are read once, in warehouse
        ' order.
        rs.Open("SELECT * FROM [InvQuan] WHERE [Part] = '" & SQLStr(Part) & "' ORDER BY [WH]", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            ' Concatenating "" turns a null text column into an empty string, matching the
            ' property defaults.
            m_Items.Add(New InventoryQuantity With {.Warehouse = rs.Fields("WH").Value & "", .Aisle = rs.Fields("Aisle").Value & "", .Bin = rs.Fields("Bin").Value & "",
                                                    .MinimumQuantity = ObjectToDouble(rs.Fields("MinQuan").Value), .ReorderQuantity = ObjectToDouble(rs.Fields("Reorder").Value)})
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Public Sub Save(ByVal Part As String)
        ' Deleting all rows for the part before inserting means a warehouse dropped from the list
        ' also disappears from the table; an empty list leaves the part with no InvQuan rows.
        m_objProperties.ConnectionObject.Execute("DELETE FROM [InvQuan] WHERE [Part] = '" & SQLStr(Part) & "'")
        Dim rs As New SolveTia.Recordset
        ' Reopened after the delete with a static, optimistic cursor so AddNew and Update can
        ' insert; the query now matches nothing and only binds the recordset to the table's
        ' columns.
        rs.Open("SELECT * FROM [InvQuan] WHERE [Part] = '" & SQLStr(Part) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        For Each q As InventoryQuantity In m_Items
            rs.AddNew()
            rs.Fields("Part").Value = Part
            rs.Fields("WH").Value = q.Warehouse
            rs.Fields("Aisle").Value = q.Aisle
            rs.Fields("Bin").Value = q.Bin
            rs.Fields("MinQuan").Value = q.MinimumQuantity
            rs.Fields("Reorder").Value = q.ReorderQuantity
            rs.Update()
        Next
        rs.Close()
    End Sub
End Class

''' <summary>
''' A vendor's number for an item and its last purchase (VenParts).
''' </summary>
<Serializable()>
Public Class InventoryAlternatePart
    Public Property Vendor As String = ""
    Public Property VendorPart As String = ""
    Public Property LastPurchasePrice As Double
    Public Property DateLastPurchase As Date = Date.MinValue
End Class

''' <summary>
''' The vendors an item is bought from.
''' </summary>
<Serializable()>
Public Class InventoryAlternateParts
    <NonSerialized()> Private m_objProperties As ESCProperties
    Private ReadOnly m_Items As New List(Of InventoryAlternatePart)

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    Public Function GetList() As List(Of InventoryAlternatePart)
        Return m_Items
    End Function

    Public Sub Load(ByVal Part As String)
        m_Items.Clear()
        Dim rs As New SolveTia.Recordset
        ' Rows come back sorted by vendor, so the list order after Load can differ from the order
        ' in which entries were saved.
        rs.Open("SELECT * FROM [VenParts] WHERE [Part] = '" & SQLStr(Part) & "' ORDER BY [Vendor]", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            m_Items.Add(New InventoryAlternatePart With {.Vendor = rs.Fields("Vendor").Value & "", .VendorPart = rs.Fields("VenPart").Value & "",
                                                         .LastPurchasePrice = ObjectToDouble(rs.Fields("LastPurchasePrice").Value), .DateLastPurchase = rs.GetDateField(rs.Fields("DateLastPurchase"))})
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Public Sub Save(ByVal Part As String)
        ' Same replace-all pattern as the quantities: a vendor removed from the list loses its
        ' VenParts row here.
        m_objProperties.ConnectionObject.Execute("DELETE FROM [VenParts] WHERE [Part] = '" & SQLStr(Part) & "'")
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [VenParts] WHERE [Part] = '" & SQLStr(Part) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        For Each a As InventoryAlternatePart In m_Items
            rs.AddNew()
            rs.Fields("Part").Value = Part
            rs.Fields("Vendor").Value = a.Vendor
            rs.Fields("VenPart").Value = a.VendorPart
            rs.Fields("LastPurchasePrice").Value = a.LastPurchasePrice
            rs.SetDateField(a.DateLastPurchase, rs.Fields("DateLastPurchase"))
            rs.Update()
        Next
        rs.Close()
    End Sub
End Class

''' <summary>
''' An item's flat-rate price breakdown, one FRP row per repair type (Count 0 to 5).
''' </summary>
<Serializable()>
Public Class InventoryFlatRateBreakdowns
    Inherits InventoryFlatRateBreakdownsBase
    <NonSerialized()> Private m_objProperties As ESCProperties

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    Public Overrides Sub Load(ByVal szPart As String)
        Clear()
        Dim rs As New SolveTia.Recordset
        ' Ordering by Count restores the positions Save assigned, so breakdowns keep their
        ' sequence across a round trip.
        rs.Open("SELECT * FROM [FRP] WHERE [Part] = '" & SQLStr(szPart) & "' ORDER BY [Count]", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            Dim f As New InventoryFlatRateBreakdown
            f.RepairType = rs.Fields("RepType").Value & ""
            f.Material = ObjectToDouble(rs.Fields("Material").Value)
            f.Labor = ObjectToDouble(rs.Fields("Labor").Value)
            f.Tax = ObjectToDouble(rs.Fields("Tax").Value)
            f.Trip = ObjectToDouble(rs.Fields("Trip").Value)
            f.MaterialAdder = ObjectToDouble(rs.Fields("MatlAddr").Value)
            ' Clear and Add belong to the base class, which owns the list that Count and Item read
            ' in Save.
            Add(f)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Public Overrides Sub Save(ByVal szPart As String)
        m_objProperties.ConnectionObject.Execute("DELETE FROM [FRP] WHERE [Part] = '" & SQLStr(szPart) & "'")
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [FRP] WHERE [Part] = '" & SQLStr(szPart) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        For i As Integer = 0 To Count() - 1
            rs.AddNew()
            rs.Fields("Part").Value = szPart
            ' Count is rewritten from the list position, so after a save the rows are numbered 0,
            ' 1, 2 … with no gaps, whatever numbers they had before.
            rs.Fields("Count").Value = i
            rs.Fields("RepType").Value = Item(i).RepairType
            rs.Fields("Material").Value = Item(i).Material
            rs.Fields("Labor").Value = Item(i).Labor
            rs.Fields("Tax").Value = Item(i).Tax
            rs.Fields("Trip").Value = Item(i).Trip
            rs.Fields("MatlAddr").Value = Item(i).MaterialAdder
            ' Total is derived when saving and not kept in the list: Material 100, Labor 50, Tax
            ' 8, Trip 25 and MaterialAdder 10 store 193. Load does not read it back.
            rs.Fields("Total").Value = Item(i).Material + Item(i).Labor + Item(i).Tax + Item(i).Trip + Item(i).MaterialAdder
            rs.Update()
        Next
        rs.Close()
    End Sub
End Class
