''' <summary>
''' The equipment of one customer location in a grid, with add, edit and delete (EquipAdd), and,
''' for a dispatch, invoice or agreement, a Select column marking the equipment attached to it.
''' With SaveOnTheFly each change is written at once; otherwise the host saves Equipment.
''' </summary>
Public Class ctlEquipmentGrid

    ''' <summary>
    ''' Raised before the add dialog opens; a handler that sets Cancel to True stops the add before
    ''' any item is created.
    ''' </summary>
    Public Event BeforeAdd(ByRef Cancel As Boolean)
    ''' <summary>
    ''' Raised after a row is chosen for editing but before the edit dialog; setting Cancel to True
    ''' leaves the item untouched.
    ''' </summary>
    Public Event BeforeEdit(ByRef Cancel As Boolean)
    Public Event Changed()
    Public Event DispatchDrillDown(ByVal szDispatch As String)
    Public Event InvoiceDrillDown(ByVal szInvoice As String)

    ''' <summary>
    ''' Grid column of the Select check box; column 0 is the narrow row header and columns 2 to 7
    ''' hold the item fields.
    ''' </summary>
    Private Const COL_SELECT As Integer = 1

    Private m_Equipment As New Equipment
    Private m_objProperties As ESCProperties
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""
    Private m_szServAgrNo As String = ""
    Private m_szLogonName As String = ""
    ''' <summary>
    ''' Read only by Initialize, so a change takes effect at the next Initialize or FillAttached
    ''' call.
    ''' </summary>
    Private m_bIncludeSelect As Boolean = True
    ''' <summary>
    ''' When False, added items are kept in Equipment unsaved and edits only set its dirty flag, so
    ''' the host must save Equipment itself.
    ''' </summary>
    Private m_bSaveOnTheFly As Boolean = True
    Private m_bDeleteEnabled As Boolean = True
    Private m_bContextMenuEnabled As Boolean = True

    Public Sub New()
        InitializeComponent()
        Initialize()
    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Equipment() As Equipment
        Get
            Return m_Equipment
        End Get
    End Property

    Public Property CustNo() As String
        Get
            Return m_szCustNo
        End Get
        Set(ByVal value As String)
            m_szCustNo = If(value, "")
        End Set
    End Property

    Public Property LocNo() As String
        Get
            Return m_szLocNo
        End Get
        Set(ByVal value As String)
            m_szLocNo = If(value, "")
        End Set
    End Property

    Public Property ServAgrNo() As String
        Get
            Return m_szServAgrNo
        End Get
        Set(ByVal value As String)
            ' Nothing becomes an empty string, so the Length test in EditItem cannot fail on
            ' Nothing.
            m_szServAgrNo = If(value, "")
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal value As String)
            m_szLogonName = value
        End Set
    End Property

    Public Property IncludeSelect() As Boolean
        Get
            Return m_bIncludeSelect
        End Get
        Set(ByVal value As Boolean)
            m_bIncludeSelect = value
        End Set
    End Property

    Public Property SaveOnTheFly() As Boolean
        Get
            Return m_bSaveOnTheFly
        End Get
        Set(ByVal value As Boolean)
            m_bSaveOnTheFly = value
        End Set
    End Property

    Public Property DeleteEnabled() As Boolean
        Get
            Return m_bDeleteEnabled
        End Get
        Set(ByVal value As Boolean)
            m_bDeleteEnabled = value
            tsbDelete.Enabled = value
        End Set
    End Property

    Public Property ToolbarVisible() As Boolean
        Get
            Return tsEquipment.Visible
        End Get
        Set(ByVal value As Boolean)
            tsEquipment.Visible = value
        End Set
    End Property

    Public Property ContextMenuEnabled() As Boolean
        Get
            Return m_bContextMenuEnabled
        End Get
        Set(ByVal value As Boolean)
            m_bContextMenuEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Must be called before any load or edit: Equipment and the EquipAdd dialog both take these
    ''' properties.
    ''' </summary>
    Public Sub SetProperties(ByVal objProperties As ESCProperties)
        m_objProperties = objProperties
        m_Equipment.SetProperties(objProperties)
    End Sub

    ''' <summary>Sets up the grid's columns (the Select column only with IncludeSelect).</summary>
    Public Sub Initialize()
        ' Also used to reset the grid: setting Rows.Count to 1 drops every data row and keeps the
        ' header.
        With fgEquipment
            .Rows.Count = 1
            .Cols.Count = 8
            .Cols(0).Width = 8
            .Cols(COL_SELECT).Visible = m_bIncludeSelect
            .Cols(COL_SELECT).DataType = GetType(Boolean)
            .Item(0, COL_SELECT) = "Select"
            .Item(0, 2) = "ID"
            .Item(0, 3) = "Manufacturer"
            .Item(0, 4) = "Model"
            .Item(0, 5) = "Serial"
            .Item(0, 6) = "Type"
            .Item(0, 7) = "Agreement"
        End With
    End Sub

    Public Sub ShowDrillDownFunctions()
        tsbDispatch.Visible = True
        tsbInvoice.Visible = True
    End Sub

    Public Sub ClearGrid()
        m_Equipment.Clear()
        fgEquipment.Rows.Count = 1
    End Sub

    ''' <summary>Loads and shows the equipment of the customer location.</summary>
    Public Sub LoadCustomer(ByVal szCustNo As String, ByVal szLocNo As String)
        ' Set through the properties so that a Nothing argument reaches Load as an empty string.
        CustNo = szCustNo
        LocNo = szLocNo
        m_Equipment.Load(m_szCustNo, m_szLocNo)
        m_Equipment.Customer = m_szCustNo
        m_Equipment.Location = m_szLocNo
        FillAttached()
    End Sub

    ''' <summary>Loads the location's equipment and marks what the dispatch (or invoice) has attached.</summary>
    Public Sub LoadAttached(ByVal szDispatch As String, ByVal szInvoice As String)
        ' Uses the CustNo and LocNo already held, so they must be set before this; the whole
        ' location list is reloaded first and LoadAttached works on it.
        m_Equipment.Load(m_szCustNo, m_szLocNo)
        m_Equipment.Customer = m_szCustNo
        m_Equipment.Location = m_szLocNo
        m_Equipment.LoadAttached(szDispatch, szInvoice)
        FillAttached()
    End Sub

    ''' <summary>Shows the equipment held, the attached ones checked.</summary>
    Public Sub FillAttached()
        ' Initialize empties the grid, so rows are appended from row 1 in the collection's order,
        ' keeping grid row r aligned with item r - 1.
        Initialize()
        For Each objItem As EquipmentItem In m_Equipment
            Dim r As Integer = fgEquipment.Rows.Count
            fgEquipment.Rows.Count = r + 1
            fgEquipment.Item(r, COL_SELECT) = objItem.Selected
            fgEquipment.Item(r, 2) = objItem.ID
            fgEquipment.Item(r, 3) = objItem.Mfg
            fgEquipment.Item(r, 4) = objItem.Model
            fgEquipment.Item(r, 5) = objItem.Serial
            fgEquipment.Item(r, 6) = objItem.EqType
            fgEquipment.Item(r, 7) = objItem.SerAgrNo
        Next
    End Sub

    ''' <summary>Keeps the column widths for the next time the grid is shown.</summary>
    Public Sub SaveState()
        ' Starts at column 2, so the row header and Select widths are not kept; each width is
        ' stored with SaveSetting under section EquipmentGrid as Col2 to Col7.
        For i As Integer = 2 To fgEquipment.Cols.Count - 1
            SaveSetting("COASTAL", "EquipmentGrid", "Col" & i, CStr(fgEquipment.Cols(i).Width))
        Next
    End Sub

    ''' <summary>The item of the selected grid row, made current in Equipment; Nothing when none.</summary>
    Private Function SelectedItem() As EquipmentItem
        ' The header row (0) and rows past the collection give Nothing; e.g. row 3 sets Bookmark 2
        ' and returns the third item, leaving it current in Equipment.
        Dim r As Integer = fgEquipment.Row
        If r < 1 OrElse r - 1 >= m_Equipment.RecCount Then Return Nothing
        m_Equipment.Bookmark = r - 1
        Return m_Equipment.SelectedItem()
    End Function

    ''' <summary>
    ''' Opens the EquipAdd dialog on objItem and returns True only when ShowForm does, disposing the
    ''' dialog afterwards. When the grid works for an agreement, that agreement is passed in before
    ''' Initialize.
    ''' </summary>
    Private Function EditItem(ByVal objItem As EquipmentItem) As Boolean
        Dim objAdd As IEquipAdd = New EquipAdd
        With objAdd
            .SetProperties(m_objProperties)
            .LoginName = m_szLogonName
            .CustNo = m_szCustNo
            .LocNo = m_szLocNo
            .EquipmentObject = objItem
            If m_szServAgrNo.Length > 0 Then .AddAgreement(m_szServAgrNo)
            .Initialize()
            EditItem = .ShowForm()
            .Dispose()
        End With
    End Function

    ''' <summary>
    ''' The new item is created in Equipment before the dialog opens, so a cancelled dialog must
    ''' remove it again.
    ''' </summary>
    Private Sub tsbAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAdd.Click
        Dim bCancel As Boolean = False
        RaiseEvent BeforeAdd(bCancel)
        If bCancel Then Return
        m_Equipment.Customer = m_szCustNo
        m_Equipment.Location = m_szLocNo
        Dim objItem As EquipmentItem = m_Equipment.AddNew()
        If Not EditItem(objItem) Then
            m_Equipment.Remove()
            Return
        End If
        ' Without SaveOnTheFly the item stays in Equipment for the host to save.
        If m_bSaveOnTheFly Then m_Equipment.Update()
        FillAttached()
        RaiseEvent Changed()
    End Sub

    Private Sub tsbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        Dim objItem As EquipmentItem = SelectedItem()
        If objItem Is Nothing Then Return
        Dim bCancel As Boolean = False
        RaiseEvent BeforeEdit(bCancel)
        ' A cancelled BeforeEdit and a cancelled dialog both return before anything is saved,
        ' refreshed or raised.
        If bCancel OrElse Not EditItem(objItem) Then Return
        ' Either an immediate save, or only the dirty flag so the host's later save includes the
        ' edit.
        If m_bSaveOnTheFly Then m_Equipment.Update() Else m_Equipment.SetDirtyFlag()
        FillAttached()
        RaiseEvent Changed()
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        ' DeleteEnabled is checked again here besides the disabled button; calling SelectedItem
        ' first moves Equipment's Bookmark to the clicked row before Delete, which takes no item.
        If Not m_bDeleteEnabled OrElse SelectedItem() Is Nothing Then Return
        If ShowMessageBox("Delete this equipment?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Equipment") <> MsgBoxResult.Yes Then Return
        m_Equipment.Delete()
        FillAttached()
        RaiseEvent Changed()
    End Sub

    Private Sub tsbDispatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDispatch.Click
        Dim objItem As EquipmentItem = SelectedItem()
        ' The item's Source is passed on as the dispatch number.
        If objItem IsNot Nothing Then RaiseEvent DispatchDrillDown(objItem.Source)
    End Sub

    Private Sub tsbInvoice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbInvoice.Click
        Dim objItem As EquipmentItem = SelectedItem()
        If objItem IsNot Nothing Then RaiseEvent InvoiceDrillDown(objItem.Invoice)
    End Sub

    Private Sub fgEquipment_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgEquipment.DoubleClick
        ' Double-click goes through the full edit path, including BeforeEdit.
        tsbEdit_Click(sender, e)
    End Sub

    ''' <summary>Ticking Select attaches the equipment to the record the host holds (dispatch, invoice, agreement).</summary>
    Private Sub fgEquipment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgEquipment.Click
        ' Only a click in the Select column, when it is shown, toggles anything; clicks elsewhere
        ' just move the row.
        If Not m_bIncludeSelect OrElse fgEquipment.Col <> COL_SELECT Then Return
        Dim objItem As EquipmentItem = SelectedItem()
        If objItem Is Nothing Then Return
        ' The item flag and the grid cell are flipped together; nothing is saved here even with
        ' SaveOnTheFly, only the dirty flag is set.
        objItem.Selected = Not objItem.Selected
        fgEquipment.Item(fgEquipment.Row, COL_SELECT) = objItem.Selected
        m_Equipment.SetDirtyFlag()
        RaiseEvent Changed()
    End Sub

End Class
