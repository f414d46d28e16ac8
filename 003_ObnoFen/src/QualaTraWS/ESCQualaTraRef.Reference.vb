' Holds generated types for a SOAP client of a service whose calls cover orders, products,
' branches and pricing: three enums bound to the service's XML schema namespace and completion
' delegates named after its asynchronous calls. Each delegate takes the sender and an event-args
' object for one call; SetRetailGlobalOptions alone uses plain AsyncCompletedEventArgs, so its
' handler sees only the Cancelled, Error and UserState members, while every other delegate has its
' own args type. In the event-based async pattern a handler should check Error and Cancelled
' before reading any result. Option Strict Off lets this file use late binding and implicit
' narrowing conversions.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace QualaTraWS
    
    ''' <summary>
    ''' XmlSerializer writes and reads these members by name, so the XML carries text such as Visa,
    ''' never a number, and text matching no member name fails to deserialize. Inside .NET the
    ''' members take 0 to 6 in declaration order, Discover 0 through DinersClub 6, so reordering
    ''' them changes any value stored or compared as a number while leaving the XML unchanged.
    ''' Renaming one changes the XML text. The lowercase enRoute is matched exactly as spelled. A
    ''' never-assigned field of this type holds 0 and so serializes as Discover, not as an absent
    ''' value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04/")>  _
    Public Enum CreditCardType
        
        '''<remarks/>
        Discover
        
        '''<remarks/>
        MasterCard
        
        '''<remarks/>
        Visa
        
        '''<remarks/>
        AmericanExpress
        
        '''<remarks/>
        JCB
        
        '''<remarks/>
        enRoute
        
        '''<remarks/>
        DinersClub
    End Enum
    
    ''' <summary>
    ''' Uses the same name-based XML mapping and namespace as CreditCardType. CustomerSatisfaction
    ''' is 0, BrokenDefectiveItem 1 and WrongItemPicked 2. Because an enum field defaults to 0, any
    ''' field of this type left unassigned is sent as CustomerSatisfaction, so code must set the
    ''' reason explicitly whenever another one applies.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04/")>  _
    Public Enum ReturnReasons
        
        '''<remarks/>
        CustomerSatisfaction
        
        '''<remarks/>
        BrokenDefectiveItem
        
        '''<remarks/>
        WrongItemPicked
    End Enum
    
    ''' <summary>
    ''' GRD is 0 and NDA is 1, and both travel as those exact uppercase strings. An unassigned field
    ''' of this type therefore sends GRD. A new member keeps existing numeric values only if it goes
    ''' at the end, since inserting one earlier shifts the numbers of the members after it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.qualatra.com/b2c/orders/2006/04/")>  _
    Public Enum UpsShippingType
        
        '''<remarks/>
        GRD
        
        '''<remarks/>
        NDA
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub ProductUpdateByBranchCompletedEventHandler(ByVal sender As Object, ByVal e As ProductUpdateByBranchCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetBranchInfoZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetBranchInfoZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetRetailMarkupStructureZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetRetailMarkupStructureZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SetRetailMarkupStructureZipCompletedEventHandler(ByVal sender As Object, ByVal e As SetRetailMarkupStructureZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetOpenOrdersCompletedEventHandler(ByVal sender As Object, ByVal e As GetOpenOrdersCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetInvoicesCompletedEventHandler(ByVal sender As Object, ByVal e As GetInvoicesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetInvoicesExCompletedEventHandler(ByVal sender As Object, ByVal e As GetInvoicesExCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetPoolWidgetOrdersZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetPoolWidgetOrdersZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetPoolWidgetEarningsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPoolWidgetEarningsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetPermissionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPermissionsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetCatalogUpdateZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetCatalogUpdateZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub ApplyRetailPriceChangeToB2CCompletedEventHandler(ByVal sender As Object, ByVal e As ApplyRetailPriceChangeToB2CCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetAvailabilityAtBranchCompletedEventHandler(ByVal sender As Object, ByVal e As GetAvailabilityAtBranchCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As GetAvailabilityCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetAvailability_MultiBranchCompletedEventHandler(ByVal sender As Object, ByVal e As GetAvailability_MultiBranchCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetBannerAdsCompletedEventHandler(ByVal sender As Object, ByVal e As GetBannerAdsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetBranchInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetBranchInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetBranchStockedItemsCompletedEventHandler(ByVal sender As Object, ByVal e As GetBranchStockedItemsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetBranchStockedItemsZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetBranchStockedItemsZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetCatalogUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As GetCatalogUpdateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetCostUpdateFastCompletedEventHandler(ByVal sender As Object, ByVal e As GetCostUpdateFastCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetDealerProductPriceInfoByProductCompletedEventHandler(ByVal sender As Object, ByVal e As GetDealerProductPriceInfoByProductCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetDealerProductPriceInfoZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetDealerProductPriceInfoZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetDealerRetailPriceCompletedEventHandler(ByVal sender As Object, ByVal e As GetDealerRetailPriceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetProductUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductUpdateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetProductUpdateZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductUpdateZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetRecommendedStockingItemsCompletedEventHandler(ByVal sender As Object, ByVal e As GetRecommendedStockingItemsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetRetailGlobalOptionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetRetailGlobalOptionsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetRetailMarkupByProductCompletedEventHandler(ByVal sender As Object, ByVal e As GetRetailMarkupByProductCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub IsAvailableCompletedEventHandler(ByVal sender As Object, ByVal e As IsAvailableCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub PlaceB2COrderCompletedEventHandler(ByVal sender As Object, ByVal e As PlaceB2COrderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub PlacePurchaseOrderCompletedEventHandler(ByVal sender As Object, ByVal e As PlacePurchaseOrderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub ProductUpdateByBranchZipCompletedEventHandler(ByVal sender As Object, ByVal e As ProductUpdateByBranchZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub RegisterCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SetRetailGlobalOptionsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub UpdateDealerProductPriceInfoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDealerProductPriceInfoCompletedEventArgs)
End Namespace
