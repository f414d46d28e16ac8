' Keeps the equipment rows for one customer location in a list held by the base class, and writes
' them back to the Equip and EquipAtt tables over the connection that SetProperties stores. Load
' fills the list from Equip. Add and AddNew mark the list dirty, and AddNew fetches a new counter
' through InitCounter. Update writes only the row at Bookmark, while Save walks every row and
' writes those whose operation state is not None; both copy field values through UpdateAdo.
' LoadAttached and SaveAttached read and rewrite links between equipment counters and a dispatch
' or invoice, and SaveAttached saves a dirty list first. SetProperties must run before any method
' that touches the database, since all of them use the connection it stores.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports ADODB

<Serializable(), ClassInterface(ClassInterfaceType.AutoDual), System.Xml.Serialization.XmlInclude(GetType(EquipmentItem))> _
Public Class Equipment
    Inherits EquipmentBase

    ''' <summary>
    ''' Holds the connection used by every query here; being NonSerialized, it is Nothing after
    ''' deserialization until SetProperties runs again.
    ''' </summary>
    <System.NonSerialized()> Private m_objProperties As RENBEDORProperties = Nothing
    ''' <summary>
    ''' Set by Add, AddNew and SetDirtyFlag and cleared by Load or a successful Update or Save;
    ''' SaveAttached reads it to decide whether to call Save first.
    ''' </summary>
    Private m_IsDirty As Boolean = False

    ' Initialize the object
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The given sequence is handed unchanged to the base constructor.
    ''' </summary>
    Public Sub New(ByVal Equipment As System.Collections.IEnumerable)
        MyBase.New(Equipment)
    End Sub

    ''' <summary>
    ''' Exposes the flag read by SaveAttached.
    ''' </summary>
    Public ReadOnly Property IsDirty As Boolean
        Get
            Return m_IsDirty
        End Get
    End Property

    ''' <summary>
    ''' Within this class only Add, AddNew and this method raise the flag, so a caller that edits
    ''' item properties directly calls this to make SaveAttached save those edits.
    ''' </summary>
    Public Sub SetDirtyFlag()
        m_IsDirty = True
    End Sub

    ''' <summary>
    ''' Selected rows get the given agreement number, while unselected rows are blanked only when
    ''' they currently hold that same number. For example, with "A1": a selected row becomes 'A1',
    ''' an unselected row holding 'A1' becomes '', and an unselected row holding 'A2' is left alone.
    ''' Only the table is changed; the items' SerAgrNo values in memory are not touched.
    ''' </summary>
    Public Overrides Sub SaveServAgr(ByVal szServAgr As String)
        ' Nothing is turned into an empty string so the SQL text can be built; with an empty
        ' value, unselected rows are only matched where SerAgrNo is already blank.
        If szServAgr Is Nothing Then szServAgr = ""

        Dim objEquip As EquipmentItem

        For Each objEquip In m_arrayEquip
            If objEquip.Selected = True Then
                m_objProperties.ConnectionObject.Execute("UPDATE Equip SET SerAgrNo = '" & modADOLib.SQLStr(szServAgr) & "' WHERE [Counter] = '" & objEquip.Counter & "'")
            Else
                m_objProperties.ConnectionObject.Execute("UPDATE Equip SET SerAgrNo = '' WHERE SerAgrNo = '" & modADOLib.SQLStr(szServAgr) & "' and [Counter] = '" & objEquip.Counter & "'")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Asks a Counters object on the shared connection for the next Counter value of the Equip
    ''' table and stores it on the item. If no counter comes back, the item keeps an empty Counter
    ''' and an error box is shown unless QuietMode is set.
    ''' </summary>
    Public Sub InitCounter(ByRef objEquip As EquipmentItem)
        With objEquip
            Dim objCounter As New Counters

            objCounter.SetConnection(m_objProperties.ConnectionObject)

            .Counter = objCounter.GetNextNumber("Equip", "Equip", "Counter")

            objCounter = Nothing

            ' An item with an empty Counter is skipped by the database deletes in Delete and by
            ' the link rows in SaveAttached.
            If .Counter.Length = 0 Then
                If Me.QuietMode = False Then
                    modUtilsBase.ShowMessageBox("Error adding equipment - could not retrieve the next counter", MsgBoxStyle.Critical, _
                            "Error")
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Marks the list dirty so SaveAttached will save the new item.
    ''' </summary>
    Public Overrides Sub Add(ByVal item As Object)
        MyBase.Add(item)
        m_IsDirty = True
    End Sub

    ' Add a row to the equipment
    Protected Overrides Function AddNew(ByVal SetCounter As Boolean) As EquipmentItem
        ' Builds the item through the base class, marks the list dirty and flags the item as Added
        ' so Save inserts it.
        Dim objEquip As EquipmentItem

        objEquip = MyBase.AddNew(SetCounter)

        m_IsDirty = True

        ' Without SetCounter the Counter is blank, and Update or Save would write that blank value
        ' into the Counter column unless a caller sets it first.
        If SetCounter Then
            ' Get the counter to insert with the record
            InitCounter(objEquip)
        Else
            objEquip.Counter = ""
        End If

        ' The Added state makes Save use AddNew on the recordset and stamp the item with the
        ' invoice passed to Save.
        objEquip.OperationState = EquipmentItem.OperationStateEnum.Added

        Return objEquip
    End Function

    ' Sets all the external properties for the module to use
    Public Overrides Sub SetProperties(ByRef objProperties As Object)
        ' The cast fails if the argument is of another type; the custom fields are given the same
        ' connection so they read from the same database.
        m_objProperties = CType(objProperties, RENBEDORProperties)

        Me.CustomFields.SetConnection(m_objProperties.ConnectionObject)
    End Sub 'SetProperties


    ' Get the equipment for the customer location
    Public Overrides Sub Load(ByVal szCustNo As String, ByVal szLocNo As String)
        ' Nothing arguments become empty strings so the SQL text can be built.
        If szCustNo Is Nothing Then szCustNo = ""
        If szLocNo Is Nothing Then szLocNo = ""

        ' The list is cleared first so that loading a location replaces its rows instead of adding
        ' to them.
        Clear()

        Dim objRs As New SolveTia.Recordset

        With objRs
            ' A forward-only, read-only pass is enough because rows are only copied. Ordering by
            ' Counter fixes the list positions that Bookmark later indexes.
            .Open("SELECT * FROM Equip WHERE CustNo = '" & modADOLib.SQLStr(szCustNo) & "' and LocNo = '" & modADOLib.SQLStr(szLocNo) & "' ORDER BY [Counter]", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            While .EOF = False
                ' Add the lookup details
                Dim objEquip As New EquipmentItem

                objEquip.Counter = CType(.Fields.Item("Counter").Value, String)
                objEquip.Mfg = CType(.Fields.Item("Mfg").Value, String)
                objEquip.Model = CType(.Fields.Item("Model").Value, String)
                objEquip.Serial = CType(.Fields.Item("Serial").Value, String)
                ' Each date is turned into a string, normalized by FormatDate and cast back to
                ' Date. A DBNull becomes DateTime.MinValue, which UpdateAdo treats as "no date"
                ' and writes back as DBNull, so an empty date survives a round trip.
                If Not .Fields.Item("Install").Value Is System.DBNull.Value Then
                    objEquip.Install = CType(StringFormatVB.FormatDate(CType(.Fields.Item("Install").Value, String)), Date)
                Else
                    objEquip.Install = DateTime.MinValue
                End If
                If Not .Fields.Item("Warranty").Value Is System.DBNull.Value Then
                    objEquip.Warranty = CType(StringFormatVB.FormatDate(CType(.Fields.Item("Warranty").Value, String)), Date)
                Else
                    objEquip.Warranty = DateTime.MinValue
                End If
                objEquip.SerAgrNo = CType(.Fields.Item("SerAgrNo").Value, String)
                objEquip.EquipLoc = CType(.Fields.Item("EquipLoc").Value, String)
                objEquip.Notes = CType(.Fields.Item("Notes").Value, String)
                objEquip.SortCode = CType(.Fields.Item("SortCode").Value, String)
                objEquip.Source = CType(.Fields.Item("Source").Value, String)
                objEquip.Invoice = CType(.Fields.Item("Invoice").Value, String)
                objEquip.Code = CType(.Fields.Item("Code").Value, String)
                objEquip.EqType = CType(.Fields.Item("EqType").Value, String)
                objEquip.Custom1 = CType(.Fields.Item("Custom1").Value, String)
                objEquip.Custom2 = CType(.Fields.Item("Custom2").Value, String)
                objEquip.Custom3 = CType(.Fields.Item("Custom3").Value, String)
                objEquip.Custom4 = CType(.Fields.Item("Custom4").Value, String)
                objEquip.Custom5 = CType(.Fields.Item("Custom5").Value, String)
                objEquip.Custom6 = CType(.Fields.Item("Custom6").Value, String)
                objEquip.Custom7 = CType(.Fields.Item("Custom7").Value, String)
                objEquip.Custom8 = CType(.Fields.Item("Custom8").Value, String)
                objEquip.ID = CType(.Fields.Item("ID").Value, String)
                ' The master column becomes the item's flag that Update and Save use to enforce a
                ' single master row.
                objEquip.Master = CType(.Fields.Item("master").Value, Boolean)

                ' Rows go straight into the list instead of through Add, so loading does not mark
                ' the list dirty.
                m_arrayEquip.Add(objEquip)

                .MoveNext()
            End While
            .Close()
        End With

        ' The end-of-list flag is cleared only when rows were read; with no rows this line leaves
        ' it as it was.
        If RecCount > 0 Then EOF = False

        ' These become the CustNo and LocNo written by UpdateAdo and the scope of the master reset
        ' in Update and Save.
        Customer = szCustNo
        Me.Location = szLocNo

        Adding = False

        ' Get the custom fields for the customer
        Me.CustomFields.Load()

        ' The freshly read list matches the table, so SaveAttached will not save it again.
        m_IsDirty = False
    End Sub 'Load

    ' Deletes the record
    Public Overrides Sub Delete()
        ' Acts on the item at Bookmark. Its Equip row and its EquipAtt links (whose Count column
        ' holds the equipment counter) are deleted only when it has a counter, since a blank
        ' counter means no row was written. The item is then removed from the list either way.
        If Len(m_arrayEquip.Item(Bookmark).Counter) > 0 Then
            m_objProperties.ConnectionObject.Execute("DELETE FROM Equip WHERE [Counter] = '" & m_arrayEquip.Item(Bookmark).Counter & "'")
            m_objProperties.ConnectionObject.Execute("DELETE FROM EquipAtt WHERE [Count] = '" & m_arrayEquip.Item(Bookmark).Counter & "'")
        End If

        ' Remove it from the array
        Remove()
    End Sub 'Delete

    ''' <summary>
    ''' Replaces the links for a dispatch and/or invoice. Any pending changes are saved first, so
    ''' new items exist in Equip. Next, old links for either value are deleted, then one link row is
    ''' added for each selected item that has a counter. Unselected items still carrying this
    ''' invoice have it cleared in Equip.
    ''' </summary>
    Public Overrides Sub SaveAttached(ByVal szDispatch As String, ByVal szInvoice As String)
        If szDispatch Is Nothing Then szDispatch = ""
        If szInvoice Is Nothing Then szInvoice = ""

        ' Save any updates or changes before attaching to the dispatch, etc.
        If m_IsDirty Then
            ' Passing the invoice to Save stamps it on items that are still in the Added state.
            Save(szInvoice)
        End If

        Dim objRs As New SolveTia.Recordset
        Dim objEquip As EquipmentItem

        ' Deleting by dispatch and by invoice separately drops links that match either value
        ' before they are rebuilt.
        If Len(szDispatch) > 0 Then
            m_objProperties.ConnectionObject.Execute("DELETE FROM EquipAtt WHERE Dispatch = '" & modADOLib.SQLStr(szDispatch) & "'")
        End If

        If Len(szInvoice) > 0 Then
            m_objProperties.ConnectionObject.Execute("DELETE FROM EquipAtt WHERE Invoice = '" & modADOLib.SQLStr(szInvoice) & "'")
        End If

        With objRs
            ' This recordset is opened only to receive new rows through AddNew. For example,
            ' dispatch "D7" with no invoice filters on Dispatch = 'D7' and Invoice = ''.
            .Open("SELECT * FROM EquipAtt WHERE Dispatch = '" & modADOLib.SQLStr(szDispatch) & "' and Invoice = '" & modADOLib.SQLStr(szInvoice) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            For Each objEquip In m_arrayEquip
                If objEquip.Selected = True Then
                    ' When both the dispatch and the invoice are empty, no link row is added.
                    If objEquip.Counter.Length > 0 And (szDispatch.Length > 0 Or szInvoice.Length > 0) Then
                        .AddNew()
                        .Fields("Dispatch").Value = szDispatch
                        .Fields("Invoice").Value = szInvoice
                        .Fields("count").Value = objEquip.Counter
                        .Update()
                    End If

                Else
                    ' The clear only happens when an invoice was given and the item's in-memory
                    ' Invoice equals it. The item's Invoice property itself is left unchanged.
                    If objEquip.Counter.Length > 0 And objEquip.Invoice = szInvoice And Not String.IsNullOrEmpty(szInvoice) Then
                        m_objProperties.ConnectionObject.Execute("UPDATE Equip SET Invoice = '' WHERE [Counter] = '" & objEquip.Counter & "'")
                    End If
                End If

            Next
            .Close()
        End With
    End Sub 'SaveAttached

    ' Update the equipment record
    Public Overrides Sub Update()
        ' Writes only the item at Bookmark. The Adding flag chooses between inserting a row and
        ' editing the existing one. A missing row during an edit shows a message and returns with
        ' the dirty flag unchanged, and errors are reported and swallowed.
        Dim objRs As New SolveTia.Recordset

        Try
            ' This stays False unless this call clears other master rows below.
            UpdateMaster = False

            With objRs
                ' The row is looked up by its counter; when adding, the empty result is simply
                ' used for AddNew.
                .Open("SELECT * FROM Equip WHERE [Counter] = '" & m_arrayEquip.Item(Bookmark).Counter & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                If Adding = True Then
                    .AddNew()
                    .Fields("Counter").Value = m_arrayEquip.Item(Bookmark).Counter
                Else
                    If .EOF Then
                        If Me.QuietMode = False Then
                            modUtilsBase.ShowMessageBox("Equipment could not be updated - the record was not found.", _
                                                        MsgBoxStyle.Critical, "Error")
                        End If

                        .Close()
                        Exit Sub
                    Else
                        .Edit()
                    End If
                End If

                UpdateAdo(objRs)

                .Update()
                .Close()
            End With

            Adding = False

            ' Keeps one master per customer, location and service agreement. In the table, other
            ' rows with the same CustNo, LocNo and SerAgrNo lose Master; in the list, other items
            ' with the same SerAgrNo lose it. For example, with items 0, 1 and 2 holding "S1",
            ' "S1" and "S2" and item 0 as master, item 1 is cleared and item 2 is untouched.
            If m_arrayEquip.Item(Bookmark).master = True Then
                m_objProperties.ConnectionObject.Execute("UPDATE [Equip] SET [Master] = 0 " & "WHERE [CustNo] = '" & modADOLib.SQLStr(Customer) & "' and [LocNo] = '" & modADOLib.SQLStr(Location) & "' and [SerAgrNo] = '" & modADOLib.SQLStr(m_arrayEquip.Item(Bookmark).SerAgrNo) & "' and [Counter] <> '" & m_arrayEquip.Item(Bookmark).Counter & "'")
                Dim itemCount As Integer
                For itemCount = 0 To m_arrayEquip.Count - 1
                    If Not itemCount = Bookmark And m_arrayEquip.Item(itemCount).master = True And m_arrayEquip.Item(Bookmark).SerAgrNo = m_arrayEquip.Item(itemCount).SerAgrNo Then
                        m_arrayEquip.Item(itemCount).master = False
                    End If
                Next itemCount
                UpdateMaster = True

            End If

            m_IsDirty = False
        Catch exc As System.Exception
            If Me.QuietMode = False Then
                modUtilsBase.ShowMessageBox("Equipment record could not be updated.  The error returned was: " & vbNewLine & vbNewLine & exc.Message, MsgBoxStyle.Critical, "Error")
            End If


            ' If the recordset is still open after an error, any pending edit is cancelled before
            ' closing so the half-written row is not kept. The dirty flag stays set because the
            ' success path was not reached.
            If Not (objRs.State = ObjectStateEnum.adStateClosed) Then
                If objRs.EOF = False Then
                    If objRs.EditMode <> EditModeEnum.adEditNone Then
                        objRs.CancelUpdate()
                    End If
                End If
                objRs.Close()
            End If
        End Try

    End Sub 'Update

    ' Save the equipment records
    Public Overrides Function Save(Optional ByVal Invoice As String = "") As Boolean
        ' Returns True only when every changed row was written. The loop moves Bookmark through
        ' the whole list, so the caller's position is not kept. When BatchProcess is set, all
        ' writes share one transaction.
        Dim bReturn As Boolean = False
        Dim objRs As New SolveTia.Recordset

        Try
            If BatchProcess Then
                m_objProperties.ConnectionObject.BeginTrans()
            End If

            MoveFirst()

            Do While EOF = False
                Dim objItem As EquipmentItem = CType(m_arrayEquip.Item(Bookmark), EquipmentItem)

                ' Added items always take the Invoice argument, so a call without one gives them
                ' an empty invoice.
                If objItem.OperationState = EquipmentItem.OperationStateEnum.Added Then
                    objItem.Invoice = Invoice
                End If

                If Not objItem.OperationState = EquipmentItem.OperationStateEnum.None Then
                    ' Load the recordset and add the item
                    With objRs
                        ' The lookup is also filtered by the current customer and location, so an
                        ' added row is inserted under them.
                        .Open("SELECT * FROM Equip WHERE CustNo='" & modADOLib.SQLStr(Customer) & "' AND LocNo='" & modADOLib.SQLStr(Location) & "' and Counter = '" & objItem.Counter & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                        ' Added uses AddNew and Modified uses Edit. Any other non-None state
                        ' reaches UpdateAdo without either call.
                        If objItem.OperationState = EquipmentItem.OperationStateEnum.Added Then
                            .AddNew()
                            .Fields("Counter").Value = objItem.Counter
                        Else
                            If objItem.OperationState = EquipmentItem.OperationStateEnum.Modified Then
                                .Edit()
                            End If
                        End If

                        UpdateAdo(objRs)

                        .Update()
                        .Close()
                    End With

                    ' Resetting the state makes the next Save skip this item until it changes
                    ' again.
                    objItem.OperationState = EquipmentItem.OperationStateEnum.None

                End If

                MoveNext()

            Loop

            Adding = False

            ' Applies the same one-master rule as Update to the item at the position Bookmark
            ' holds after the loop; the Count check keeps an empty list from being indexed.
            If m_arrayEquip.Count > 0 AndAlso m_arrayEquip.Item(Bookmark).master = True Then
                m_objProperties.ConnectionObject.Execute("UPDATE [Equip] SET [Master] = 0 " & "WHERE [CustNo] = '" & modADOLib.SQLStr(Customer) & "' and [LocNo] = '" & modADOLib.SQLStr(Location) & "' and [SerAgrNo] = '" & modADOLib.SQLStr(m_arrayEquip.Item(Bookmark).SerAgrNo) & "' and [Counter] <> '" & m_arrayEquip.Item(Bookmark).Counter & "'")

                Dim itemCount As Integer = 0
                For itemCount = 0 To m_arrayEquip.Count - 1
                    If Not itemCount = Bookmark And m_arrayEquip.Item(itemCount).master = True And m_arrayEquip.Item(Bookmark).SerAgrNo = m_arrayEquip.Item(itemCount).SerAgrNo Then
                        m_arrayEquip.Item(itemCount).master = False
                    End If
                Next itemCount

                UpdateMaster = True
            End If

            ' The commit comes only after all rows and the master reset have been written.
            If BatchProcess Then
                m_objProperties.ConnectionObject.CommitTrans()
            End If
            m_IsDirty = False
            bReturn = True

        Catch exc As System.Exception
            If Me.QuietMode = False Then
                modUtilsBase.ShowMessageBox("Equipment record could not be updated.  The error returned was: " & vbNewLine & vbNewLine & exc.Message, MsgBoxStyle.Critical, "Error")
            End If

            If Not (objRs.State = ObjectStateEnum.adStateClosed) Then
                If objRs.EOF = False Then
                    If objRs.EditMode <> EditModeEnum.adEditNone Then
                        objRs.CancelUpdate()
                    End If
                End If
                objRs.Close()
            End If

            ' Only with BatchProcess are rows already written in this call undone; otherwise they
            ' stay in the table.
            If BatchProcess Then
                m_objProperties.ConnectionObject.RollbackTrans()
            End If
            bReturn = False

        End Try

        Return bReturn
    End Function 'Save

    ''' <summary>
    ''' Marks as Selected each item whose counter appears in EquipAtt for the dispatch, or for the
    ''' invoice when no dispatch is given. With neither value the recordset is never opened and
    ''' nothing is selected. Existing Selected flags are not cleared first.
    ''' </summary>
    Public Overrides Sub LoadAttached(ByVal szDispatch As String, ByVal szInvoice As String)
        If szDispatch Is Nothing Then szDispatch = ""
        If szInvoice Is Nothing Then szInvoice = ""

        Dim objRs As New SolveTia.Recordset

        With objRs
            If Len(szDispatch) > 0 Then
                .Open("SELECT * FROM EquipAtt WHERE Dispatch = '" & modADOLib.SQLStr(szDispatch) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            ElseIf Len(szInvoice) > 0 Then
                .Open("SELECT * FROM EquipAtt WHERE Invoice = '" & modADOLib.SQLStr(szInvoice) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            End If

            If Not (.State = ObjectStateEnum.adStateClosed) Then
                While .EOF = False
                    Dim objEquip As EquipmentItem

                    For Each objEquip In m_arrayEquip
                        ' Each link row is matched by a linear scan of the list; the loop stops at
                        ' the first item with an equal counter.
                        If .Fields("count").Value = objEquip.Counter Then
                            objEquip.Selected = True
                            Exit For
                        End If
                    Next

                    .MoveNext()

                End While

                .Close()
            End If
        End With
    End Sub

    ' Update the recordset with the values from the class
    Private Sub UpdateAdo(ByRef rs As SolveTia.Recordset)
        ' Copies the item at Bookmark into the current row, so the caller must already have called
        ' AddNew or Edit on that row. Counter is not written here; callers set it when inserting.
        With rs
            .Fields("CustNo").Value = Customer
            .Fields("LocNo").Value = Location
            .Fields("Mfg").Value = m_arrayEquip.Item(Bookmark).Mfg
            .Fields("Model").Value = m_arrayEquip.Item(Bookmark).Model
            .Fields("Serial").Value = m_arrayEquip.Item(Bookmark).Serial
            ' Comparing a Date with Nothing tests against DateTime.MinValue, the value Load uses
            ' for a missing date.
            If m_arrayEquip.Item(Bookmark).Install <> Nothing Then
                .Fields("Install").Value = m_arrayEquip.Item(Bookmark).Install
            Else
                .Fields("Install").Value = System.DBNull.Value
            End If
            If m_arrayEquip.Item(Bookmark).Warranty <> Nothing Then
                .Fields("Warranty").Value = m_arrayEquip.Item(Bookmark).Warranty
            Else
                .Fields("Warranty").Value = System.DBNull.Value
            End If
            .Fields("SerAgrNo").Value = m_arrayEquip.Item(Bookmark).SerAgrNo
            .Fields("EquipLoc").Value = m_arrayEquip.Item(Bookmark).EquipLoc
            .Fields("Notes").Value = m_arrayEquip.Item(Bookmark).Notes
            .Fields("SortCode").Value = m_arrayEquip.Item(Bookmark).SortCode
            .Fields("Source").Value = m_arrayEquip.Item(Bookmark).Source
            .Fields("Invoice").Value = m_arrayEquip.Item(Bookmark).Invoice
            .Fields("Code").Value = m_arrayEquip.Item(Bookmark).Code
            .Fields("EqType").Value = m_arrayEquip.Item(Bookmark).EqType
            ' Custom values are cut to the column's defined size, so a longer value never
            ' overflows the column. For example, "ABCDEFGHIJKL" in a 10-character column is stored
            ' as "ABCDEFGHIJ".
            .Fields("Custom1").Value = Microsoft.VisualBasic.Left(CType(m_arrayEquip.Item(Bookmark).Custom1, String), .Fields("Custom1").DefinedSize)
            .Fields("Custom2").Value = Microsoft.VisualBasic.Left(CType(m_arrayEquip.Item(Bookmark).Custom2, String), .Fields("Custom2").DefinedSize)
            .Fields("Custom3").Value = Microsoft.VisualBasic.Left(CType(m_arrayEquip.Item(Bookmark).Custom3, String), .Fields("Custom3").DefinedSize)
            .Fields("Custom4").Value = Microsoft.VisualBasic.Left(CType(m_arrayEquip.Item(Bookmark).Custom4, String), .Fields("Custom4").DefinedSize)
            .Fields("Custom5").Value = Microsoft.VisualBasic.Left(CType(m_arrayEquip.Item(Bookmark).Custom5, String), .Fields("Custom5").DefinedSize)
            .Fields("Custom6").Value = Microsoft.VisualBasic.Left(CType(m_arrayEquip.Item(Bookmark).Custom6, String), .Fields("Custom6").DefinedSize)
            .Fields("Custom7").Value = Microsoft.VisualBasic.Left(CType(m_arrayEquip.Item(Bookmark).Custom7, String), .Fields("Custom7").DefinedSize)
            .Fields("Custom8").Value = Microsoft.VisualBasic.Left(CType(m_arrayEquip.Item(Bookmark).Custom8, String), .Fields("Custom8").DefinedSize)
            .Fields("ID").Value = m_arrayEquip.Item(Bookmark).ID
            ' Converting the Boolean gives -1 for True and 0 for False.
            .Fields("master").Value = CType(m_arrayEquip.Item(Bookmark).master, Integer)
        End With
    End Sub 'UpdateADO

End Class'Equipment
