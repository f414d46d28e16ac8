''' <summary>
''' Holds two tender lists for an invoice, Payments and PaymentsFromReceivables, and a flag for
''' whether any tender came from receivables. It also provides totals, a combined view, a deposited
''' test and a comparison. LoadPayments, SetConnectionObject and SetPropertiesObject do nothing
''' here; a derived class overrides them to fill the lists. Init empties both lists and clears the
''' flag.
''' </summary>
<Serializable()>
<System.Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class TenderPaymentsBase
        Private m_dLogonDate As Date
        Private m_bPaidInReceivables As Boolean = False
        Private _payments As Generic.List(Of Tender)
        Private _paymentsFromReceivables As Generic.List(Of Tender)

        Public Property Payments() As Generic.List(Of Tender)
            Get
                Return _payments
            End Get
            Set(ByVal value As Generic.List(Of Tender))
                _payments = value
            End Set
        End Property
        Public Property PaymentsFromReceivables() As Generic.List(Of Tender)
            Get
                Return _paymentsFromReceivables
            End Get
            Set(ByVal value As Generic.List(Of Tender))
                _paymentsFromReceivables = value
            End Set
        End Property
        ''' <summary>
        ''' Both lists must exist before Init runs, because Init calls Clear on them.
        ''' </summary>
        Sub New()
            _payments = New Generic.List(Of Tender)
            _paymentsFromReceivables = New Generic.List(Of Tender)
            Init()

        End Sub
        ''' <summary>
        ''' Builds a new list on every call, with Payments first and then receivables. Adding to it
        ''' does not change either source list.
        ''' </summary>
        Public ReadOnly Property AllPayments() As Generic.List(Of Tender)
            Get
                Dim combined As New Generic.List(Of Tender)
                For Each payment In _payments
                    combined.Add(payment)
                Next
                For Each payment In _paymentsFromReceivables
                    combined.Add(payment)
                Next
                Return combined
            End Get
        End Property
        Public Property PaidInReceivables As Boolean
            Get
                Return m_bPaidInReceivables
            End Get
            Set(ByVal value As Boolean)
                m_bPaidInReceivables = value
            End Set
        End Property
        Public ReadOnly Property Deposited As Boolean
            Get
                ' Only Payments is checked, and a tender counts as deposited when its ExpDate is
                ' not Date.MinValue. If Payments was set to Nothing, the result is False.
                If Not Me.Payments Is Nothing Then
                    For Each payment In Payments
                        If CType(payment, ITender).ExpDate <> Nothing Then Return True
                    Next
                End If
                Return False
            End Get
        End Property

        Public Overridable Sub SetConnectionObject(ByVal obj As Object)
        End Sub

        Public Overridable Sub SetPropertiesObject(ByVal obj As Object)
        End Sub

        Public Sub SetLogonDate(ByVal dDate As Date)
            m_dLogonDate = dDate
        End Sub

        Public Sub Init()
            Payments.Clear()
            m_bPaidInReceivables = False
            PaymentsFromReceivables.Clear()
        End Sub

        ''' <summary>
        ''' Compares Payments position by position on Amount and PayType only. [Cash 10, Check 5]
        ''' against [Check 5, Cash 10] gives False. A Nothing argument gives True, and
        ''' PaymentsFromReceivables is not compared.
        ''' </summary>
        Public Function Compare(ByVal obj As TenderPaymentsBase) As Boolean
            If obj IsNot Nothing Then
                If obj.Payments.Count <> Payments.Count Then Return False
                For i As Integer = 0 To Payments.Count - 1
                    If Payments(i).Amount <> obj.Payments(i).Amount Or Payments(i).PayType <> obj.Payments(i).PayType Then Return False
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' Sums Payments only. With payments of 20 and 30 and a receivables tender of 15, Total is
        ''' 50 and GrandTotal is 65.
        ''' </summary>
        Public Function Total() As Double
            Dim dblTotal As Double = 0
            For Each payment As Tender In Payments
                dblTotal += payment.Amount
            Next
            Return dblTotal
        End Function

        Public Function GrandTotal() As Double
            Dim dblTotal As Double = Total()
            For Each payment As Tender In PaymentsFromReceivables
                dblTotal += payment.Amount
            Next
            Return dblTotal
        End Function

        Public Overridable Sub LoadPayments(ByVal CustNumber As String, ByVal Invoice As String, ByVal ChangeReceived As Double)
        End Sub
    End Class
