// Stand-in for the card-processing gateways (the TXRetail31 and CreditIDTechEnhanced services that
// SolveTia's ObleVio, MWStaging, MWIdTechRetail and MWIdTechStaging clients call): a payment
// gateway is not rebuilt, so every request, whatever the operation, is answered declined.
using System.Xml.Linq;

namespace WebServices
{
    public static class CardGateway
    {
        const string CreditIDTechEnhanced = "http://schemas.merchantwarehouse.com/merchantware/40/CreditIDTechEnhanced/";

        public static XElement Answer(string operation, XElement request)
        {
            XNamespace ns = request.Name.Namespace;
            XElement result = new XElement(ns + (operation + "Result"));
            if (ns == CreditIDTechEnhanced)
            {
                // CreditResponse4, members in contract order.
                result.Add(new XElement(ns + "ApprovalStatus", "DECLINED"),
                           new XElement(ns + "ErrorMessage", "Card declined"));
            }
            else
            {
                // RetailTransactionStatusInfo2 (TXRetail31), members in contract order.
                result.Add(new XElement(ns + "OrderNumber", SoapServer.Param(request, "strOrderNumber")),
                           new XElement(ns + "ApprovalStatus", "DECLINED"),
                           new XElement(ns + "CardHolder", SoapServer.Param(request, "strCardHolder")),
                           new XElement(ns + "Amount", SoapServer.Param(request, "strAmount")));
            }
            return new XElement(ns + (operation + "Response"), result);
        }
    }
}
