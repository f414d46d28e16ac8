' Holds one memorized credit-card charge as plain fields and moves them to and from the named
' values of the MemorizedTransaction base, which Me("name") reads and writes. Callers fill the
' properties and then call Save, which copies every field into those values before the base Save
' runs. LoadFromRecordset works the other way: the base reads the recordset first, and the values
' are then copied back into the fields. The card number and security code go through
' EncryptString.Encrypt on the way out and through Decrypt on the way back in.
Imports SolveTia

''' <summary>
''' AutoDual generates a COM dual interface from the public members, so adding, removing or
''' reordering public members changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MemorizedCreditCardCharge
    Inherits MemorizedTransaction

    Private m_objProperties As ESCProperties = Nothing
    Private m_szAgreement As String = ""
    Private m_szAddress As String = ""
    Private m_szBillingZipCode As String = ""
    Private m_szCardNumber As String = ""
    Private m_szCustomer As String = ""
    Private m_szLocation As String = ""
    ''' <summary>
    ''' For a DateTime, Nothing gives the type's default value, MinValue, so Save writes that value
    ''' when no expiry date was set; m_dtEndDate behaves the same way.
    ''' </summary>
    Private m_dtExpireDate As DateTime = Nothing
    Private m_szInvoice As String = ""
    Private m_szJob As String = ""
    Private m_szNameOnCard As String = ""
    Private m_szSecurityCode As String = ""
    Private m_dblAmount As Double = 0.0
    Private m_szPayMethod As String = ""
    Private m_szDepartment As String = ""

    ''' <summary>
    ''' Save stores the enum as its underlying value and LoadFromRecordset reads it back through
    ''' CInt, so the numbers 0, 1 and 2 are what persist. Renumbering the members would change the
    ''' meaning of records already saved.
    ''' </summary>
    Public Enum eEndType
        None = 0
        SpecificDate = 1
        BalanceZero = 2
    End Enum
    Private m_eEndType As eEndType = eEndType.None
    Private m_dtEndDate As DateTime = Nothing
    Private m_szRefID As String = ""


    Public Sub New()

    End Sub

    Public Property Amount() As Double
        Get
            Return m_dblAmount
        End Get
        Set(ByVal value As Double)
            m_dblAmount = value
        End Set
    End Property

    Public Property Agreement() As String
        Get
            Return m_szAgreement
        End Get
        Set(ByVal value As String)
            m_szAgreement = value
        End Set
    End Property

    Public Property Address() As String
        Get
            Return m_szAddress
        End Get
        Set(ByVal Value As String)
            m_szAddress = Value
        End Set
    End Property

    Public Property BillingZipCode() As String
        Get
            Return m_szBillingZipCode
        End Get
        Set(ByVal Value As String)
            m_szBillingZipCode = Value
        End Set
    End Property

    Public Property CardNumber() As String
        Get
            Return m_szCardNumber
        End Get
        Set(ByVal value As String)
            m_szCardNumber = value
        End Set
    End Property

    Public Property Customer() As String
        Get
            Return m_szCustomer
        End Get
        Set(ByVal value As String)
            m_szCustomer = value
        End Set
    End Property

    Public Property Location() As String
        Get
            Return m_szLocation
        End Get
        Set(ByVal value As String)
            m_szLocation = value
        End Set
    End Property

    Public Property ExpireDate() As DateTime
        Get
            Return m_dtExpireDate
        End Get
        Set(ByVal value As DateTime)
            m_dtExpireDate = value
        End Set
    End Property

    Public Property Invoice() As String
        Get
            Return m_szInvoice
        End Get
        Set(ByVal value As String)
            m_szInvoice = value
        End Set
    End Property

    Public Property Job() As String
        Get
            Return m_szJob
        End Get
        Set(ByVal value As String)
            m_szJob = value
        End Set
    End Property


    Public Property NameOnCard() As String
        Get
            Return m_szNameOnCard
        End Get
        Set(ByVal value As String)
            m_szNameOnCard = value
        End Set
    End Property

    Public Property SecurityCode() As String
        Get
            Return m_szSecurityCode
        End Get
        Set(ByVal value As String)
            m_szSecurityCode = value
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return m_dtEndDate
        End Get
        Set(ByVal value As DateTime)
            m_dtEndDate = value
        End Set
    End Property


    Public Property EndType() As eEndType
        Get
            Return m_eEndType
        End Get
        Set(ByVal value As eEndType)
            m_eEndType = value
        End Set
    End Property

    Public Property RefID() As String
        Get
            Return m_szRefID
        End Get
        Set(ByVal value As String)
            m_szRefID = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the passed reference; the sub never reassigns the caller's variable, despite ByRef.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    ''' <summary>
    ''' The base Save is called only after every value below has been assigned, so it sees the
    ''' current field contents.
    ''' </summary>
    Public Overrides Sub Save()

        Dim zEncryptString As EncryptString = New EncryptString

        Me("Agreement") = m_szAgreement
        Me("Address") = m_szAddress
        Me("BillingZipCode") = m_szBillingZipCode
        ' Only the card number here and the security code below are encrypted; all other fields
        ' are stored as entered.
        Me("CardNumber") = zEncryptString.Encrypt(m_szCardNumber)
        Me("Customer") = m_szCustomer
        Me("Location") = m_szLocation
        Me("ExpireDate") = m_dtExpireDate
        Me("Invoice") = m_szInvoice
        Me("Job") = m_szJob
        Me("NameOnCard") = m_szNameOnCard
        Me("SecurityCode") = zEncryptString.Encrypt(m_szSecurityCode)
        Me("EndDate") = m_dtEndDate
        Me("EndType") = m_eEndType
        Me("Amount") = m_dblAmount.ToString
        Me("Department") = m_szDepartment
        Me("PayMethod") = m_szPayMethod
        Me("RefID") = m_szRefID


        MyBase.Save()
    End Sub

    ''' <summary>
    ''' The base load runs first so that the Me("...") reads below return values taken from rs.
    ''' </summary>
    Public Overrides Sub LoadFromRecordset(ByRef rs As Recordset)

        MyBase.LoadFromRecordset(rs)

        Dim zEncryptString As EncryptString = New EncryptString

        m_szAgreement = Me("Agreement")
        m_szAddress = Me("Address")
        m_szBillingZipCode = Me("BillingZipCode")
        m_szCardNumber = zEncryptString.Decrypt(Me("CardNumber"))
        m_szCustomer = Me("Customer")
        m_szLocation = Me("Location")
        m_dtExpireDate = Me("ExpireDate")
        m_szInvoice = Me("Invoice")
        m_szJob = Me("Job")
        m_szNameOnCard = Me("NameOnCard")
        m_szSecurityCode = zEncryptString.Decrypt(Me("SecurityCode"))
        ' CInt turns the stored text into an Integer, which is then assigned to the field as its
        ' eEndType value.
        m_eEndType = CInt(Me("EndType"))
        m_dtEndDate = Me("EndDate")
        ' Val reads the leading number of the text and gives 0 for empty text, so a missing Amount
        ' loads as 0.0; for example "25.40" gives 25.4.
        m_dblAmount = CDbl(Val(Me("Amount")))
        m_szDepartment = Me("Department")
        m_szPayMethod = Me("PayMethod")
        m_szRefID = Me("RefID")

    End Sub


    Public Property PayMethod() As String
        Get
            Return m_szPayMethod
        End Get
        Set(ByVal value As String)
            m_szPayMethod = value
        End Set
    End Property

    Public Property Department() As String
        Get
            Return m_szDepartment
        End Get
        Set(ByVal value As String)
            m_szDepartment = value
        End Set
    End Property
End Class
