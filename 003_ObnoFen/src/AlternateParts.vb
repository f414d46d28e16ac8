' Shows and edits the vendors a part is bought from in the fgVendors grid. SetProperties has to
' come before SetInventoryPart: it connects the vendor combo used as the Vendor column's editor,
' and SetInventoryPart builds its InventoryAlternateParts with those properties. SetInventoryPart
' fills one grid row per stored vendor. Save rebuilds the list from the grid rows and writes it,
' carrying each vendor's last purchase date over from what was loaded. GridSelectionMode switches
' the grid between editing and picking a whole row, and SelectedVendor reads the vendor of the
' picked row.
Option Strict Off
Option Explicit On

''' <summary>
''' The vendors a part is bought from, with their part numbers and last prices (VenParts). The
''' part's entry edits them; the purchase order's price comparison picks a vendor from them.
''' </summary>
Public Class AlternateParts

    Public Enum GridSelectionModeEnum
        None
        RowSelection
    End Enum

    Private m_Prop As ESCProperties
    Private m_Part As InventoryPart
    Private m_AltParts As InventoryAlternateParts
    Private m_szLogonName As String = ""
    Private m_eSelection As GridSelectionModeEnum = GridSelectionModeEnum.None
    Private m_QB As QBInterface
    Private m_PT As PeachtreeInt
    ''' <summary>
    ''' One combo, filled with vendor names by SetProperties, serves as the editor for every cell of
    ''' the Vendor column.
    ''' </summary>
    Private WithEvents m_VendorEditor As New ctlADOFillCombo

    Public Property GridSelectionMode() As GridSelectionModeEnum
        Get
            Return m_eSelection
        End Get
        Set(ByVal Value As GridSelectionModeEnum)
            m_eSelection = Value
            ' Choosing a vendor selects whole rows and leaves the list as it is.
            fgVendors.SelectionMode = IIf(Value = GridSelectionModeEnum.RowSelection, C1.Win.C1FlexGrid.SelectionModeEnum.Row, C1.Win.C1FlexGrid.SelectionModeEnum.Cell)
            fgVendors.AllowEditing = (Value <> GridSelectionModeEnum.RowSelection)
            fgVendors.AllowAddNew = (Value <> GridSelectionModeEnum.RowSelection)
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal Value As String)
            m_szLogonName = Value
        End Set
    End Property

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
        m_VendorEditor.SetConnection(m_Prop.ConnectionObject)
        ' The three trailing arguments are fixed values, so the combo lists every vendor the fill
        ' type returns.
        m_VendorEditor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
        fgVendors.Cols("Vendor").Editor = m_VendorEditor
    End Sub

    Public Sub SetQuickBooksInterface(ByVal QBObj As QBInterface)
        m_QB = QBObj
    End Sub

    Public Sub SetPeachtreeInterface(ByVal PTObj As PeachtreeInt)
        m_PT = PTObj
    End Sub

    ''' <summary>Shows the vendors of the part (SetProperties first).</summary>
    Public Sub SetInventoryPart(ByVal Part As InventoryPart)
        m_Part = Part
        m_AltParts = New InventoryAlternateParts
        m_AltParts.SetProperties(m_Prop)
        ' Row 0 is the header, so a count of 1 removes every data row before the new part is
        ' shown.
        fgVendors.Rows.Count = 1
        ' With no part, or a part with no number, the grid stays empty and nothing is loaded.
        If m_Part Is Nothing OrElse String.IsNullOrEmpty(m_Part.Part) Then Exit Sub
        m_AltParts.Load(m_Part.Part)
        For Each a As InventoryAlternatePart In m_AltParts.GetList
            Dim row As C1.Win.C1FlexGrid.Row = fgVendors.Rows.Add()
            row("Vendor") = a.Vendor
            row("VendorPart") = a.VendorPart
            row("LastPurchasePrice") = a.LastPurchasePrice
            ' Date.MinValue marks a vendor never purchased from, so that cell stays blank instead
            ' of showing the minimum date.
            If a.DateLastPurchase <> Date.MinValue Then row("DateLastPurchase") = a.DateLastPurchase.ToShortDateString
        Next
    End Sub

    ''' <summary>The vendor of the selected row, or empty.</summary>
    Public ReadOnly Property SelectedVendor() As String
        Get
            ' Returns empty when the current row is the header (0), when there is no current row
            ' (-1), or when the Vendor cell is empty.
            If fgVendors.Row < 1 OrElse fgVendors.Rows(fgVendors.Row)("Vendor") Is Nothing Then Return ""
            Return CStr(fgVendors.Rows(fgVendors.Row)("Vendor"))
        End Get
    End Property

    ''' <summary>Writes the vendors shown for the part.</summary>
    Public Sub Save()
        If m_AltParts Is Nothing OrElse m_Part Is Nothing OrElse String.IsNullOrEmpty(m_Part.Part) Then Exit Sub
        ' Commits the cell still being edited, so its value is included in what Save reads.
        fgVendors.FinishEditing()
        Dim lst As List(Of InventoryAlternatePart) = m_AltParts.GetList
        ' Maps each vendor to its loaded entry so purchase dates, which the grid cannot edit,
        ' survive the rebuild. If a vendor appears twice, the later entry wins.
        Dim old As New Dictionary(Of String, InventoryAlternatePart)
        For Each a In lst
            old(a.Vendor) = a
        Next
        lst.Clear()
        For i As Integer = 1 To fgVendors.Rows.Count - 1
            Dim row As C1.Win.C1FlexGrid.Row = fgVendors.Rows(i)
            ' Rows with no vendor, such as a blank new row, are dropped.
            If row("Vendor") Is Nothing OrElse CStr(row("Vendor")).Length = 0 Then Continue For
            ' Val takes the leading number of the price text: "12.50" gives 12.5, and an empty or
            ' non-numeric cell gives 0.
            Dim a As New InventoryAlternatePart With {.Vendor = CStr(row("Vendor")), .VendorPart = CStr(row("VendorPart") & ""), .LastPurchasePrice = Val(CStr(row("LastPurchasePrice") & ""))}
            ' A vendor added in the grid, or renamed, has no loaded entry and so gets no purchase
            ' date.
            If old.ContainsKey(a.Vendor) Then a.DateLastPurchase = old(a.Vendor).DateLastPurchase
            lst.Add(a)
        Next
        m_AltParts.Save(m_Part.Part)
    End Sub

End Class
