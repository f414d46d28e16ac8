''' <summary>
''' Takes the card of a customer for a charge (frmSalesCreditCard): typed in or swiped, with its
''' expiry, security code and billing zip.
''' </summary>
Public Class SalesCreditCard
    Implements ISalesCreditCard

    Private m_frm As New frmSalesCreditCard

    Public Property NameOnCard() As String Implements ISalesCreditCard.NameOnCard
        Get
            Return m_frm.NameOnCard
        End Get
        Set(ByVal value As String)
            m_frm.NameOnCard = value
        End Set
    End Property

    Public Property ExpireDate() As Date Implements ISalesCreditCard.ExpireDate
        Get
            Return m_frm.ExpireDate
        End Get
        Set(ByVal value As Date)
            m_frm.ExpireDate = value
        End Set
    End Property

    Public Property Authorization() As String Implements ISalesCreditCard.Authorization
        Get
            Return m_frm.Authorization
        End Get
        Set(ByVal value As String)
            m_frm.Authorization = value
        End Set
    End Property

    Public Property CardNumber() As String Implements ISalesCreditCard.CardNumber
        Get
            Return m_frm.CardNumber
        End Get
        Set(ByVal value As String)
            m_frm.CardNumber = value
        End Set
    End Property

    Public ReadOnly Property Track2Data() As String Implements ISalesCreditCard.Track2Data
        Get
            Return m_frm.Track2Data
        End Get
    End Property

    Public ReadOnly Property CardSwiped() As Boolean Implements ISalesCreditCard.CardSwiped
        Get
            Return m_frm.CardSwiped
        End Get
    End Property

    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection) Implements ISalesCreditCard.SetConnection
        m_frm.SetConnection(obj)
    End Sub

    Public Sub SetProperties(ByRef obj As ESCProperties) Implements ISalesCreditCard.SetProperties
        m_frm.SetProperties(obj)
    End Sub

    Public Property CustNo() As String Implements ISalesCreditCard.CustNo
        Get
            Return m_frm.CustNo
        End Get
        Set(ByVal value As String)
            m_frm.CustNo = value
        End Set
    End Property

    Public Function ShowDialog() As Boolean Implements ISalesCreditCard.ShowDialog
        Return m_frm.ShowDialog() = DialogResult.OK
    End Function

    Public Property SecurityCode() As String Implements ISalesCreditCard.SecurityCode
        Get
            Return m_frm.SecurityCode
        End Get
        Set(ByVal value As String)
            m_frm.SecurityCode = value
        End Set
    End Property

    Public Property BillingZip() As String Implements ISalesCreditCard.BillingZip
        Get
            Return m_frm.BillingZip
        End Get
        Set(ByVal value As String)
            m_frm.BillingZip = value
        End Set
    End Property
End Class
