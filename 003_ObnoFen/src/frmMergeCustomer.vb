' Merges one customer location into another customer or location, and moves the dependent records
' with it. The form is set up through SetProperties and can be pre-filled with
' SetSourceCustomerLocation; the customer boxes fill their location combos on search or
' validation. btnOK_Click checks the selections, then reads every agreement number, sort counter,
' card serial and invoice number that must be renumbered, before any write. It then runs all of
' the updates inside one connection transaction, so any failure rolls the whole merge back. A
' source location other than 00001 that moves to a different customer is deactivated and copied
' rather than moved, and its invoices become read-only instead of being moved.
Imports SolveTia

Public Class frmMergeCustomer
    ''' <summary>
    ''' Shared connection and property holder, set in SetProperties and used by CustomerSearch and
    ''' btnOK_Click, so SetProperties has to run before either of them.
    ''' </summary>
    Private m_Prop As DorteRio = Nothing

    ''' <summary>
    ''' Pre-selects the source customer and location; an empty customer number leaves the form
    ''' untouched. The location combo is filled for that customer before Loc is assigned, so Loc can
    ''' match one of the loaded entries, using the connection the combo gets in SetProperties.
    ''' </summary>
    Public Sub SetSourceCustomerLocation(ByVal Cust As String, ByVal Loc As String)
        If Cust.Length > 0 Then
            tbCustomer.Value = Cust
            cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, Cust)
            cbLocation.Value = Loc
        End If
    End Sub

    ''' <summary>
    ''' Stores the shared properties and gives all four lookup controls the same connection. Both
    ''' customer boxes require a value from their list, which comes from the Customer table, showing
    ''' FullName and keeping CustNo.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As DorteRio)
        m_Prop = Prop
        tbCustomer.RequireListEntry = True
        tbCustomer.SetConnection(Prop.ConnectionObject)
        tbCustomer.SetNameValue("Customer", "FullName", "CustNo")
        tbTargetCustomer.RequireListEntry = True
        tbTargetCustomer.SetConnection(Prop.ConnectionObject)
        tbTargetCustomer.SetNameValue("Customer", "FullName", "CustNo")
        cbLocation.SetConnection(Prop.ConnectionObject)
        cbTargetLocation.SetConnection(Prop.ConnectionObject)
    End Sub

    ''' <summary>
    ''' Opens the customer search for the source box and refills the source location combo without
    ''' the add-new flag.
    ''' </summary>
    Private Sub tbCustomer_DropDown(sender As Object, ByRef ReturnValue As Object, DefaultValue As String) Handles tbCustomer.DropDown
        CustomerSearch(sender, cbLocation, False, DefaultValue)
    End Sub

    ''' <summary>
    ''' Reloads the source locations whenever the customer box is validated, so typing a customer
    ''' has the same effect as picking one through search.
    ''' </summary>
    Private Sub tbCustomer_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbCustomer.Validating
        cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, tbCustomer.Value)
    End Sub

    ''' <summary>
    ''' Target search passes True for AddNew, so the target location combo is filled with the same
    ''' extra flag that btnOK_Click later relies on when it checks for an "Add New" choice.
    ''' </summary>
    Private Sub tbTargetCustomer_DropDown(sender As Object, ByRef ReturnValue As Object, DefaultValue As String) Handles tbTargetCustomer.DropDown
        CustomerSearch(sender, cbTargetLocation, True, DefaultValue)
    End Sub

    ''' <summary>
    ''' Same refill as the source side, but with the fourth argument True, which keeps the target
    ''' combo consistent with what the search path loads.
    ''' </summary>
    Private Sub tbTargetCustomer_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbTargetCustomer.Validating
        cbTargetLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, tbTargetCustomer.Value, , True)
    End Sub
    ''' <summary>
    ''' Shared by both customer boxes: sender is the box that raised DropDown and is used late-bound
    ''' through .Value and .Focus. The chosen customer number is written back into that box. Its
    ''' locations are loaded into LocObj only when something was picked, so a cancelled search
    ''' leaves the combo as it was. Focus then returns to the box.
    ''' </summary>
    Private Sub CustomerSearch(ByVal sender As Object, ByRef LocObj As ctlADOFillCombo, ByVal AddNew As Boolean, ByVal DefaultValue As String)
        Dim S As New SearchSupport
        S.ConnectionObject = m_Prop.ConnectionObject
        S.PropertiesObject = m_Prop
        sender.Value = S.CustomerSearchBox(DefaultValue)
        If Len(sender.Value) > 0 Then LocObj.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, sender.Value, , AddNew)
        sender.Focus()
    End Sub

    ''' <summary>
    ''' Validates the four selections, refuses merges that would break location 00001 or merge a
    ''' location into itself, and blocks sources with memorized transactions. It then precomputes
    ''' every renumbering and applies all changes in one transaction.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Len(tbCustomer.Value) = 0 Then
            ShowMessageBox("You must select a customer to merge", MsgBoxStyle.Critical, "Error")
            Return
        End If
        If Len(tbTargetCustomer.Value) = 0 Then
            ShowMessageBox("You must select a target customer", MsgBoxStyle.Critical, "Error")
            Return
        End If
        If Len(cbLocation.Value) = 0 Then
            ShowMessageBox("You must select a location", MsgBoxStyle.Critical, "Error")
            Return
        End If
        If Len(cbTargetLocation.Value) = 0 Then
            ShowMessageBox("You must select a target location", MsgBoxStyle.Critical, "Error")
            Return
        End If
        ' Location 00001 can only be merged away when it is the customer's sole location, judged
        ' by how many entries the source combo holds.
        If cbLocation.Value = "00001" And cbLocation.NameValueCount > 1 Then
            ShowMessageBox("You can't merge from location 00001 if the customer has more than 1 location.", MsgBoxStyle.Critical, "Error")
            Return
        End If
        ' Because of this check, any merge from 00001 always goes to a different customer, which
        ' the credit-card and invoice move further down relies on.
        If tbCustomer.Value = tbTargetCustomer.Value And cbLocation.Value = "00001" Then
            ShowMessageBox("You can't merge location 00001 to the same customer.", MsgBoxStyle.Critical, "Error")
            Return
        End If
        If tbCustomer.Value = tbTargetCustomer.Value And cbLocation.Value = cbTargetLocation.Value Then
            ShowMessageBox("You can't merge the customer/location to itself.", MsgBoxStyle.Critical, "Error")
            Return
        End If
        Dim M As New MemorizedTransaction
        With M
            .SetConnectionObject(m_Prop.ConnectionObject)
            ' For 00001 the memorized-transaction check covers the whole customer; for any other
            ' location it covers just that customer and location pair.
            If cbLocation.Value = "00001" Then
                If .TransactionsExist(tbCustomer.Value) Then
                    ShowMessageBox("This customer has memorized transactions and cannot be merged.", MsgBoxStyle.Critical, "Error")
                    Return
                End If
            Else
                If .TransactionsExist(tbCustomer.Value, cbLocation.Value) Then
                    ShowMessageBox("This customer/location has memorized transactions and cannot be merged.", MsgBoxStyle.Critical, "Error")
                    Return
                End If
            End If
        End With
        ' IsDeactivate is True only when the source location is not 00001 and the customers
        ' differ. In that case the source location is kept but marked inactive, its invoices are
        ' made read-only, and the rest of its records move to the target.
        Dim IsDeactivate As Boolean = False
        If cbLocation.Value <> "00001" And tbCustomer.Value <> tbTargetCustomer.Value Then
            Dim SalesCheck As New Recordset
            Dim HasInvoice As Boolean = False
            ' Looks for one posted invoice: not on hold and not a quote. This is the same filter
            ' as the later read-only update, so the warning appears only when that update will
            ' change something.
            SalesCheck.Open("SELECT TOP 1 * FROM Sales WHERE Hold = 0 and InvType <> 'Quote' and CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If SalesCheck.EOF = False Then HasInvoice = True
            SalesCheck.Close()
            If HasInvoice Then
                Dim Msg As String = "Merging this location will set all Sales Invoices to read-only status.  You will not be able to edit or delete any invoices associated to this location after merging. Please be sure you have no outstanding invoices for this location.  Do you wish to proceed?"
                ' Cancelling returns before anything is written, so declining the warning leaves
                ' the data unchanged.
                If MsgBox(Msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Warning") = MsgBoxResult.Cancel Then Return
            End If
            IsDeactivate = True
        End If
        Dim R As New Recordset
        ' Works out the new agreement numbers. The target's agreements are read in descending
        ' order, and non-numeric numbers are skipped until the first numeric one. That value plus
        ' one is the first new number. For example, a highest numeric "00012" makes the source's
        ' agreements become "00013", "00014", and so on; a target with no numeric agreement starts
        ' at "00001".
        Dim StartSection As String = "00001"
        Dim AgrList As New List(Of DictionaryEntry)
        Dim InvList As New List(Of DictionaryEntry)
        R.Open("SELECT AgrmtNo FROM ServAgr WHERE CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' and LocNo = '" & SQLStr(cbTargetLocation.Value) & "' ORDER BY AgrmtNo DESC", m_Prop.ConnectionObject, , , -1)
        If R.EOF = False Then
            Do Until R.EOF OrElse IsNumeric(R.Fields("AgrmtNo").Value())
                R.MoveNext()
            Loop
            If R.EOF = False Then StartSection = Format$(Val(R.Fields("AgrmtNo").Value()) + 1, "00000")
        End If
        R.Close()
        ' Pairs each source agreement number (Key) with its new number (Value), in ascending
        ' source order. The updates in the transaction use these pairs later.
        R.Open("SELECT AgrmtNo FROM ServAgr WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' ORDER BY AgrmtNo", m_Prop.ConnectionObject, , , -1)
        Do While R.EOF = False
            AgrList.Add(New DictionaryEntry(R.Fields("AgrmtNo").Value(), StartSection))
            StartSection = Format$(Val(StartSection) + 1, "00000")
            R.MoveNext()
        Loop
        R.Close()
        ' Sort counters use the same scheme with two digits. If the target's highest counter is
        ' "07", the source counters become "08", "09", and so on; a target with no rows starts at
        ' "01".
        Dim StartLoc As String = "01"
        Dim LocList As New List(Of DictionaryEntry)
        R.Open("SELECT [Counter] FROM CustSort WHERE CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' and LocNo = '" & SQLStr(cbTargetLocation.Value) & "' ORDER BY [Counter] DESC", m_Prop.ConnectionObject, , , -1)
        If R.EOF = False Then StartLoc = Format$(Val(R.Fields("Counter").Value()) + 1, "00")
        R.Close()
        R.Open("SELECT [Counter] FROM CustSort WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' ORDER BY [Counter]", m_Prop.ConnectionObject, , , -1)
        Do While R.EOF = False
            LocList.Add(New DictionaryEntry(R.Fields("Counter").Value(), StartLoc))
            StartLoc = Format$(Val(StartLoc) + 1, "00")
            R.MoveNext()
        Loop
        R.Close()
        ' "Add New" in the target combo asks for a fresh location number. It is the target
        ' customer's highest LocNo plus one, e.g. "00003" gives "00004". Otherwise the chosen
        ' location is used as is. Later code tells the two cases apart by comparing TargetLoc with
        ' the combo value.
        Dim TargetLoc As String = ""
        If cbTargetLocation.Value = "Add New" Then
            R.Open("SELECT TOP 1 LocNo FROM Location WHERE CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' ORDER BY LocNo DESC", m_Prop.ConnectionObject, , , -1)
            TargetLoc = Format$(Val(R.Fields("LocNo").Value()) + 1, "00000")
            R.Close()
        Else
            TargetLoc = cbTargetLocation.Value
        End If
        Dim StartSerial As String = ""
        Dim CredCardList As New List(Of DictionaryEntry)
        ' Card serials are renumbered only when the customer changes. New serials continue from
        ' the target's highest, or start at "00001" if it has none. For the same customer the list
        ' stays empty.
        If tbCustomer.Value <> tbTargetCustomer.Value Then
            R.Open("SELECT [Serial] FROM CredCard WHERE CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' ORDER BY Serial DESC", m_Prop.ConnectionObject, , , -1)
            If R.EOF Then
                StartSerial = "00001"
            Else
                StartSerial = Format$(Val(R.Fields("Serial").Value()) + 1, "00000")
            End If
            R.Close()
            R.Open("SELECT [Serial] FROM CredCard WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' ORDER BY Serial", m_Prop.ConnectionObject, , , -1)
            Do While R.EOF = False
                CredCardList.Add(New DictionaryEntry(R.Fields("Serial").Value(), StartSerial))
                R.MoveNext()
                StartSerial = Format$(Val(StartSerial) + 1, "00000")
            Loop
            R.Close()
        End If
        ' Each source invoice number starts out mapped to itself.
        R.Open("SELECT Invoice FROM Receivab WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' ORDER BY Invoice", m_Prop.ConnectionObject, , , -1)
        Do While R.EOF = False
            InvList.Add(New DictionaryEntry(R.Fields("Invoice").Value(), R.Fields("Invoice").Value()))
            R.MoveNext()
        Loop
        R.Close()
        ' Any source invoice number that the target customer already uses gets "2" appended, e.g.
        ' "1005" becomes "10052", so the moved receivables do not collide with the target's own.
        R.Open("SELECT Invoice FROM Receivab WHERE CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' ORDER BY Invoice", m_Prop.ConnectionObject, , , -1)
        Do While R.EOF = False
            For J As Integer = 0 To InvList.Count - 1
                If R.Fields("Invoice").Value() = InvList(J).Key Then InvList(J) = New DictionaryEntry(InvList(J).Key, InvList(J).Key & "2")
            Next
            R.MoveNext()
        Loop
        R.Close()
        ' The outer Try only reports a failure to start the transaction. The inner Try rolls back
        ' whatever ran before the error, so the merge is applied completely or not at all.
        Try
            m_Prop.ConnectionObject.BeginTrans()
            Try
                ' These records are tied only to the customer, so they move only when location
                ' 00001 is merged. Jobs with an empty Location count as customer-level jobs here.
                If cbLocation.Value = "00001" Then
                    m_Prop.ConnectionObject.Execute("UPDATE Collectn SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE EmailInv SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE FinLedger SET CheckTieCustNo = '" & SQLStr(tbTargetCustomer.Value) & "' WHERE CheckTieCustNo = '" & SQLStr(tbCustomer.Value) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE Jobs SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and Location = ''")
                End If
                ' History ledger entries and jobs for the chosen source location always move to
                ' the target customer and location.
                m_Prop.ConnectionObject.Execute("UPDATE HistLed SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "'")
                m_Prop.ConnectionObject.Execute("UPDATE Jobs SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', Location = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and Location = '" & SQLStr(cbLocation.Value) & "'")
                ' True only when "Add New" was chosen, because otherwise TargetLoc equals the
                ' combo value.
                If TargetLoc <> cbTargetLocation.Value Then
                    ' A new target location is made by renaming the source Location row when the
                    ' source goes away. When it is deactivated, the source row is flagged inactive
                    ' and copied field by field into a new row under the target keys.
                    If IsDeactivate = False Then
                        m_Prop.ConnectionObject.Execute("UPDATE Location SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "'")
                    Else
                        R.Open("SELECT * FROM Location WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        R.Edit()
                        R.Fields("LocationInactive").Value = -1
                        R.Update()

                        Dim R2 As New Recordset
                        ' This query is used only to open an updatable recordset on the Location
                        ' table for AddNew; the copy then overwrites the key fields and clears the
                        ' inactive flag.
                        R2.Open("SELECT * FROM Location WHERE CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' and LocNo = '" & SQLStr(TargetLoc) & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        R2.AddNew()
                        For I As Integer = 0 To R.Fields.Count - 1
                            R2.Fields(I).Value() = R.Fields(I).Value()
                        Next
                        R2.Fields("CustNo").Value = tbTargetCustomer.Value
                        R2.Fields("LocNo").Value = TargetLoc
                        R2.Fields("LocationInactive").Value = 0
                        R2.Update()
                        R.Close()

                        R2.Close()
                    End If
                Else
                    ' Merging into an existing location: the source row is deleted, or flagged
                    ' inactive when deactivating. Its notes are read first so they can be appended
                    ' to the target location under a "Merged notes" heading.
                    R.Open("Select [Notes], LocationInactive FROM Location WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Dim Notes As String = R.Fields("Notes").Value()
                    If IsDeactivate = False Then
                        R.Delete()
                    Else
                        R.Edit()
                        R.Fields("LocationInactive").Value = -1
                        R.Update()
                    End If
                    R.Close()
                    If Notes.Length > 0 Then
                        R.Open("Select [Notes] FROM Location WHERE CustNo = '" & SQLStr(tbTargetCustomer.Value) & "' and LocNo = '" & SQLStr(TargetLoc) & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        R.Edit()
                        R.Fields("Notes").Value &= vbCrLf & vbCrLf & "Merged notes" & vbCrLf & Notes
                        R.Update()
                        R.Close()
                    End If
                End If
                m_Prop.ConnectionObject.Execute("UPDATE PO SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "'")
                m_Prop.ConnectionObject.Execute("UPDATE WebLog SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "'")
                ' When deactivating, attachments tied to an invoice stay with the source, next to
                ' the invoices that become read-only; agreement attachments move with the
                ' agreement loop below.
                If IsDeactivate = False Then
                    m_Prop.ConnectionObject.Execute("UPDATE DocAttach SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = ''")
                Else
                    m_Prop.ConnectionObject.Execute("UPDATE DocAttach SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '' and Invoice = ''")
                End If
                m_Prop.ConnectionObject.Execute("UPDATE CallerIDAlt SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "'")
                ' The BillLoc update runs before the CustNo and LocNo update, because its WHERE
                ' clause still needs the source customer number that the second statement
                ' replaces. Only invoices without an agreement are handled here; agreement
                ' invoices are handled in the loop.
                If IsDeactivate = False Then
                    m_Prop.ConnectionObject.Execute("UPDATE Sales SET BillLoc = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and BillLoc = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = ''")
                    m_Prop.ConnectionObject.Execute("UPDATE Sales SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = ''")
                Else
                    ' Instead of moving them, posted invoices (not on hold, not quotes) of the
                    ' deactivated location are locked as read-only, matching the earlier warning.
                    m_Prop.ConnectionObject.Execute("UPDATE Sales SET [ReadOnly] = -1 WHERE Hold = 0 and InvType <> 'Quote' and CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = ''")
                End If
                ' History, dispatch and equipment rows without an agreement move here. Dispatch
                ' and equipment store the agreement number in ServAgrNum and SerAgrNo.
                m_Prop.ConnectionObject.Execute("UPDATE History SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = ''")
                m_Prop.ConnectionObject.Execute("UPDATE Dispatch SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and ServAgrNum = ''")
                m_Prop.ConnectionObject.Execute("UPDATE Equip SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and SerAgrNo = ''")
                ' For each source agreement, every related table is moved to the target customer
                ' and location and given the agreement's new number. Each WHERE clause matches the
                ' old source keys, so each row is changed once.
                For Each D As DictionaryEntry In AgrList
                    m_Prop.ConnectionObject.Execute("UPDATE ServAgr SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE SAUseBal SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE AgrParts SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE AgrSched SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE AgrTools SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE AgrTask SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE AgrEstimate SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE AgrInvoice SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    ' Mirrors the non-agreement Sales handling, and BillLoc again goes first.
                    ' Receivab is matched on the source CustNo here, which still holds because the
                    ' invoice loop that moves receivables runs after this loop.
                    If IsDeactivate = False Then
                        m_Prop.ConnectionObject.Execute("UPDATE Sales SET BillLoc = '" & SQLStr(TargetLoc) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and BillLoc = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                        m_Prop.ConnectionObject.Execute("UPDATE Sales SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                        m_Prop.ConnectionObject.Execute("UPDATE Receivab SET [AgrmtNo] = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    Else
                        ' A deactivated location keeps its invoices, locked read-only, and its
                        ' receivables lose the agreement link, since the agreement itself moves to
                        ' the target.
                        m_Prop.ConnectionObject.Execute("UPDATE Sales SET [ReadOnly] = -1 WHERE Hold = 0 and InvType <> 'Quote' and CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                        m_Prop.ConnectionObject.Execute("UPDATE Receivab SET [AgrmtNo] = '' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    End If
                    m_Prop.ConnectionObject.Execute("UPDATE History SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE Dispatch SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', ServAgrNum = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and ServAgrNum = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE Equip SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', SerAgrNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and SerAgrNo = '" & SQLStr(D.Key) & "'")
                    m_Prop.ConnectionObject.Execute("UPDATE DocAttach SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', AgrmtNo = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and AgrmtNo = '" & SQLStr(D.Key) & "'")
                Next
                ' Moves the sort rows and applies the new counters computed before the
                ' transaction.
                For Each D As DictionaryEntry In LocList
                    m_Prop.ConnectionObject.Execute("UPDATE CustSort SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', LocNo = '" & SQLStr(TargetLoc) & "', Counter = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and LocNo = '" & SQLStr(cbLocation.Value) & "' and Counter = '" & SQLStr(D.Key) & "'")
                Next
                ' Card and receivable moves happen only for a 00001 merge. Since such a merge is
                ' never deactivating and always changes customer, CredCardList and InvList are
                ' filled whenever this block runs.
                If IsDeactivate = False Then
                    If cbLocation.Value = "00001" Then
                        If CredCardList.Count > 0 Then
                            ' Goes through the card list from last to first, moving each card to
                            ' the target with its new serial and repointing ledger entries that
                            ' use the old serial.
                            For I As Integer = CredCardList.Count - 1 To 0 Step -1
                                Dim D As DictionaryEntry = CredCardList(I)
                                m_Prop.ConnectionObject.Execute("UPDATE CredCard SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', [Serial] = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and [Serial] = '" & SQLStr(D.Key) & "'")
                                m_Prop.ConnectionObject.Execute("UPDATE RecLed SET [CrSerial] = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and [CrSerial] = '" & SQLStr(D.Key) & "'")
                            Next
                        End If
                        ' Moves every receivable and its ledger entries to the target customer,
                        ' using the renamed invoice number wherever the target already had that
                        ' number.
                        For Each D As DictionaryEntry In InvList
                            m_Prop.ConnectionObject.Execute("UPDATE Receivab SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', Invoice = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and Invoice = '" & SQLStr(D.Key) & "'")
                            m_Prop.ConnectionObject.Execute("UPDATE RecLed SET CustNo = '" & SQLStr(tbTargetCustomer.Value) & "', Invoice = '" & SQLStr(D.Value()) & "' WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "' and Invoice = '" & SQLStr(D.Key) & "'")
                        Next
                    End If
                End If
                ' When a whole customer is merged into another, both AcctKey values are read. The
                ' reminder appears only if both are non-empty, before the transaction is
                ' committed.
                If tbCustomer.Value <> tbTargetCustomer.Value And IsDeactivate = False Then
                    R.Open("SELECT AcctKey FROM Customer WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "'", m_Prop.ConnectionObject, , , -1)
                    Dim SourceAcctKey As String = R.Fields("AcctKey").Value()
                    R.Close()
                    R.Open("SELECT AcctKey FROM Customer WHERE CustNo = '" & SQLStr(tbTargetCustomer.Value) & "'", m_Prop.ConnectionObject, , , -1)
                    Dim TargetAcctKey As String = R.Fields("AcctKey").Value()
                    R.Close()
                    If SourceAcctKey.Length > 0 And TargetAcctKey.Length > 0 Then ShowMessageBox("Make sure you merge customer '" & SourceAcctKey & "' into customer '" & TargetAcctKey & "' in your accounting system.", MsgBoxStyle.Information, "OK")
                End If
                ' The source customer record is deleted only when it has no Location rows left,
                ' which happens after its last location was renamed or deleted above. A
                ' deactivated location keeps its row, so its customer stays.
                If tbCustomer.Value <> tbTargetCustomer.Value Then
                    R.Open("SELECT CustNo FROM Location WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "'", m_Prop.ConnectionObject, , , -1)
                    If R.EOF Then m_Prop.ConnectionObject.Execute("DELETE FROM Customer WHERE CustNo = '" & SQLStr(tbCustomer.Value) & "'")
                    R.Close()
                End If
                ' The stored customer property is compared and updated only after the commit
                ' succeeds.
                m_Prop.ConnectionObject.CommitTrans()
                If m_Prop.Value(DorteRioBase.eProperties.propAHSCustomer) = tbCustomer.Value Then
                    m_Prop.ValueBool(DorteRioBase.eProperties.propAHSCustomer) = tbTargetCustomer.Value()
                End If
                ' Records the merge as a general message. It logs the target location actually
                ' used, which is the new number when "Add New" was chosen.
                Dim L As New IntegrationLog
                L.SetConnection(m_Prop.ConnectionObject)
                L.Source = IIntegrationLog.LogSource.SourceGeneralMessage
                L.Verbose = True
                L.Log("Merged '" & tbCustomer.Value & ":" & cbLocation.Value & "' with '" & tbTargetCustomer.Value & ":" & TargetLoc & "'", False)
                ShowMessageBox("Merge is complete!", MsgBoxStyle.Information, "OK")
                Me.Close()
            Catch ex As Exception
                ' Undoes every statement run since BeginTrans, then shows the error; the form
                ' stays open so the user can retry.
                m_Prop.ConnectionObject.RollbackTrans()
                ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error merging")
            End Try
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error starting transaction")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the help topic for this form.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp("Merge Customer")
    End Sub
End Class
