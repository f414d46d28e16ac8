' Assembles a service-agreement invoice from header values and queued line items supplied by a
' caller, then prints and saves it through a SalesRecord. The caller sets the header properties
' and calls AddItem for each line. BuildInvoice then copies the header into the SalesRecord,
' rejects an invoice number that already loads, settles the tax code, expands placeholders in the
' descriptions and stores the rows. PrintInvoice or SaveInvoice writes the record inside a
' database transaction, and both end by swapping in a fresh SalesRecord through ClearInvoice.
' SetProperties must run before BuildInvoice, ClearInvoice or Initialize, because each of these
' reads the shared properties object and its connection.
Imports SolveTia.modFunctions
Imports SolveTia.modConversions

Public Class ServAgrInvoice
    Inherits ObjectBase
    Implements IDisposable

    ''' <summary>
    ''' One queued line item whose fields mirror the AddItem parameters; BuildInvoice rewrites
    ''' szDesc in place when it expands placeholders.
    ''' </summary>
    Private Class StructItems
        Public szProd As String = ""
        Public szDesc As String = ""
        Public dQuan As Double = 0
        Public dPrice As Double = 0
        Public dAmount As Double = 0
        Public iPrint As Integer = 0
        Public szJobCat As String = ""
    End Class
    ''' <summary>
    ''' Pending items from AddItem; a successful BuildInvoice moves them into the SalesRecord and
    ''' then empties the list, so each item is stored once.
    ''' </summary>
    Private m_arrayItems As New List(Of StructItems)

    Private m_szForm As String = ""
    Private m_szInvoice As String = ""
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""
    Private m_szDept As String = ""
    Private m_szAgrmtNo As String = ""
    Private m_szJobNumber As String = ""
    Private m_bOnHold As Boolean = False
    Private m_dblPostAmt As Double = 0
    Private m_szDispatch As String = ""
    Private m_szSalesman As String = ""
    ''' <summary>
    ''' Note lines read by NoteCount and NoteFormatted; Initialize empties the collection.
    ''' </summary>
    Private st As New System.Collections.Specialized.StringCollection

    Private m_szNotes As String = ""
    ''' <summary>
    ''' Dates left at Nothing hold the Date default, and BuildInvoice compares against Nothing to
    ''' tell whether a date was supplied.
    ''' </summary>
    Private m_dtRenewDate As Date = Nothing
    Private m_dtOrigContr As Date = Nothing
    Private m_dtExpireDate As Date = Nothing
    Private m_dtInvoiceDate As Date = Nothing

    ''' <summary>
    ''' The record being built; ClearInvoice replaces it after every save, so a reference obtained
    ''' earlier from SalesRecordObject still points to the previous record.
    ''' </summary>
    Private m_Invoice As SalesRecord = New SalesRecord
    ''' <summary>
    ''' Kept here so ClearInvoice can attach the same interface objects to each replacement
    ''' SalesRecord.
    ''' </summary>
    Private m_objQB As QBInterface = Nothing
    Private m_objPT As PeachtreeInt = Nothing
    Private disposedValue As Boolean = False        ' To detect redundant calls
    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only the first call releases anything, because the flag below is set whatever value
        ' disposing has.
        If Not Me.disposedValue Then
            ' The SalesRecord is disposed only on explicit disposal, not on the path where
            ' disposing is False.
            If disposing Then
                If (Not m_Invoice Is Nothing) Then
                    m_Invoice.Dispose()
                End If
                m_Invoice = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Binds the current SalesRecord and its tax, payment, applied-credit, equipment and
    ''' salesperson helpers to the shared properties and connection, then loads the job class list;
    ''' ClearInvoice repeats this wiring for every replacement record.
    ''' </summary>
    Public Overrides Sub SetProperties(ByRef objProperties As ESCProperties)
        m_objProperties = objProperties
        m_Invoice.SetPropertiesObject(objProperties)
        m_Invoice.Tax = New TaxCode
        m_Invoice.Tax.SetConnection(m_objProperties.ConnectionObject)
        m_Invoice.PaymentsObject = New TenderPayments
        m_Invoice.PaymentsObject.SetConnectionObject(m_objProperties.ConnectionObject)
        m_Invoice.AppliedCredits.SetProperties(m_objProperties)
        m_Invoice.EquipmentObject = New Equipment
        m_Invoice.EquipmentObject.SetProperties(m_objProperties)

        Dim objSalesEmp As New SalesEmp
        objSalesEmp.SetProperties(m_objProperties)
        m_Invoice.SetSalesEmpObject(objSalesEmp)
        m_Invoice.FillJobClassList()
    End Sub
    ''' <summary>
    ''' The object is stored as well as passed on, so records created later by ClearInvoice receive
    ''' the same one.
    ''' </summary>
    Public Sub SetQuickBooksObject(ByRef obj As QBInterface)
        m_objQB = obj
        m_Invoice.SetQuickBooksObject(obj)
    End Sub
    ''' <summary>
    ''' Stored for the same reason as the object above, so that ClearInvoice can reattach it.
    ''' </summary>
    Public Sub SetPeachtreeObject(ByRef obj As PeachtreeInt)
        m_objPT = obj
        m_Invoice.SetPeachtreeObject(obj)
    End Sub
    Public Property Invoice() As String
        Get
            Return m_szInvoice
        End Get
        Set(ByVal Value As String)
            m_szInvoice = Value
        End Set
    End Property
    Public Property InvoiceDate() As Date
        Get
            Return m_dtInvoiceDate
        End Get
        Set(ByVal value As Date)
            m_dtInvoiceDate = value
        End Set
    End Property
    Public Property Customer() As String
        Get
            Return m_szCustNo
        End Get
        Set(ByVal Value As String)
            m_szCustNo = Value
        End Set
    End Property
    Public Property Location() As String
        Get
            Return m_szLocNo
        End Get
        Set(ByVal Value As String)
            m_szLocNo = Value
        End Set
    End Property
    Public Property Department() As String
        Get
            Return m_szDept
        End Get
        Set(ByVal Value As String)
            m_szDept = Value
        End Set
    End Property
    Public Property Agreement() As String
        Get
            Return m_szAgrmtNo
        End Get
        Set(ByVal Value As String)
            m_szAgrmtNo = Value
        End Set
    End Property
    Public Property Job() As String
        Get
            Return m_szJobNumber
        End Get
        Set(ByVal Value As String)
            m_szJobNumber = Value
        End Set
    End Property
    Public Property OnHold() As Boolean
        Get
            Return m_bOnHold
        End Get
        Set(ByVal Value As Boolean)
            m_bOnHold = Value
        End Set
    End Property
    Public Property Amount() As Double
        Get
            Return m_dblPostAmt
        End Get
        Set(ByVal Value As Double)
            m_dblPostAmt = Value
        End Set
    End Property
    Public Property Notes() As String
        Get
            Return m_szNotes
        End Get
        Set(ByVal Value As String)
            m_szNotes = Value
        End Set
    End Property
    Public Property RenewDate() As Date
        Get
            Return m_dtRenewDate
        End Get
        Set(ByVal Value As Date)
            m_dtRenewDate = Value
        End Set
    End Property
    Public Property OriginalContractDate() As Date
        Get
            Return m_dtOrigContr
        End Get
        Set(ByVal Value As Date)
            m_dtOrigContr = Value
        End Set
    End Property
    Public Property ExpireDate() As Date
        Get
            Return m_dtExpireDate
        End Get
        Set(ByVal value As Date)
            m_dtExpireDate = value
        End Set
    End Property
    Public Property Dispatch() As String
        Get
            Return m_szDispatch
        End Get
        Set(ByVal Value As String)
            m_szDispatch = Value
        End Set
    End Property
    Public Property Salesman() As String
        Get
            Return m_szSalesman
        End Get
        Set(ByVal Value As String)
            m_szSalesman = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads rows already stored in the SalesRecord, not the pending AddItem list, so items appear
    ''' only after BuildInvoice and until a save replaces the record.
    ''' </summary>
    Public ReadOnly Property ItemCount() As Integer
        Get
            Return m_Invoice.Items.Count
        End Get
    End Property
    Default Public ReadOnly Property ItemProduct(ByVal iItem As Integer) As String
        Get
            Return m_Invoice.Item(iItem).Product
        End Get
    End Property
    Public ReadOnly Property ItemDesc(ByVal iItem As Integer) As String
        Get
            Return m_Invoice.Item(iItem).Description
        End Get
    End Property
    Public ReadOnly Property ItemAmnt(ByVal iItem As Integer) As Double
        Get
            Return m_Invoice.Item(iItem).Amount
        End Get
    End Property
    Public ReadOnly Property NoteCount() As Integer
        Get
            NoteCount = st.Count
        End Get
    End Property
    Public ReadOnly Property NoteFormatted(ByVal count As Integer) As String
        Get
            ' Counts below 1 or above NoteCount return an empty string.
            If count <= st.Count And count > 0 Then
                NoteFormatted = st(count)
            Else
                NoteFormatted = ""
            End If
        End Get
    End Property
    Public Property FormName() As String
        Get
            FormName = m_szForm
        End Get
        Set(ByVal Value As String)
            m_szForm = Value
        End Set
    End Property
    Public ReadOnly Property SalesRecordObject() As SalesRecord
        Get
            SalesRecordObject = m_Invoice
        End Get
    End Property
    ''' <summary>
    ''' Returns False with ErrorMessage set at the first failed check; queued items stay in the list
    ''' in that case, because they are cleared only on success.
    ''' </summary>
    Public Function BuildInvoice() As Boolean
        m_Invoice.LogonDate = LogonDate
        m_Invoice.CurrentUser = LogonName
        ' A form name is required before anything else is copied into the record.
        If Not String.IsNullOrEmpty(m_szForm) Then
            m_Invoice.FormName = m_szForm
        Else
            ErrorMessage = "No form name was specified"
            Return False
        End If
        m_Invoice.Invoice = m_szInvoice
        ' The warehouse always comes from the company default, not from a property of this class.
        m_Invoice.Warehouse = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvDefWH)
        m_Invoice.Dispatch = m_szDispatch
        ' A successful Load means the invoice number is already on file, so the build stops
        ' instead of overwriting that invoice.
        If m_Invoice.Load() Then
            ErrorMessage = "Invoice:" & m_szInvoice & vbCrLf & _
                    "Customer: " & m_szCustNo & vbCrLf & _
                    "Location: " & m_szLocNo & vbCrLf & _
                    "Agreement: " & m_szAgrmtNo & vbCrLf & _
                    "A problem was encountered posting invoice.  The invoice already exists."
            Return False
        Else
            ' Not finding the invoice is the expected outcome; any other error text from Load is a
            ' real failure and is passed through.
            If m_Invoice.ErrorDescription <> "Could not locate invoice" Then
                ErrorMessage = m_Invoice.ErrorDescription
                Return False
            End If
        End If
        m_Invoice.Customer = m_szCustNo
        m_Invoice.FillCustomerFields()
        m_Invoice.Location = m_szLocNo
        m_Invoice.FillLocationFields(True)
        ' The invoice date is overwritten only when one was supplied; otherwise the SalesRecord
        ' keeps the date it already has.
        If m_dtInvoiceDate <> Nothing Then
            m_Invoice.InvoiceDate = m_dtInvoiceDate
        End If
        m_Invoice.Department = m_szDept
        m_Invoice.AgreementNo = m_szAgrmtNo
        m_Invoice.Job = m_szJobNumber
        m_Invoice.Salesman = m_szSalesman
        m_Invoice.FillSalespersonName()
        m_Invoice.OnHold = m_bOnHold
        ' The tax code normally arrives from the customer or location fill above; when that leaves
        ' it empty, the company default is loaded, and if there is no default the build fails.
        If String.IsNullOrEmpty(m_Invoice.Tax.Code) Then
            m_Invoice.Tax.Load(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefTaxCode))
            If String.IsNullOrEmpty(m_Invoice.Tax.Code) Then
                ErrorMessage = "No default tax code is setup in company information and customer " & m_szCustNo & " has no tax code."
                Return False
            End If
        End If
        For Each obj In m_arrayItems
            With obj
                ' Expands placeholders in each description: [AGREEMENT] becomes the agreement
                ' number, and [LOCATION] becomes the two shipping address lines joined by a space
                ' and right-trimmed, so an empty second line leaves no trailing space.
                .szDesc = .szDesc.Replace("[AGREEMENT]", m_szAgrmtNo)
                .szDesc = .szDesc.Replace("[LOCATION]", RTrim(m_Invoice.ShippingAddress1 & " " & m_Invoice.ShippingAddress2))
                Dim strDate As String = ""
                ' [BEGIN_DATE] uses the renewal date when one is set and otherwise falls back to
                ' the original contract date.
                If m_dtRenewDate = Nothing Then
                    strDate = m_dtOrigContr.ToShortDateString()
                Else
                    strDate = m_dtRenewDate.ToShortDateString()
                End If
                If Len(strDate) > 0 Then
                    ' The short date string is parsed back and rewritten with the full month name,
                    ' an unpadded day and a four-digit year.
                    strDate = Format(CDate(strDate), "MMMM d, yyyy")
                End If
                .szDesc = .szDesc.Replace("[BEGIN_DATE]", strDate)
                ' With no expiry date the text stays empty, so the [END_DATE] placeholder is
                ' simply removed from the description.
                strDate = IIf(m_dtExpireDate <> Nothing, m_dtExpireDate.ToShortDateString(), "")
                If Len(strDate) > 0 Then
                    strDate = Format(CDate(strDate), "MMMM d, yyyy")
                End If
                .szDesc = .szDesc.Replace("[END_DATE]", strDate)
                ' Each item is stored through ExtStoreRow with its product, expanded description,
                ' quantity, price, amount, job category and print flag; the remaining arguments
                ' are the same fixed values for every item.
                m_Invoice.ExtStoreRow(.szProd, .szDesc, .dQuan, .dPrice, .dAmount, "", 9999999, 9999999, 9999999, 9999999, 9999999, 9999999, "", "", 0, .szJobCat, "", True, 0, 0, 0, .iPrint, True, "")
            End With
        Next
        ' Totals are recalculated once, after all rows are in, and then the queue is emptied so
        ' that a later build starts with no items.
        m_Invoice.CalculateTotals()
        m_arrayItems.Clear()
        Return True
    End Function
    ''' <summary>
    ''' Loads the customer's equipment only if none is loaded yet, using the service customer and
    ''' location when the record has them and the billing customer otherwise, then loads the
    ''' equipment tied to the agreement. It reads values from the SalesRecord, so it belongs after
    ''' BuildInvoice and before a save clears the record.
    ''' </summary>
    Public Sub AttachEquip()
        With CType(m_Invoice.EquipmentObject, Equipment)
            If .RecCount = 0 Then
                If Len(m_Invoice.ServiceCustomer) > 0 Then
                    .Load(m_Invoice.ServiceCustomer, m_Invoice.ServiceLocation)
                Else
                    .Load(m_Invoice.Customer, m_Invoice.Location)
                End If
            End If
            .LoadServAgr(m_Invoice.AgreementNo)
        End With
    End Sub
    ''' <summary>
    ''' Prints without a dialog, adding a packing list when the local setting asks for one, then
    ''' saves; the return value is the result of the save.
    ''' </summary>
    Public Function PrintInvoice() As Boolean
        m_Invoice.ToShowDialog = False
        m_Invoice.PrintInvoice(False, SolveTia.ESCBase.ESCBase.LocalProperties.PrintPackingListBool)
        Return SaveInvoice()
    End Function
    ''' <summary>
    ''' Validates the record, then saves it inside a transaction. A failed save whose message
    ''' contains RERUN in any letter case is rolled back and retried once after a one-second pause.
    ''' Every path, including a validation failure and a caught exception, reaches ExitSub, so
    ''' ClearInvoice always replaces the record afterwards.
    ''' </summary>
    Public Function SaveInvoice() As Boolean
        SaveInvoice = True
        Try
            m_Invoice.UpdateDispatchOnSave = False
            m_Invoice.CustomerLocationProperties.RequirePO = False
            If Not m_Invoice.ValidateSaveInvoice Then
                ErrorMessage = m_Invoice.ErrorDescription
                SaveInvoice = False
                GoTo ExitSub
            Else
                m_Invoice.UpdateDispatchOnSave = False
                m_objProperties.ConnectionObject.BeginTrans()
                If m_Invoice.Save = False Then
                    ' The failed attempt is rolled back before any retry, so the retry runs in a
                    ' transaction of its own.
                    m_objProperties.ConnectionObject.RollbackTrans()
                    ' Retry saving after a second.
                    If m_Invoice.ErrorDescription.ToUpper.Contains("RERUN") Then
                        Threading.Thread.Sleep(1000)
                        m_objProperties.ConnectionObject.BeginTrans()
                        If m_Invoice.Save = False Then
                            m_objProperties.ConnectionObject.RollbackTrans()
                            ErrorMessage = m_Invoice.ErrorDescription
                            SaveInvoice = False
                        Else
                            m_objProperties.ConnectionObject.CommitTrans()
                        End If
                    Else
                        ErrorMessage = m_Invoice.ErrorDescription
                        SaveInvoice = False
                    End If
                Else
                    m_objProperties.ConnectionObject.CommitTrans()
                End If
            End If
        Catch ex As Exception
            ErrorMessage = ex.Message
            SaveInvoice = False
        End Try
ExitSub:
        ' Runs after success and failure alike; ErrorMessage keeps any failure text after the
        ' reset.
        ClearInvoice()
    End Function
    ''' <summary>
    ''' Creates a new SalesRecord with new tax, payment, equipment and salesperson helpers, all
    ''' bound to the shared connection and properties, and reattaches the stored interface objects.
    ''' The payment helper also receives the logon date and runs Init before it is attached.
    ''' </summary>
    Public Sub ClearInvoice()
        m_Invoice = New SalesRecord
        Dim objPayment As New TenderPayments
        Dim objTax As New TaxCode
        Dim objEquip As New Equipment
        Dim objSalesEmp As New SalesEmp
        Dim objJobClass As New JobClassList
        objTax.SetConnection(m_objProperties.ConnectionObject)
        objTax.SetProperties(m_objProperties)
        With objPayment
            .SetConnectionObject(m_objProperties.ConnectionObject)
            .SetPropertiesObject(m_objProperties)
            .SetLogonDate(LogonDate)
            .Init()
        End With
        With objEquip
            .SetProperties(m_objProperties)
        End With
        With objSalesEmp
            .SetProperties(m_objProperties)
        End With
        With m_Invoice
            .CurrentUser = LogonName
            .LogonDate = LogonDate
            .EquipmentObject = objEquip
            .PaymentsObject = objPayment
            .Tax = objTax
            .SetPropertiesObject(m_objProperties)
            .SetSalesEmpObject(objSalesEmp)
            .SetQuickBooksObject(m_objQB)
            .SetPeachtreeObject(m_objPT)
            .FillJobClassList()
        End With
    End Sub
    ''' <summary>
    ''' Resets the notes, the pending items and the record; this is the way to discard items left
    ''' queued after a failed BuildInvoice.
    ''' </summary>
    Public Sub Initialize()
        st.Clear()
        m_arrayItems.Clear()
        ClearInvoice()
    End Sub

    ''' <summary>
    ''' Queues an item for the next BuildInvoice without checking it; szDesc may contain the
    ''' placeholders that BuildInvoice expands.
    ''' </summary>
    Public Sub AddItem(ByVal szProd As String, ByVal szDesc As String, ByVal dQuan As Double, ByVal dPrice As Double, ByVal dAmount As Double, ByVal iPrint As Integer, ByVal szJobCat As String)
        Dim obj As New StructItems()
        With obj
            .szProd = szProd
            .szDesc = szDesc
            .dQuan = dQuan
            .dPrice = dPrice
            .dAmount = dAmount
            .iPrint = iPrint
            .szJobCat = szJobCat
        End With
        m_arrayItems.Add(obj)
    End Sub
End Class
