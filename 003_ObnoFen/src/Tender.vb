' Holds the details of one payment: amount, pay type, check, card and deposit data. The PayType
' setter turns one-letter codes into display names as they are assigned. Clear resets most fields
' for reuse and takes the check date from the stored logon date, and CompareTo orders tenders by
' Index. Most properties are also reachable through ITender, but Index, Last4 and TransmitOrderID
' are not. XML serialization leaves out Index, DepositDate, ExpDate and the read-only Last4.
Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' CLass that holds a single Tender. 
''' Meant to be casted as type ITender to hide properties where necessary.
''' </summary>
<Serializable> Public Class Tender
    Implements ITender, IComparable


    Private m_index As Integer = 0
    Private m_dblAmount As Double = 0
    Private m_szPayType As String = ""
    Private m_szCheck As String = ""
    Private m_dCheckDate As Date
    Private m_szLicense As String = ""
    Private m_szLicExpDate As String = ""
    Private m_szAccount As String = ""
    Private m_szDepositNum As String = ""
    Private m_szCardType As String = ""
    Private m_szNameCard As String = ""
    Private m_szCardNumber As String = ""
    Private m_dExpDate As Date
    Private m_szAuth As String = ""
    ''' <summary>
    ''' This string has no initializer, unlike the others. PayMethod therefore returns Nothing until
    ''' it is set, and Clear does not reset it.
    ''' </summary>
    Private m_szPayMethod As String
    ''' <summary>
    ''' Starts as today's date. SetLogonDate replaces it, and Clear copies it into CheckDate.
    ''' </summary>
    Private m_dLogonDate As Date = Now.Date

    Private m_szTrack2Data As String = ""
    Private m_szBillingZip As String = ""
    Private m_szSecurityCode As String = ""
    Private m_szTransID As String = ""
    Private m_szSource As String = ""
    Private m_szTransmitOrderID As String = ""
    Private m_dDepositDate As Date
    Public Sub SetLogonDate(ByVal dDate As Date) Implements ITender.SetLogonDate
        m_dLogonDate = dDate
    End Sub
    ''' <summary>
    ''' Because of XmlIgnore, a tender read back from XML has Index 0, so ordering by CompareTo is
    ''' lost across a round trip.
    ''' </summary>
    <DataObjectField(True),
      DefaultValue(0),
      XmlIgnore()> Public Property Index() As Integer
        Get
            Return m_index
        End Get
        Set(ByVal Value As Integer)
            m_index = Value
        End Set
    End Property
    <DefaultValue("")> Public Property Track2Data As String Implements ITender.Track2Data
        Get
            Return m_szTrack2Data
        End Get
        Set(ByVal value As String)
            m_szTrack2Data = value
        End Set
    End Property

    <DefaultValue("")> Public Property Auth As String Implements ITender.Auth
        Get
            Return m_szAuth
        End Get
        Set(value As String)
            m_szAuth = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer leaves it out. LoadPayments stores the card expDate from receivables here.
    ''' </summary>
    <DefaultValue(GetType(DateTime), "0001-01-01T00:00:00"), XmlIgnore()> Public Property DepositDate As Date Implements ITender.DepositDate
        Get
            Return m_dExpDate
        End Get
        Set(ByVal value As Date)
            m_dExpDate = value
        End Set
    End Property
    <DefaultValue("")> Public Property CardNumber As String Implements ITender.CardNumber
        Get
            Return m_szCardNumber
        End Get
        Set(ByVal value As String)
            m_szCardNumber = value
        End Set
    End Property
    ''' <summary>
    ''' For CardNumber "12345678" this returns "5678". A null, empty or shorter-than-four number
    ''' returns an empty string.
    ''' </summary>
    Public ReadOnly Property Last4 As String
        Get

            If String.IsNullOrEmpty(CardNumber) OrElse CardNumber.Length < 4 Then
                Return ""
            Else
                Return CardNumber.Substring(CardNumber.Length - 4, 4)
            End If
        End Get
    End Property
    <DefaultValue("")> Public Property NameCard As String Implements ITender.NameCard
        Get
            Return m_szNameCard
        End Get
        Set(ByVal value As String)
            m_szNameCard = value
        End Set
    End Property
    <DefaultValue("")> Public Property CardType As String Implements ITender.CardType
        Get
            Return m_szCardType
        End Get
        Set(ByVal value As String)
            m_szCardType = value
        End Set
    End Property
    <DefaultValue("")> Public Property DepositNum As String Implements ITender.DepositNum
        Get
            Return m_szDepositNum
        End Get
        Set(ByVal value As String)
            m_szDepositNum = value
        End Set
    End Property
    <DefaultValue("")> Public Property Account As String Implements ITender.Account
        Get
            Return m_szAccount
        End Get
        Set(ByVal value As String)
            m_szAccount = value
        End Set
    End Property
    <DefaultValue("")> Public Property Check As String Implements ITender.Check
        Get
            Return m_szCheck
        End Get
        Set(ByVal value As String)
            m_szCheck = value
        End Set
    End Property
    <DefaultValue(GetType(DateTime), "0001-01-01T00:00:00")> Public Property CheckDate As Date Implements ITender.CheckDate
        Get
            Return m_dCheckDate
        End Get
        Set(ByVal value As Date)
            m_dCheckDate = value
        End Set
    End Property


    <DefaultValue("")> Public Property PayType As String Implements ITender.PayType
        Get
            Return m_szPayType
        End Get
        Set(ByVal Value As String)
            ' Values longer than one character are stored as given. A single-letter code maps to a
            ' name, so "R" becomes "Credit Card" and "A" becomes "Cash". Any other single letter,
            ' an empty string or Nothing leaves the current value unchanged.
            If Len(Value) > 1 Then
                m_szPayType = Value
            Else
                Select Case Value
                    Case "X"
                        m_szPayType = "Check"
                    Case "R"
                        m_szPayType = "Credit Card"
                    Case "A"
                        m_szPayType = "Cash"
                    Case "C"
                        m_szPayType = "Credit"
                    Case "T"
                        m_szPayType = "Trade"
                End Select
            End If
        End Set
    End Property
    <DefaultValue("")> Public Property PayMethod As String Implements ITender.PayMethod
        Get
            Return m_szPayMethod
        End Get
        Set(ByVal Value As String)
            m_szPayMethod = Value
        End Set
    End Property

    <DefaultValue(0.0)> Public Property Amount As Double Implements ITender.Amount
        Get
            Return m_dblAmount
        End Get
        Set(ByVal Value As Double)
            m_dblAmount = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets PayType to "Cash" and resets amount, check, card, deposit and transaction fields.
    ''' Index, PayMethod, Source, Track2Data and TransmitOrderID keep their values.
    ''' </summary>
    Public Sub Clear() Implements ITender.Clear

        Amount = 0
        PayType = "Cash"
        Check = ""
        DepositNum = ""
        ' Uses the logon date rather than Nothing, so a cleared tender's CheckDate is today unless
        ' SetLogonDate supplied another date.
        CheckDate = m_dLogonDate
        CardType = ""
        NameCard = ""
        CardNumber = ""
        ' Both dates become Date.MinValue. Deposited tests ExpDate against Nothing, so a cleared
        ' tender no longer counts as deposited.
        DepositDate = Nothing
        Auth = ""
        BillingZip = ""
        SecurityCode = ""
        TransID = ""
        Account = ""
        ExpDate = Nothing

    End Sub
    <DefaultValue("")> Public Property BillingZip As String Implements ITender.BillingZip
        Get
            Return m_szBillingZip
        End Get
        Set(value As String)
            m_szBillingZip = value
        End Set
    End Property
    <DefaultValue("")> Public Property SecurityCode As String Implements ITender.SecurityCode
        Get
            Return m_szSecurityCode
        End Get
        Set(value As String)
            m_szSecurityCode = value
        End Set
    End Property
    <DefaultValue("")> Public Property TransID As String Implements ITender.TransID
        Get
            Return m_szTransID
        End Get
        Set(value As String)
            m_szTransID = value
        End Set
    End Property
    <DefaultValue("")> Public Property Source As String Implements ITender.Source
        Get
            Return m_szSource
        End Get
        Set(value As String)
            m_szSource = value
        End Set
    End Property
    ''' <summary>
    ''' Not bound to ITender, so code that holds the interface cannot reach it. It is still written
    ''' to XML.
    ''' </summary>
    <DefaultValue("")> Public Property TransmitOrderID As String
        Get
            Return m_szTransmitOrderID
        End Get
        Set(value As String)
            m_szTransmitOrderID = value
        End Set
    End Property
    ''' <summary>
    ''' Left out of the XML. It holds the DepositDate column read by LoadPayments, and Deposited
    ''' tests it.
    ''' </summary>
    <DefaultValue(GetType(DateTime), "0001-01-01T00:00:00"), XmlIgnore()> Public Property ExpDate As Date Implements ITender.ExpDate
        Get
            Return m_dDepositDate
        End Get
        Set(ByVal value As Date)
            m_dDepositDate = value
        End Set
    End Property
    ''' <summary>
    ''' Sorting a List(Of Tender) therefore orders it by Index ascending. A non-Tender argument
    ''' throws InvalidCastException, and Nothing throws NullReferenceException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim b As Tender = CType(obj, Tender)
        If b.Index = Index Then Return 0
        If Index < b.Index Then Return -1
        Return 1
    End Function

End Class
