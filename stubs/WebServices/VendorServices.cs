// Stand-in for the vendor's own services: the account/licence and update service
// (MainWebService120100, and 120059 that 008 calls), the utilities services
// (UtilitiesWebService120078/120001), the demo-account service (MobileDemoWebService130000) and
// the licence server (LicenseManagementService). A licence, account or update server is not
// rebuilt: every call is refused with a SOAP fault, as when the vendor turns the request down.
using System.Xml.Linq;

namespace WebServices
{
    public static class VendorServices
    {
        public static XElement Answer(string operation, XElement request)
        {
            throw new SoapFault(operation + " refused: the vendor's service is not available to this installation");
        }
    }
}
