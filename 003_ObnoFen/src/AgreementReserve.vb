' Creates and maintains the memorized journal entry that holds an agreement's reserve.
' OpenDocumentByAgreement sets the agreement key and reads MemTransID from ServAgr. Create relies
' on that key to build the entry and then writes the new ID back to ServAgr. Edit, UpdateBalance,
' UpdateDocument and SetInactive work on m_Trans, first loading it by MemTransID through
' OpenDocument when nothing is loaded. Errors are reported through ErrorCode and ErrorDescription,
' which Fail sets together.
Imports ADODB

''' <summary>
''' An agreement's reserve (deferred revenue): a memorized journal entry that each month moves the
''' month's share of the contract from the reserve account into income, until the contract amount
''' is used up (a declining balance). Its ID is kept on the agreement (ServAgr.MemTransID).
''' </summary>
Public Class AgreementReserve
    Implements IAgreementReserve

    ''' <summary>
    ''' Supplies the connection and the reserve account settings; SetProperties must be called
    ''' before any other member.
    ''' </summary>
    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Nothing until OpenDocument or Create sets it; Clear and Dispose reset it.
    ''' </summary>
    Private m_Trans As MemorizedJournalEntry
    ''' <summary>
    ''' Set only by OpenDocumentByAgreement; Create and its ServAgr update read this key.
    ''' </summary>
    Private m_Customer As String = ""
    Private m_Location As String = ""
    Private m_Agreement As String = ""
    Private m_ErrCode As IAgreementReserve.EnumReserveErrors = IAgreementReserve.EnumReserveErrors.eNone
    Private m_Err As String = ""

    Public Property MemTransID() As String Implements IAgreementReserve.MemTransID
    Public Property CurrentUser() As String = "" Implements IAgreementReserve.CurrentUser

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IAgreementReserve.SetProperties
        m_Prop = Prop
    End Sub

    Public ReadOnly Property ErrorCode() As IAgreementReserve.EnumReserveErrors Implements IAgreementReserve.ErrorCode
        Get
            Return m_ErrCode
        End Get
    End Property

    Public ReadOnly Property ErrorDescription() As String Implements IAgreementReserve.ErrorDescription
        Get
            Return m_Err
        End Get
    End Property

    ''' <summary>
    ''' Sets both error fields and returns False, so a caller can write Return Fail(...).
    ''' </summary>
    Private Function Fail(ByVal Code As IAgreementReserve.EnumReserveErrors, ByVal Message As String) As Boolean
        m_ErrCode = Code
        m_Err = Message
        Return False
    End Function

    ''' <summary>
    ''' Leaves the agreement key alone, so Create still works after Clear.
    ''' </summary>
    Public Sub Clear() Implements IAgreementReserve.Clear
        m_Trans = Nothing
        MemTransID = ""
        m_ErrCode = IAgreementReserve.EnumReserveErrors.eNone
        m_Err = ""
    End Sub

    ''' <summary>
    ''' Opens the reserve of an agreement; eNoReserveRecord when it has none yet.
    ''' </summary>
    Public Function OpenDocumentByAgreement(ByVal CustNo As String, ByVal LocNo As String, ByVal Agreement As String) As Boolean Implements IAgreementReserve.OpenDocumentByAgreement
        ' Clears first so that nothing from an earlier agreement's reserve carries over.
        Clear()
        m_Customer = CustNo
        m_Location = LocNo
        m_Agreement = Agreement
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [MemTransID], [SAInactive] FROM [ServAgr] WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", CustNo, LocNo, Agreement)
        If rs.EOF Then
            rs.Close()
            Return Fail(IAgreementReserve.EnumReserveErrors.eCouldNotOpen, "Could not locate agreement " & Agreement)
        End If
        MemTransID = rs.Fields("MemTransID").Value & ""
        Dim bInactive As Boolean = ObjectToBoolean(rs.Fields("SAInactive").Value)
        rs.Close()
        ' An inactive agreement fails before its reserve is checked, but MemTransID has already
        ' been filled in.
        If bInactive Then Return Fail(IAgreementReserve.EnumReserveErrors.eAgreementInactive, "Agreement " & Agreement & " is inactive.")
        ' No reserve yet: eNoReserveRecord with an empty message, the case in which Create is
        ' used.
        If MemTransID.Length = 0 Then Return Fail(IAgreementReserve.EnumReserveErrors.eNoReserveRecord, "")
        Return OpenDocument()
    End Function

    Public Function OpenDocument() As Boolean Implements IAgreementReserve.OpenDocument
        m_Trans = New MemorizedJournalEntry
        m_Trans.SetConnectionObject(m_Prop.ConnectionObject)
        m_Trans.SetProperties(m_Prop)
        m_Trans.CurrentUser = CurrentUser
        m_Trans.ID = MemTransID
        ' A failed load is also reported as eNoReserveRecord, carrying the entry's own message.
        If Not m_Trans.Load() Then Return Fail(IAgreementReserve.EnumReserveErrors.eNoReserveRecord, m_Trans.ErrorDescription)
        Return True
    End Function

    ''' <summary>
    ''' Creates the reserve of the agreement opened: the contract's monthly share moves from the
    ''' reserve account to income each month from the agreement's start, until the contract amount
    ''' still to earn (from now to its expiration) is used up. Returns the reserve's ID.
    ''' </summary>
    Public Function Create(ByVal DefaultName As String) As String Implements IAgreementReserve.Create
        m_Err = ""
        Try
            ' The agreement is reloaded by the key from OpenDocumentByAgreement, so that call must
            ' come first, even if it ended in eNoReserveRecord.
            Dim objAgr As New Agreement
            objAgr.SetProperties(m_Prop)
            If Not objAgr.Load(m_Customer, m_Location, m_Agreement) Then
                Fail(IAgreementReserve.EnumReserveErrors.eCouldNotOpen, objAgr.ErrorDescription)
                Return ""
            End If
            ' ContractPeriod is counted in years with a minimum of one: a period of 2 gives 24
            ' months, and 0 or less gives 12.
            Dim iMonths As Integer = Math.Max(objAgr.ContractPeriod, 1) * 12
            ' Rounded to cents; for example, 1,200 over 24 months gives 50.00 a month.
            Dim dblMonthly As Double = Math.Round(objAgr.ContractAmount / iMonths, 2)
            ' Renewal is used when set, otherwise OriginalContract, otherwise today; Date.MinValue
            ' means unset. IIf evaluates every branch and returns an Object that is converted back
            ' to Date.
            Dim dtStart As Date = IIf(objAgr.Renewal <> Date.MinValue, objAgr.Renewal, IIf(objAgr.OriginalContract <> Date.MinValue, objAgr.OriginalContract, Now.Date))
            Dim iLeft As Integer = iMonths
            ' DateDiff counts the month boundaries crossed, so 15 March to 1 December gives 9.
            ' With 24 months in the period that leaves iLeft at 9; a past expiration gives 0, and
            ' no expiration leaves the full period.
            If objAgr.Expiration <> Date.MinValue Then iLeft = Math.Min(iMonths, Math.Max(DateDiff(DateInterval.Month, Now.Date, objAgr.Expiration), 0))
            Dim objJournal As New JournalEntry
            objJournal.SetConnection(m_Prop.ConnectionObject)
            objJournal.SetProperties(m_Prop)
            objJournal.CurrentUser = CurrentUser
            ' The journal only serves as the pattern for the memorized entry: one line of
            ' dblMonthly between the reserve account and the reserve income account, tagged with
            ' the agreement's department and job.
            objJournal.AddTransaction()
            objJournal.HeaderTransDate = dtStart
            objJournal.HeaderTransDesc = "Agreement " & m_Agreement & " reserve"
            objJournal.AddJournalDebitCredit(m_Prop.Value(ESCPropertiesBase.eProperties.propAgreementReserveAcct) & "", m_Prop.Value(ESCPropertiesBase.eProperties.propAgreementReserveIncome) & "",
                                             dblMonthly, objAgr.Department, objAgr.Job, "", IJournalEntry.CostTypeEnum.eTypeNone, "Agreement " & m_Agreement, 0)
            m_Trans = New MemorizedJournalEntry
            m_Trans.SetConnectionObject(m_Prop.ConnectionObject)
            m_Trans.SetProperties(m_Prop)
            m_Trans.CurrentUser = CurrentUser
            m_Trans.Type = IJournalEntry.TransTypeEnum.eGeneral
            m_Trans.Memorize("Agreement reserve " & DefaultName, objJournal)
            ' The key values are stored on the entry so that it can be traced back to its
            ' agreement.
            m_Trans("Customer") = m_Customer
            m_Trans("Location") = m_Location
            m_Trans("Agreement") = m_Agreement
            ' Recurs monthly on the start date's day of the month, every month, beginning at
            ' dtStart.
            With m_Trans.RecurObject
                .RecurType = Recur.enumRecurType.Monthly
                .MonthlyRecurType = Recur.enumMonthlyRecurType.SpecificDate
                .MonthlyDate = dtStart.Day
                .MonthlyInterval = 1
                .StartDate = dtStart
                .RecurRange = Recur.RecurRangeType.DecliningBalance
                ' The balance is the monthly amount times the months left, so 50.00 × 9 gives
                ' 450.00; DecliningAmount is the monthly share.
                .Balance = Math.Round(dblMonthly * iLeft, 2)
                .DecliningAmount = dblMonthly
            End With
            m_Trans.Scheduled = True
            m_Trans.Save()
            MemTransID = m_Trans.ID
            ' The ID is linked to ServAgr only after the entry's Save has assigned it.
            ParamExecute(m_Prop.ConnectionObject, "UPDATE [ServAgr] SET [MemTransID] = ? WHERE [CustNo] = ? AND [LocNo] = ? AND [AgrmtNo] = ?", MemTransID, m_Customer, m_Location, m_Agreement)
            Return MemTransID
        Catch ex As Exception
            Fail(IAgreementReserve.EnumReserveErrors.eGeneralError, ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Shows the reserve's memorized entry to change its schedule or amounts; saved on OK.
    ''' </summary>
    Public Function Edit() As Boolean Implements IAgreementReserve.Edit
        ' If nothing is loaded, the entry is loaded by MemTransID; a failed load returns False
        ' without showing the form.
        If m_Trans Is Nothing AndAlso Not OpenDocument() Then Return False
        Dim frm As New frmMemorizeTransEdit
        frm.MemorizedTransaction = m_Trans
        frm.EnableAgreementReserve()
        ' The form is disposed before saving; only OK leads to Save, and any other result returns
        ' False.
        Dim bOK As Boolean = frm.ShowDialog() = DialogResult.OK
        frm.Dispose()
        If bOK Then Return Save()
        Return False
    End Function

    ''' <summary>
    ''' The balance still to earn is the reserve's posted entries taken from what was set aside.
    ''' </summary>
    Public Function UpdateBalance() As Boolean Implements IAgreementReserve.UpdateBalance
        If m_Trans Is Nothing AndAlso Not OpenDocument() Then Return False
        ' The balance comes from ReserveBalance for this entry's ID. A balance at or below zero
        ' marks the entry inactive, and a positive one makes it active again.
        Dim dblBalance As Decimal = SolveTia.SQLControllers.AgreementReserveController.ReserveBalance(MemTransID)
        m_Trans.RecurObject.Balance = dblBalance
        m_Trans.Inactive = dblBalance <= 0
        Return Save()
    End Function

    Public Function UpdateDocument(ByVal JobID As String, ByVal JobClassID As String, ByVal DeptID As String) As Boolean Implements IAgreementReserve.UpdateDocument
        If m_Trans Is Nothing AndAlso Not OpenDocument() Then Return False
        ' Every line of the entry gets the same job, job class and department.
        For i As Integer = 0 To m_Trans.ItemCount - 1
            m_Trans(i, "JobID") = JobID
            m_Trans(i, "JobClassID") = JobClassID
            m_Trans(i, "DeptID") = DeptID
        Next
        Return Save()
    End Function

    Public Function Save() As Boolean Implements IAgreementReserve.Save
        Try
            ' An exception from the entry's Save is reported as eGeneralError.
            m_Trans.Save()
            Return True
        Catch ex As Exception
            Return Fail(IAgreementReserve.EnumReserveErrors.eGeneralError, ex.Message)
        End Try
    End Function

    Public Sub SetInactive() Implements IAgreementReserve.SetInactive
        If m_Trans Is Nothing AndAlso Not OpenDocument() Then Return
        m_Trans.Inactive = True
        ' The result is ignored; a failure shows only in ErrorCode and ErrorDescription.
        Save()
    End Sub

    ''' <summary>
    ''' Deletes the reserve and unlinks it from its agreement.
    ''' </summary>
    Public Sub Remove() Implements IAgreementReserve.Remove
        ' Without an ID there is nothing to remove.
        If MemTransID.Length = 0 Then Return
        ParamExecute(m_Prop.ConnectionObject, "DELETE FROM [MemorizeTrans] WHERE [TransID] = ?", MemTransID)
        ' Every ServAgr row that points to this entry is unlinked, not only the row of the
        ' agreement that was opened.
        ParamExecute(m_Prop.ConnectionObject, "UPDATE [ServAgr] SET [MemTransID] = '' WHERE [MemTransID] = ?", MemTransID)
        Clear()
    End Sub

    Public Sub Dispose() Implements IAgreementReserve.Dispose
        ' Disposes the loaded entry if there is one.
        If m_Trans IsNot Nothing Then m_Trans.Dispose()
        m_Trans = Nothing
    End Sub
End Class
