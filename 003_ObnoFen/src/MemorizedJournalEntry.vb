' Stores a journal entry in the base class's keyed item storage and rebuilds a new journal entry
' from that storage. Memorize copies the header fields and each line's fields from a supplied or
' already held IJournalEntry into Item entries. Reading JournalEntryObject while nothing is held
' calls LoadJournalEntryObject, which creates a JournalEntry, gives it the connection, properties
' and user, and writes the stored fields back under the same key names. TransactionDate,
' CurrentUser and SetProperties must therefore be set before that first read. For accounts-payable
' lines with a header term, due and discount values are computed from the terms.
#Region "Imports"
Imports TorroNix

#End Region

Public Class MemorizedJournalEntry
    Inherits MemorizedTransaction

#Region "Private Data"

    ''' <summary>
    ''' The held entry; while it is Nothing, the getter builds one from the memorized data, and once
    ''' set or built it is returned unchanged.
    ''' </summary>
    Private m_objJournalEntry As IJournalEntry = Nothing
    ''' <summary>
    ''' Becomes the built header's date and also drives its period and, for journal-source entries,
    ''' the description suffix.
    ''' </summary>
    Private m_TransDate As Date
    Private m_szUser As String = ""
    ''' <summary>
    ''' Stays Nothing until SetProperties is called; it is handed to the built entry as is.
    ''' </summary>
    Private m_Properties As ESCProperties
#End Region

#Region " Public Properties"
    ''' <summary>
    ''' Gets/Sets the JournalEntry object, must be set before calling CreateTransactions 
    ''' </summary>
    Public Property JournalEntryObject() As IJournalEntry
        Get
            ' The build happens only here, so assigning Nothing through the setter makes the next
            ' read rebuild from stored data.
            If m_objJournalEntry Is Nothing Then
                LoadJournalEntryObject()
            End If
            Return m_objJournalEntry
        End Get
        Set(ByVal value As IJournalEntry)
            m_objJournalEntry = value
        End Set
    End Property

    ''' <summary>
    ''' Memorizes a JournalEntry object. Must be set before calling CreateTransactions 
    ''' </summary>
    Public Overloads Sub Memorize(ByVal szName As String, Optional ByVal objJournalEntry As IJournalEntry = Nothing)
        Dim i As Integer

        ' A supplied entry replaces the held one; with neither, the method returns before
        ' TransactionName or any item is written.
        If objJournalEntry IsNot Nothing Then
            m_objJournalEntry = objJournalEntry
        End If
        If m_objJournalEntry Is Nothing Then
            Return
        End If
        With m_objJournalEntry
            ' The key names used here are the ones LoadJournalEntryObject reads back, so renaming
            ' one on only one side loses that field.
            TransactionName = szName
            Me.Item("Source") = .Source
            Me.Item("Active") = .HeaderActive
            Me.Item("CheckTieCustNo") = .HeaderCheckTieCustNo
            Me.Item("CheckTieEmpNo") = .HeaderCheckTieEmpNo
            Me.Item("CheckTieType") = .HeaderCheckTieType
            Me.Item("CheckTieVendorNo") = .HeaderCheckTieVendorNo
            Me.Item("Contact") = .HeaderContact
            Me.Item("Reference") = .HeaderReference
            Me.Item("TermID") = .HeaderTermID
            Me.Item("TransDesc") = .HeaderTransDesc
            Me.Item("TransType") = .HeaderTransType
            Me.Item("VoidDesc") = .HeaderVoidDesc
            Me.Item("Voided") = .HeaderVoided

            ' Line i of the entry is stored under index i, and an entry with zero lines stores
            ' header data only.
            For i = 0 To .LineCount - 1
                Me.Item(i, "AccountID") = .Item(IJournalEntry.JournalFieldsEnum.eAccountID, i)
                Me.Item(i, "AccrualType") = .Item(IJournalEntry.JournalFieldsEnum.eAccrualType, i)
                Me.Item(i, "AccrualVendor") = .Item(IJournalEntry.JournalFieldsEnum.eAccrualVendor, i)
                Me.Item(i, "Amount") = .Item(IJournalEntry.JournalFieldsEnum.eAmount, i)
                Me.Item(i, "CostType") = .Item(IJournalEntry.JournalFieldsEnum.eCostType, i)
                Me.Item(i, "DeptID") = .Item(IJournalEntry.JournalFieldsEnum.eDeptID, i)
                Me.Item(i, "DisableAccrual") = .Item(IJournalEntry.JournalFieldsEnum.eDisableAccrual, i)
                Me.Item(i, "DocAddress") = .Item(IJournalEntry.JournalFieldsEnum.eDocAddress, i)
                Me.Item(i, "ItemID") = .Item(IJournalEntry.JournalFieldsEnum.eItemID, i)
                Me.Item(i, "JobID") = .Item(IJournalEntry.JournalFieldsEnum.eJobID, i)
                Me.Item(i, "JobClassID") = .Item(IJournalEntry.JournalFieldsEnum.eJobClassID, i)
                Me.Item(i, "Memo") = .Item(IJournalEntry.JournalFieldsEnum.eMemo, i)
                Me.Item(i, "Units") = .Item(IJournalEntry.JournalFieldsEnum.eUnits, i)
                Me.Item(i, "RelatedTransID") = .Item(IJournalEntry.JournalFieldsEnum.eRelatedTransID, i)
            Next
        End With
    End Sub
#End Region

#Region "Private "
    ''' <summary>
    ''' Load/Create the JournalEntry object before posting.
    ''' </summary>
    Private Sub LoadJournalEntryObject()
        ' The getter calls this only when nothing is held, so in that path a fresh JournalEntry is
        ' always created.
        If m_objJournalEntry Is Nothing Then
            m_objJournalEntry = New JournalEntry
        End If
        With m_objJournalEntry
            'create the general information
            .SetConnection(m_objConn)
            .SetProperties(m_Properties)
            .CurrentUser = m_szUser

            'Add Header
            .AddTransaction()
            .HeaderTransDate = m_TransDate
            ' If TransactionDate was never set, this uses the default Date value for both the date
            ' and the period lookup.
            .HeaderPeriodID = .PeriodFromDate(m_TransDate)

            ' An empty stored Source falls back to the journal source, which also triggers the
            ' description rewrite below.
            If Len(Me.Item("Source")) > 0 Then
                .Source = Me.Item("Source")
            Else
                .Source = ILedger.GLSourceEnum.eSourceJournal
            End If
            ' Flag and type fields pass through HeaderBool and HeaderInt, while the other header
            ' fields are assigned the stored values directly.
            .HeaderActive = HeaderBool("Active")
            .HeaderCheckTieCustNo = Me.Item("CheckTieCustNo")
            .HeaderCheckTieEmpNo = Me.Item("CheckTieEmpNo")
            .HeaderCheckTieType = HeaderInt("CheckTieType")
            .HeaderCheckTieVendorNo = Me.Item("CheckTieVendorNo")
            .HeaderContact = Me.Item("Contact")
            .HeaderReference = Me.Item("Reference")
            .HeaderTermID = Me.Item("TermID")
            .HeaderTransDesc = Me.Item("TransDesc")
            .HeaderTransType = HeaderInt("TransType")
            .HeaderVoidDesc = Me.Item("VoidDesc")
            .HeaderVoided = HeaderBool("Voided")

            'GL Source Journal
            If .Source = ILedger.GLSourceEnum.eSourceJournal Then
                ' Overwrites the restored description with the name cut short enough that name,
                ' space and date total at most 60 characters. For example, a 10-character short
                ' date gives an 11-character suffix, so the first 49 characters of the name are
                ' kept.
                .HeaderTransDesc = Mid(TransactionName, 1, 60 - Len(" " & m_TransDate.ToShortDateString)) & " " & m_TransDate.ToShortDateString
            End If

            ' Each stored line gets a fresh index from AddLine, so values are read by i and
            ' written by Detail, which need not match.
            For i As Integer = 0 To ItemCount - 1
                Dim Detail As Integer
                Detail = .AddLine()
                .Item(IJournalEntry.JournalFieldsEnum.eAccountID, Detail) = Me.Item(i, "AccountID")
                .Item(IJournalEntry.JournalFieldsEnum.eAccrualType, Detail) = Me.Item(i, "AccrualType")
                .Item(IJournalEntry.JournalFieldsEnum.eAccrualVendor, Detail) = Me.Item(i, "AccrualVendor")
                .Item(IJournalEntry.JournalFieldsEnum.eAmount, Detail) = Me.Item(i, "Amount")
                .Item(IJournalEntry.JournalFieldsEnum.eCostType, Detail) = Me.Item(i, "CostType")
                .Item(IJournalEntry.JournalFieldsEnum.eDeptID, Detail) = Me.Item(i, "DeptID")
                .Item(IJournalEntry.JournalFieldsEnum.eDisableAccrual, Detail) = Me.Item(i, "DisableAccrual")
                .Item(IJournalEntry.JournalFieldsEnum.eDocAddress, Detail) = Me.Item(i, "DocAddress")
                .Item(IJournalEntry.JournalFieldsEnum.eItemID, Detail) = Me.Item(i, "ItemID")
                .Item(IJournalEntry.JournalFieldsEnum.eJobID, Detail) = Me.Item(i, "JobID")
                .Item(IJournalEntry.JournalFieldsEnum.eJobClassID, Detail) = Me.Item(i, "JobClassID")
                .Item(IJournalEntry.JournalFieldsEnum.eMemo, Detail) = Me.Item(i, "Memo")
                .Item(IJournalEntry.JournalFieldsEnum.eUnits, Detail) = Me.Item(i, "Units")
                .Item(IJournalEntry.JournalFieldsEnum.eRelatedTransID, Detail) = Me.Item(i, "RelatedTransID")
                ' Only accounts-payable lines with a non-empty header term get due and discount
                ' values. If the term is not found or Calculate returns False, those fields are
                ' left as AddLine created them.
                If .Item(IJournalEntry.JournalFieldsEnum.eAccrualType, Detail) = IJournalEntry.AccrualTypeEnum.eAccountsPayable Then
                    If .HeaderTermID.Length > 0 Then
                        Dim Terms As TermsCalculate
                        Terms = TermsCalculate.CreateByID(m_objConn, .HeaderTermID)
                        If Terms IsNot Nothing Then
                            Terms.TransactionDate = .HeaderTransDate
                            ' The stored amount is negated, so a line stored as -100 is calculated
                            ' with a transaction amount of 100.
                            Terms.TransactionAmount = -Me.Item(i, "Amount")
                            'calculate
                            If Terms.Calculate() Then
                                .Item(IJournalEntry.JournalFieldsEnum.eDueDate, Detail) = Terms.DueDate
                                .Item(IJournalEntry.JournalFieldsEnum.eDiscountDate, Detail) = Terms.DiscountDate
                                .Item(IJournalEntry.JournalFieldsEnum.eDiscountAmount, Detail) = Terms.DiscountAmount
                            End If
                        End If
                    End If
                End If
            Next
        End With
    End Sub
#End Region

#Region " Public Methods"
    ''' <summary>
    ''' Dispose of the object
    ''' </summary>
    Public Overloads Sub Dispose()
        ' Only delegates to the base; the held journal entry is not cleared here.
        MyBase.Dispose()
    End Sub

#End Region

#Region "Properties of Journal"
    ''' <summary>
    ''' Read only when the entry is built, so changing it afterwards does not alter an entry already
    ''' held.
    ''' </summary>
    Public Property TransactionDate() As Date
        Get
            Return m_TransDate
        End Get
        Set(ByVal Value As Date)
            m_TransDate = Value
        End Set
    End Property

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal value As String)
            m_szUser = value
        End Set
    End Property

    ''' <summary>
    ''' Only the reference is kept; it reaches a journal entry only when the next one is built.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop
    End Sub

#End Region

End Class
