Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace QualaTraWS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04/")>  _
    Partial Public Class OrderPaymentInfo
        
        ''' <summary>
        ''' Holds the payment side of one order: separate charge amounts, the card used, and two
        ''' transaction identifiers. The value-type fields start at their defaults (0, False,
        ''' Date.MinValue). This class declares no Specified companions for them, so the
        ''' XmlSerializer writes them even when they were never set, and a receiver cannot tell an
        ''' unset amount from a real zero.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Links this payment record to an order by number only; nothing here checks that it
        ''' matches the ID of the Order whose PaymentInfo holds this object.
        ''' </summary>
        Private orderIDField As Integer
        
        ''' <summary>
        ''' The transaction identifier and the authorization number (27) are strings, so leading
        ''' zeros and letters survive the round trip exactly. When either is Nothing, its element is
        ''' left out of the XML instead of being sent as an empty string.
        ''' </summary>
        Private authorizeNetTransactionIDField As String
        
        Private authorizeNetAuthorizationNumberField As String
        
        ''' <summary>
        ''' OrderDate and FundCaptureDate (43) read as Date.MinValue when never assigned. No
        ''' separate flag marks a date as absent, so that value is the only sign of an unset date.
        ''' </summary>
        Private orderDateField As Date
        
        ''' <summary>
        ''' Tax, freight, subtotal and the dealer handling fee (41) are independent Decimal amounts,
        ''' and no total is stored or computed. For example, SubTotal 100.00, TaxCharges 7.25 and
        ''' FreightCharges 12.00 stay three values, and a grand total of 119.25 exists only if a
        ''' caller sums them.
        ''' </summary>
        Private taxChargesField As Decimal
        
        Private freightChargesField As Decimal
        
        Private subTotalField As Decimal
        
        ''' <summary>
        ''' Holds the CreditCard object by reference: the getter returns this same instance, so
        ''' edits made through it change this payment record. Nothing means no card element is
        ''' serialized.
        ''' </summary>
        Private creditCardField As CreditCard
        
        ''' <summary>
        ''' Stored independently of FundCaptureDate; setting the flag does not stamp a date, and
        ''' assigning a date does not set the flag.
        ''' </summary>
        Private submittedForCaptureField As Boolean
        
        Private dealerHandlingFeeField As Decimal
        
        Private fundCaptureDateField As Date
        
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property OrderID() As Integer
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
            End Set
        End Property
        
        Public Property AuthorizeNetTransactionID() As String
            Get
                Return Me.authorizeNetTransactionIDField
            End Get
            Set
                Me.authorizeNetTransactionIDField = value
            End Set
        End Property
        
        Public Property AuthorizeNetAuthorizationNumber() As String
            Get
                Return Me.authorizeNetAuthorizationNumberField
            End Get
            Set
                Me.authorizeNetAuthorizationNumberField = value
            End Set
        End Property
        
        Public Property OrderDate() As Date
            Get
                Return Me.orderDateField
            End Get
            Set
                Me.orderDateField = value
            End Set
        End Property
        
        Public Property TaxCharges() As Decimal
            Get
                Return Me.taxChargesField
            End Get
            Set
                Me.taxChargesField = value
            End Set
        End Property
        
        Public Property FreightCharges() As Decimal
            Get
                Return Me.freightChargesField
            End Get
            Set
                Me.freightChargesField = value
            End Set
        End Property
        
        Public Property SubTotal() As Decimal
            Get
                Return Me.subTotalField
            End Get
            Set
                Me.subTotalField = value
            End Set
        End Property
        
        Public Property CreditCard() As CreditCard
            Get
                Return Me.creditCardField
            End Get
            Set
                Me.creditCardField = value
            End Set
        End Property
        
        Public Property SubmittedForCapture() As Boolean
            Get
                Return Me.submittedForCaptureField
            End Get
            Set
                Me.submittedForCaptureField = value
            End Set
        End Property
        
        Public Property DealerHandlingFee() As Decimal
            Get
                Return Me.dealerHandlingFeeField
            End Get
            Set
                Me.dealerHandlingFeeField = value
            End Set
        End Property
        
        Public Property FundCaptureDate() As Date
            Get
                Return Me.fundCaptureDateField
            End Get
            Set
                Me.fundCaptureDateField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04")>  _
    Partial Public Class OrderItem
        
        ''' <summary>
        ''' One line of an order: a product, a quantity, two stock flags and a
        ''' CentralShippingLocation. This type's XmlType namespace string lacks the trailing slash
        ''' that the other order types carry. XML namespaces are compared as exact strings, so
        ''' OrderItem elements fall in a different namespace from Order and are matched only under
        ''' this exact one.
        ''' </summary>
        Private idField As Integer
        
        Private productField As OrderProduct
        
        ''' <summary>
        ''' Quantity is an unchecked Integer; zero or negative values are stored and serialized as
        ''' given.
        ''' </summary>
        Private quantityField As Integer
        
        ''' <summary>
        ''' IsBackOrdered and IsAvailable (169) are unrelated flags, so both may be True, or both
        ''' False, at the same time.
        ''' </summary>
        Private isBackOrderedField As Boolean
        
        Private isAvailableField As Boolean
        
        ''' <summary>
        ''' Holds a CentralShippingLocation reference or Nothing; when Nothing, the element is
        ''' omitted from the XML.
        ''' </summary>
        Private cslField As CentralShippingLocation
        
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Product() As OrderProduct
            Get
                Return Me.productField
            End Get
            Set
                Me.productField = value
            End Set
        End Property
        
        Public Property Quantity() As Integer
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property
        
        Public Property IsBackOrdered() As Boolean
            Get
                Return Me.isBackOrderedField
            End Get
            Set
                Me.isBackOrderedField = value
            End Set
        End Property
        
        Public Property IsAvailable() As Boolean
            Get
                Return Me.isAvailableField
            End Get
            Set
                Me.isAvailableField = value
            End Set
        End Property
        
        Public Property Csl() As CentralShippingLocation
            Get
                Return Me.cslField
            End Get
            Set
                Me.cslField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/dealers/2006/04")>  _
    Partial Public Class Portal
        
        ''' <summary>
        ''' Portal settings held by a Dealer through Dealer.Portal. All members are plain values
        ''' with no checks, so an empty Name or a negative template ID passes through unchanged.
        ''' </summary>
        Private nameField As String
        
        Private idField As Integer
        
        Private enabledField As Boolean
        
        ''' <summary>
        ''' BaseURL and LogoFile (247) are raw strings; nothing here parses or validates them as
        ''' addresses or paths.
        ''' </summary>
        Private baseURLField As String
        
        ''' <summary>
        ''' TemplateSchemeID and TemplateID (245) are separate integers with no relation enforced.
        ''' An unset one reads and serializes as 0.
        ''' </summary>
        Private templateSchemeIDField As Integer
        
        Private templateIDField As Integer
        
        Private logoFileField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' Listed and Enabled (239) are independent flags; either may be True while the other is
        ''' False.
        ''' </summary>
        Private listedField As Boolean
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
        
        Public Property BaseURL() As String
            Get
                Return Me.baseURLField
            End Get
            Set
                Me.baseURLField = value
            End Set
        End Property
        
        Public Property TemplateSchemeID() As Integer
            Get
                Return Me.templateSchemeIDField
            End Get
            Set
                Me.templateSchemeIDField = value
            End Set
        End Property
        
        Public Property TemplateID() As Integer
            Get
                Return Me.templateIDField
            End Get
            Set
                Me.templateIDField = value
            End Set
        End Property
        
        Public Property LogoFile() As String
            Get
                Return Me.logoFileField
            End Get
            Set
                Me.logoFileField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        Public Property Listed() As Boolean
            Get
                Return Me.listedField
            End Get
            Set
                Me.listedField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/dealers/2006/04")>  _
    Partial Public Class GlobalDealerOptions
        
        ''' <summary>
        ''' Pricing options referenced by Dealer.GlobalOptions. EnforceMinimumMarkup and
        ''' MinimumMarkupPercentage are stored separately, so a percentage can be present while
        ''' enforcement is False. The class only carries the values and applies neither.
        ''' </summary>
        Private allowRetailPriceToDropBelowCostField As Boolean
        
        Private enforceMinimumMarkupField As Boolean
        
        ''' <summary>
        ''' Decimal keeps base-ten values exact, so 12.5 round-trips through XML as exactly 12.5
        ''' with no binary rounding.
        ''' </summary>
        Private minimumMarkupPercentageField As Decimal
        
        Public Property AllowRetailPriceToDropBelowCost() As Boolean
            Get
                Return Me.allowRetailPriceToDropBelowCostField
            End Get
            Set
                Me.allowRetailPriceToDropBelowCostField = value
            End Set
        End Property
        
        Public Property EnforceMinimumMarkup() As Boolean
            Get
                Return Me.enforceMinimumMarkupField
            End Get
            Set
                Me.enforceMinimumMarkupField = value
            End Set
        End Property
        
        Public Property MinimumMarkupPercentage() As Decimal
            Get
                Return Me.minimumMarkupPercentageField
            End Get
            Set
                Me.minimumMarkupPercentageField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/dealers/2006/04")>  _
    Partial Public Class DealerPriceConstraints
        
        ''' <summary>
        ''' Two independent booleans, both False on a new instance, so a default-constructed object
        ''' reads as allowing neither case.
        ''' </summary>
        Private allowPriceBelowCostField As Boolean
        
        Private allowPriceBelowCostPlusHandlingFeeField As Boolean
        
        Public Property AllowPriceBelowCost() As Boolean
            Get
                Return Me.allowPriceBelowCostField
            End Get
            Set
                Me.allowPriceBelowCostField = value
            End Set
        End Property
        
        Public Property AllowPriceBelowCostPlusHandlingFee() As Boolean
            Get
                Return Me.allowPriceBelowCostPlusHandlingFeeField
            End Get
            Set
                Me.allowPriceBelowCostPlusHandlingFeeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/dealers/2006/04")>  _
    Partial Public MustInherit Class HandlingFee
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/dealers/2006/04"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PercentageMarkup))>  _
    Partial Public MustInherit Class Markup
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/dealers/2006/04")>  _
    Partial Public Class PercentageMarkup
        Inherits Markup
        
        ''' <summary>
        ''' The only concrete Markup subtype here. Because Markup names it with XmlInclude, a
        ''' DefaultMarkup element carrying an xsi:type for this class deserializes into a
        ''' PercentageMarkup. Percent has no range check, so 0 or negative values are accepted as
        ''' given.
        ''' </summary>
        Private percentField As Decimal
        
        Public Property Percent() As Decimal
            Get
                Return Me.percentField
            End Get
            Set
                Me.percentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/dealers/2006/04")>  _
    Partial Public Class Dealer
        
        ''' <summary>
        ''' Aggregates one dealer's identity and contact strings with references to pricing settings
        ''' and a Portal. Each reference may be Nothing and is then omitted from the XML. The
        ''' objects are shared rather than copied, so one GlobalDealerOptions instance assigned to
        ''' two dealers is the same object in both.
        ''' </summary>
        Private customerNumberField As String
        
        Private companyNameField As String
        
        ''' <summary>
        ''' Typed as the MustInherit Markup, so the field holds Nothing or a subtype instance. On
        ''' serialization the XmlSerializer adds an xsi:type attribute naming the concrete class,
        ''' such as PercentageMarkup, so the receiver can rebuild the right type.
        ''' </summary>
        Private defaultMarkupField As Markup
        
        Private vanityField As VanityPriceType
        
        ''' <summary>
        ''' HandlingFee is MustInherit, so this field holds Nothing or an instance of a derived
        ''' class. The serializer has to know that derived type to read or write it, the way Markup
        ''' makes PercentageMarkup known through XmlInclude.
        ''' </summary>
        Private handlingFeeField As HandlingFee
        
        Private priceConstraintsField As DealerPriceConstraints
        
        Private globalOptionsField As GlobalDealerOptions
        
        Private portalField As Portal
        
        ''' <summary>
        ''' Address, City, State and Zip are flat strings here, unlike the structured Address class
        ''' that Contact uses. No code in these types converts between the two shapes.
        ''' </summary>
        Private addressField As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private zipField As String
        
        Private nameField As String
        
        Private emailField As String
        
        ''' <summary>
        ''' CreateDate reads as Date.MinValue if never assigned, and that value is serialized like
        ''' any other date.
        ''' </summary>
        Private createDateField As Date
        
        ''' <summary>
        ''' Kept apart from CustomerNumber; the two strings are neither compared nor kept in step.
        ''' </summary>
        Private sppCustomerNumberField As String
        
        ''' <summary>
        ''' A string rather than a number, so formatting such as leading zeros is preserved exactly.
        ''' </summary>
        Public Property CustomerNumber() As String
            Get
                Return Me.customerNumberField
            End Get
            Set
                Me.customerNumberField = value
            End Set
        End Property
        
        Public Property CompanyName() As String
            Get
                Return Me.companyNameField
            End Get
            Set
                Me.companyNameField = value
            End Set
        End Property
        
        Public Property DefaultMarkup() As Markup
            Get
                Return Me.defaultMarkupField
            End Get
            Set
                Me.defaultMarkupField = value
            End Set
        End Property
        
        Public Property Vanity() As VanityPriceType
            Get
                Return Me.vanityField
            End Get
            Set
                Me.vanityField = value
            End Set
        End Property
        
        Public Property HandlingFee() As HandlingFee
            Get
                Return Me.handlingFeeField
            End Get
            Set
                Me.handlingFeeField = value
            End Set
        End Property
        
        Public Property PriceConstraints() As DealerPriceConstraints
            Get
                Return Me.priceConstraintsField
            End Get
            Set
                Me.priceConstraintsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the shared GlobalDealerOptions instance itself, so a change made through it is
        ''' seen by every Dealer holding the same object.
        ''' </summary>
        Public Property GlobalOptions() As GlobalDealerOptions
            Get
                Return Me.globalOptionsField
            End Get
            Set
                Me.globalOptionsField = value
            End Set
        End Property
        
        Public Property Portal() As Portal
            Get
                Return Me.portalField
            End Get
            Set
                Me.portalField = value
            End Set
        End Property
        
        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property Zip() As String
            Get
                Return Me.zipField
            End Get
            Set
                Me.zipField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property CreateDate() As Date
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        Public Property SppCustomerNumber() As String
            Get
                Return Me.sppCustomerNumberField
            End Get
            Set
                Me.sppCustomerNumberField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04/")>  _
    Partial Public Class Address
        
        ''' <summary>
        ''' Structured postal address held by Contact. PostalCode and ZipCodeExtension are separate
        ''' strings that nothing here joins or splits. A caller holding 12345-6789 must divide it
        ''' into 12345 and 6789 itself, and rejoin them with the hyphen when it needs the combined
        ''' form.
        ''' </summary>
        Private streetAddress1Field As String
        
        Private streetAddress2Field As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private postalCodeField As String
        
        Private zipCodeExtensionField As String
        
        ''' <summary>
        ''' Country is free text with no list of allowed codes checked.
        ''' </summary>
        Private countryField As String
        
        Public Property StreetAddress1() As String
            Get
                Return Me.streetAddress1Field
            End Get
            Set
                Me.streetAddress1Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' StreetAddress2 may be Nothing; its element is then omitted, not written empty.
        ''' </summary>
        Public Property StreetAddress2() As String
            Get
                Return Me.streetAddress2Field
            End Get
            Set
                Me.streetAddress2Field = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property PostalCode() As String
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        Public Property ZipCodeExtension() As String
            Get
                Return Me.zipCodeExtensionField
            End Get
            Set
                Me.zipCodeExtensionField = value
            End Set
        End Property
        
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04/")>  _
    Partial Public Class Contact
        
        ''' <summary>
        ''' Person and company details that Order uses twice, as ShippingInfo and as BillingInfo.
        ''' Each phone number is split into area code, exchange, number and extension strings, and
        ''' none of the parts is validated or joined here.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Holds an Address by reference; assigning one Address to two contacts makes them share
        ''' it, so an edit through one shows through the other.
        ''' </summary>
        Private addressField As Address
        
        Private companyField As String
        
        Private lastNameField As String
        
        Private firstNameField As String
        
        Private middleNameField As String
        
        Private suffixField As String
        
        Private titleField As String
        
        Private emailAddressField As String
        
        ''' <summary>
        ''' The four day-phone parts and the four evening-phone parts (745) are strings, so leading
        ''' zeros and an empty extension survive. For example, area code 012 stays "012" instead of
        ''' becoming the integer 12.
        ''' </summary>
        Private dayPhoneAreaCodeField As String
        
        Private dayPhoneExchangeField As String
        
        Private dayPhoneNumberField As String
        
        Private dayPhoneExtensionField As String
        
        Private eveningPhoneAreaCodeField As String
        
        Private eveningPhoneExchangeField As String
        
        Private eveningPhoneNumberField As String
        
        Private eveningPhoneExtensionField As String
        
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Address() As Address
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        Public Property Company() As String
            Get
                Return Me.companyField
            End Get
            Set
                Me.companyField = value
            End Set
        End Property
        
        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property
        
        Public Property FirstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        Public Property MiddleName() As String
            Get
                Return Me.middleNameField
            End Get
            Set
                Me.middleNameField = value
            End Set
        End Property
        
        Public Property Suffix() As String
            Get
                Return Me.suffixField
            End Get
            Set
                Me.suffixField = value
            End Set
        End Property
        
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        Public Property EmailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set
                Me.emailAddressField = value
            End Set
        End Property
        
        Public Property DayPhoneAreaCode() As String
            Get
                Return Me.dayPhoneAreaCodeField
            End Get
            Set
                Me.dayPhoneAreaCodeField = value
            End Set
        End Property
        
        Public Property DayPhoneExchange() As String
            Get
                Return Me.dayPhoneExchangeField
            End Get
            Set
                Me.dayPhoneExchangeField = value
            End Set
        End Property
        
        Public Property DayPhoneNumber() As String
            Get
                Return Me.dayPhoneNumberField
            End Get
            Set
                Me.dayPhoneNumberField = value
            End Set
        End Property
        
        Public Property DayPhoneExtension() As String
            Get
                Return Me.dayPhoneExtensionField
            End Get
            Set
                Me.dayPhoneExtensionField = value
            End Set
        End Property
        
        Public Property EveningPhoneAreaCode() As String
            Get
                Return Me.eveningPhoneAreaCodeField
            End Get
            Set
                Me.eveningPhoneAreaCodeField = value
            End Set
        End Property
        
        Public Property EveningPhoneExchange() As String
            Get
                Return Me.eveningPhoneExchangeField
            End Get
            Set
                Me.eveningPhoneExchangeField = value
            End Set
        End Property
        
        Public Property EveningPhoneNumber() As String
            Get
                Return Me.eveningPhoneNumberField
            End Get
            Set
                Me.eveningPhoneNumberField = value
            End Set
        End Property
        
        Public Property EveningPhoneExtension() As String
            Get
                Return Me.eveningPhoneExtensionField
            End Get
            Set
                Me.eveningPhoneExtensionField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04/")>  _
    Partial Public Class Order
        
        ''' <summary>
        ''' Root record of one order. Value-type members (Guid, ID, dates, flags) always appear in
        ''' the XML with their defaults when unset, while reference members (contacts, dealer,
        ''' items, payment and tax info) are omitted when Nothing. Guid stays Guid.Empty until
        ''' assigned, because nothing here creates one.
        ''' </summary>
        Private guidField As System.Guid
        
        ''' <summary>
        ''' ID and Number (918) are kept separately; neither is derived from the other or from Guid.
        ''' </summary>
        Private idField As Integer
        
        Private numberField As String
        
        Private shippingTypeField As UpsShippingType
        
        ''' <summary>
        ''' ShippingInfo and BillingInfo (924) are independent Contact references.
        ''' BillingSameAsShipping neither copies nor links them, so with the flag True, BillingInfo
        ''' holds whatever was last assigned to it, possibly Nothing.
        ''' </summary>
        Private shippingInfoField As Contact
        
        Private billingInfoField As Contact
        
        Private billingSameAsShippingField As Boolean
        
        ''' <summary>
        ''' Each order carries the whole Dealer object, so serializing an Order also writes that
        ''' dealer's pricing settings and Portal.
        ''' </summary>
        Private dealerField As Dealer
        
        ''' <summary>
        ''' The setter stores the given array itself, not a copy, so later changes to that array's
        ''' elements show through the Order. A Nothing array is omitted from the XML, while an empty
        ''' array is written as an empty element, so readers of Items must handle both.
        ''' </summary>
        Private itemsField() As OrderItem
        
        Private paymentInfoField As OrderPaymentInfo
        
        Private taxInfoField As OrderTaxInfo
        
        ''' <summary>
        ''' CreatedDate, ProcessedDate (940) and PlacedDate (944) default to Date.MinValue. The
        ''' IsProcessed and IsPlaced flags are separate fields: assigning a date does not set a
        ''' flag, and setting a flag does not stamp a date.
        ''' </summary>
        Private createdDateField As Date
        
        Private isProcessedField As Boolean
        
        Private processedDateField As Date
        
        Private isPlacedField As Boolean
        
        Private placedDateField As Date
        
        ''' <summary>
        ''' A second order-number string alongside Number; nothing keeps the two in step.
        ''' </summary>
        Private preludeOrderNumberField As String
        
        ''' <summary>
        ''' Free-text branch value, stored as given and not checked against any list.
        ''' </summary>
        Private creditedBranchField As String
        
        Public Property Guid() As System.Guid
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
            End Set
        End Property
        
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
        
        Public Property ShippingType() As UpsShippingType
            Get
                Return Me.shippingTypeField
            End Get
            Set
                Me.shippingTypeField = value
            End Set
        End Property
        
        Public Property ShippingInfo() As Contact
            Get
                Return Me.shippingInfoField
            End Get
            Set
                Me.shippingInfoField = value
            End Set
        End Property
        
        Public Property BillingInfo() As Contact
            Get
                Return Me.billingInfoField
            End Get
            Set
                Me.billingInfoField = value
            End Set
        End Property
        
        Public Property BillingSameAsShipping() As Boolean
            Get
                Return Me.billingSameAsShippingField
            End Get
            Set
                Me.billingSameAsShippingField = value
            End Set
        End Property
        
        Public Property Dealer() As Dealer
            Get
                Return Me.dealerField
            End Get
            Set
                Me.dealerField = value
            End Set
        End Property
        
        Public Property Items() As OrderItem()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        Public Property PaymentInfo() As OrderPaymentInfo
            Get
                Return Me.paymentInfoField
            End Get
            Set
                Me.paymentInfoField = value
            End Set
        End Property
        
        Public Property TaxInfo() As OrderTaxInfo
            Get
                Return Me.taxInfoField
            End Get
            Set
                Me.taxInfoField = value
            End Set
        End Property
        
        Public Property CreatedDate() As Date
            Get
                Return Me.createdDateField
            End Get
            Set
                Me.createdDateField = value
            End Set
        End Property
        
        Public Property IsProcessed() As Boolean
            Get
                Return Me.isProcessedField
            End Get
            Set
                Me.isProcessedField = value
            End Set
        End Property
        
        Public Property ProcessedDate() As Date
            Get
                Return Me.processedDateField
            End Get
            Set
                Me.processedDateField = value
            End Set
        End Property
        
        Public Property IsPlaced() As Boolean
            Get
                Return Me.isPlacedField
            End Get
            Set
                Me.isPlacedField = value
            End Set
        End Property
        
        Public Property PlacedDate() As Date
            Get
                Return Me.placedDateField
            End Get
            Set
                Me.placedDateField = value
            End Set
        End Property
        
        Public Property PreludeOrderNumber() As String
            Get
                Return Me.preludeOrderNumberField
            End Get
            Set
                Me.preludeOrderNumberField = value
            End Set
        End Property
        
        Public Property CreditedBranch() As String
            Get
                Return Me.creditedBranchField
            End Get
            Set
                Me.creditedBranchField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04/")>  _
    Partial Public Class OrderHistory
        
        ''' <summary>
        ''' Bundles one Order with what followed it. The refunds, tracking-number and invoice arrays
        ''' may each be Nothing or empty independently, and their entries are not checked against
        ''' the order's items or totals.
        ''' </summary>
        Private orderField As Order
        
        Private refundsField() As Refund
        
        ''' <summary>
        ''' One string per tracking number; duplicates and empty strings are kept as given.
        ''' </summary>
        Private trackingNumbersField() As String
        
        Private invoicesField() As Invoice
        
        Public Property Order() As Order
            Get
                Return Me.orderField
            End Get
            Set
                Me.orderField = value
            End Set
        End Property
        
        Public Property Refunds() As Refund()
            Get
                Return Me.refundsField
            End Get
            Set
                Me.refundsField = value
            End Set
        End Property
        
        Public Property TrackingNumbers() As String()
            Get
                Return Me.trackingNumbersField
            End Get
            Set
                Me.trackingNumbersField = value
            End Set
        End Property
        
        Public Property Invoices() As Invoice()
            Get
                Return Me.invoicesField
            End Get
            Set
                Me.invoicesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qualatra.com/")>  _
    Partial Public Class PoolWidgetEarningsMonthYear
        
        ''' <summary>
        ''' Pairs a date with an earnings amount, and an array of these is what
        ''' GetPoolWidgetEarningsCompletedEventArgs.Result returns. Its XmlType namespace is the
        ''' service's root namespace rather than the orders or dealers ones, so it serializes under
        ''' a different namespace from those types.
        ''' </summary>
        Private dateField As Date
        
        ''' <summary>
        ''' Any month or year grouping comes only from the type's name; the Date member holds a full
        ''' date value and nothing truncates it.
        ''' </summary>
        Private earningsField As Decimal
        
        ''' <summary>
        ''' Brackets are needed because Date is a VB keyword; they let the property take that name,
        ''' and its XML element is named Date.
        ''' </summary>
        Public Property [Date]() As Date
            Get
                Return Me.dateField
            End Get
            Set
                Me.dateField = value
            End Set
        End Property
        
        Public Property Earnings() As Decimal
            Get
                Return Me.earningsField
            End Get
            Set
                Me.earningsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://qualatra.com/")>  _
    Partial Public Class Permissions
        
        ''' <summary>
        ''' Three feature flags returned by GetPermissions. A new instance has all three False, so a
        ''' default-constructed object grants none of them.
        ''' </summary>
        Private isPoolWidgetCustomerField As Boolean
        
        Private enableMultiBranchField As Boolean
        
        Private displayYesNoOnlyField As Boolean
        
        Public Property IsPoolWidgetCustomer() As Boolean
            Get
                Return Me.isPoolWidgetCustomerField
            End Get
            Set
                Me.isPoolWidgetCustomerField = value
            End Set
        End Property
        
        Public Property EnableMultiBranch() As Boolean
            Get
                Return Me.enableMultiBranchField
            End Get
            Set
                Me.enableMultiBranchField = value
            End Set
        End Property
        
        Public Property DisplayYesNoOnly() As Boolean
            Get
                Return Me.displayYesNoOnlyField
            End Get
            Set
                Me.displayYesNoOnlyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetPermissionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Event data for a finished asynchronous GetPermissions call. The base
        ''' AsyncCompletedEventArgs keeps the error, the cancelled flag and the user state, and this
        ''' class adds only the raw results array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly. The results array is kept as given, without
        ''' copying, and MyBase.New runs first so that Error, Cancelled and UserState are set before
        ''' results is stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Permissions
            Get
                ' RaiseExceptionIfNecessary throws an InvalidOperationException if the call was
                ' cancelled, or a TargetInvocationException wrapping Error if it failed. Calling
                ' it before indexing means a failed call reports its real cause, not whatever
                ' reading results(0) would raise.
                Me.RaiseExceptionIfNecessary
                ' The first element holds the method's return value. CType returns Nothing when
                ' that element is Nothing and throws InvalidCastException if it holds some other
                ' type.
                Return CType(Me.results(0),Permissions)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetRetailMarkupByProductCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same pattern as the GetPermissions result, but the value comes back as an XmlNode: the
        ''' response is handed over as raw XML for the caller to navigate instead of being mapped to
        ''' a class.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the stored node itself, so a handler that modifies it changes what any
                ' later handler of the same event sees.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetRetailMarkupStructureZipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Also yields an XmlNode, whose shape is set by the service response and described by no
        ''' class here.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference only; nothing is read from it until Result is accessed.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetRetailMarkupStructureZipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The set operation reports back as an XmlNode. Error is only set when the call itself
        ''' threw, so any success or failure detail carried in the response must be read from that
        ''' node.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Runs on every read, so on a failed call each access to Result throws again
                ' instead of returning a cached value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetRetailGlobalOptionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returns the options as raw XML instead of the GlobalDealerOptions class above, so a
        ''' caller needing the typed form maps the fields itself.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ApplyRetailPriceChangeToB2CCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result is a MarkupType array. CType checks the runtime type of results(0), so anything
        ''' other than an array of MarkupType, or of a type derived from it, throws
        ''' InvalidCastException.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MarkupType()
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing and an empty array are both passed through unchanged, so a caller must
                ' tell them apart itself.
                Return CType(Me.results(0),MarkupType())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetPoolWidgetEarningsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Yields one PoolWidgetEarningsMonthYear per entry the service returned, in the order
        ''' received, and nothing here sorts or totals them. For example, entries of 10.50 and 4.25
        ''' add up to 14.75 only if the caller sums them.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PoolWidgetEarningsMonthYear()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PoolWidgetEarningsMonthYear())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetPoolWidgetOrdersZipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Yields OrderHistory records, each with its full Order graph, so a large result holds
        ''' every nested dealer, contact and item object in memory at once.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As OrderHistory()
            Get
                ' An empty array means the call succeeded with no records; a failure surfaces as
                ' an exception from the line above instead.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),OrderHistory())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetDealerProductPriceInfoZipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Unlike the other results named Zip, which are arrays or XML, this one returns a single
        ''' ProductPriceChangeType object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ProductPriceChangeType
            Get
                ' The cast succeeds for a ProductPriceChangeType or any subclass; any other type
                ' throws InvalidCastException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ProductPriceChangeType)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetDealerProductPriceInfoByProductCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returns an array of DealerType, a type distinct from the Dealer class above. The two are
        ''' not interchangeable, and no conversion between them exists in these types.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DealerType()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DealerType())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetDealerRetailPriceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The only value-type Result here: results(0) holds a boxed Decimal that CType unboxes, so
        ''' a boxed 19.99 comes back as 19.99D.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Decimal
            Get
                Me.RaiseExceptionIfNecessary
                ' If results(0) is Nothing, CType yields 0 instead of throwing, so through this
                ' property a zero price cannot be told apart from an empty result.
                Return CType(Me.results(0),Decimal)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateDealerProductPriceInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returns a MarkupType array like ApplyRetailPriceChangeToB2C; the update's outcome
        ''' reaches the caller only through that array or through Error.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MarkupType()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MarkupType())
            End Get
        End Property
    End Class
End Namespace
