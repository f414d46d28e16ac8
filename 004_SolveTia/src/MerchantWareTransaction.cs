/*
 * Holds the state of one card sale against a hosted payment service and runs it by one of two
 * paths. On the hosted-page path, Validate checks the inputs, RequestURL and RequestParams build
 * the request, and Parse reads the result back from the returned URL. On the direct path, SOAP
 * calls run an encrypted swipe sale or a repeat sale on a stored reference. Both paths write their
 * outcome into the same properties (Status, Success, ErrorDescription, RefID, AuthCode, AVS and CV
 * codes), which AVSDescription, CVVDescription and CardNameFromEnum turn into text. Static helpers
 * build and split the TransactionID strings that tag dispatch and prepay sales.
 */
using System;
using System.Text.RegularExpressions;
using Newtonsoft.Json;

namespace SolveTia
{
    /// <summary>
    /// Properties are both request inputs and response outputs: Parse and the sale methods
    /// overwrite Status, RefID, CardholderName, TransactionID and others. Reusing an instance
    /// therefore carries the last result into the next request.
    /// </summary>
    public class MerchantWareTransaction
    {
        /// <summary>
        /// Numeric values line up with the integer card type codes that Parse converts and that the
        /// SOAP responses return. A code outside 0 to 11 still casts without error but has no named
        /// member.
        /// </summary>
        public enum eCardType
        {
            UNKNOWN = 0,
            AMEX = 1,
            DISCOVER = 2,
            MASTERCARD = 3,
            VISA = 4,
            DEBIT = 5,
            EBT = 6,
            EGC = 7,
            WEX = 8,
            VOYAGER = 9,
            JCB = 10,
            CUP = 11
        }

        /// <summary>
        /// Values come from integer entry codes, read by Parse or cast from the SOAP responses; an
        /// unlisted number casts to an unnamed value.
        /// </summary>
        public enum eEntryType
        {
            UNKNOWN = 0,
            KEYED = 1,
            SWIPE = 2,
            AUTHORIZATION = 3
        }

        /// <summary>
        /// Upper bound Validate enforces on Amount: an amount equal to it passes, while 1000000.00
        /// fails.
        /// </summary>
        private const double MAXCHARGE = 999999.99;

        /// <summary>
        /// Switches RequestURL and all three SOAP sale methods between the staging and live
        /// endpoints or clients.
        /// </summary>
        public bool UseStaging { get; set; }

        /// <summary>
        /// Only RequestURL reads this, choosing the mobile page over the web page.
        /// </summary>
        public bool Mobile { get; set; }

        public string SiteID { get; set; }

        public string Key { get; set; }

        public string Name { get; set; }

        public double Amount { get; set; }

        public string TechID { get; set; }

        public string OrderNumber { get; set; }

        public string CardholderAddress { get; set; }

        public string CardholderZip { get; set; }

        public string CardholderName { get; set; }

        public string ChargingCompanyName { get; set; }

        public string Product { get; set; }

        public string ProductVersion { get; set; }

        public string LogoLocation { get; set; }

        public string RedirectLocation { get; set; }

        /// <summary>
        /// Sent to the service when non-empty, and overwritten by Parse from the result;
        /// BuildTransactionID produces the shapes ParseTransactionID can split.
        /// </summary>
        public string TransactionID { get; set; }

        public bool ForceDuplicate { get; set; }

        /// <summary>
        /// RequestParams doesn't send this; the SOAP methods do, and the two encrypted sales fill
        /// it from TechID when it is empty.
        /// </summary>
        public string RegisterNumber { get; set; }

        public string ResultURL { get; set; }

        public string Status { get; set; }

        /// <summary>
        /// Output of an approved sale and input to RecurSale, which replaces it with the new
        /// reference on approval.
        /// </summary>
        public string RefID { get; set; }
        
        public string AuthCode { get; set; }
        
        public eCardType CardType { get; set; }

        public string ObfuscatedCardNumber { get; set; }

        public string ExpDate { get; set; }

        public eEntryType EntryType { get; set; }

        public string ErrorDescription { get; set; }
        
        /// <summary>
        /// Parse sets this equal to Success. The encrypted sale methods set it true only on
        /// approval and otherwise leave it as it was.
        /// </summary>
        public bool ValidResultParsed { get; set; }
        
        public bool Success { get; set; }
        
        /// <summary>
        /// Set by Parse when the returned status contains USER_CANCELLED or ERROR, in any case.
        /// </summary>
        public bool Cancelled { get; set; }

        public string AVSCode { get; set; }

        /// <summary>
        /// Maps the single-letter address verification code to a description. Matching is
        /// case-sensitive, so a lowercase x or a null AVSCode falls to Unknown. D and M return the
        /// same text.
        /// </summary>
        public string AVSDescription()
        {
            switch (AVSCode)
            {
                case "X":
                    return "Exact: Address and nine-digit Zip match.";
                case "Y":
                    return "Yes: Address and five-digit Zip match";
                case "A":
                    return "Address: Address matches, Zip does not";
                case "Z":
                    return "5-digit Zip: 5-digit Zip matches, address doesn’t";
                case "W":
                    return "Whole Zip: 9-digit Zip matches, address doesn’t";
                case "N":
                    return "No: Neither address nor Zip matches";
                case "U":
                    return "Unavailable: Address information not available";
                case "G":
                    return "Unavailable: Address information not available for international transaction";
                case "R":
                    return "Retry: System unavailable or time-out";
                case "E":
                    return "Error: Transaction unintelligible for AVS or edit error found in the message that prevents AVS from being performed";
                case "S":
                    return "Not Supported: Issuer doesn’t support AVS service";
                case "B":
                    return "Street Match: Street addresses match for international transaction, but postal code doesn’t";
                case "C":
                    return "Street Address: Street addresses and postal code not verified for international transaction";
                case "D":
                    return "Match: Street addresses and postal codes match for international transaction";
                case "I":
                    return "Not Verified: Address Information not verified for International transaction";
                case "M":
                    return "Match: Street addresses and postal codes match for international transaction";
                case "P":
                    return "Postal Match: Postal codes match for international transaction, but street address doesn’t";
                case "O":
                    return "No response sent";
                case "5":
                    return "Invalid AVS response";
                default:
                    return "Unknown";
            }
        }

        public string CVVCode { get; set; }

        /// <summary>
        /// Maps the card verification result code to a description; a null, lowercase or unlisted
        /// code returns Unknown.
        /// </summary>
        public string CVVDescription()
        {
            switch (CVVCode)
            {
                case "M":
                    return "CVV2/CVC2/CID Match";
                case "N":
                    return "CVV2/CVC2/CID No Match";
                case "P":
                    return "Not Processed";
                case "S":
                    return "Issuer indicates that the CV data should be present on the card, but the merchant has indicated that the CV data is not present on the card.";
                case "U":
                    return "Unknown / Issuer has not certified for CV or issuer has not provided Visa/MasterCard with the CV encryption keys.";
                case "X":
                    return "Server Provider did not respond";
                default:
                    return "Unknown";
            }
        }

        /// <summary>
        /// Starts the request strings as empty rather than null, so Validate reports them as
        /// missing and RequestParams can escape them. Uri.EscapeDataString throws
        /// ArgumentNullException on null.
        /// </summary>
        public MerchantWareTransaction()
        {
            UseStaging = false;
            ForceDuplicate = false;
            Mobile = false;
            Product = "Electronic Service Control";
            SiteID = "";
            Key = "";
            Name = "";
            ProductVersion = "";
            TechID = "";
            OrderNumber = "";
            CardholderAddress = "";
            CardholderZip = "";
            CardholderName = "";
            ChargingCompanyName = "";
            LogoLocation = "";
            RedirectLocation = "";
            TransactionID = "";
            RegisterNumber = "";
        }

        /// <summary>
        /// Chooses one of four endpoints from UseStaging and Mobile: staging and live each have a
        /// mobile page and a web page. Parse treats a URL containing the web page name as carrying
        /// no result.
        /// </summary>
        public string RequestURL()
        {
            if (UseStaging)
            {
                if (Mobile)
                {
                    return "https://staging.merchantware.net/transportweb/transportmobile.aspx";
                }
                else
                {
                    return "https://staging.merchantware.net/transportweb/transportweb.aspx";
                }
            }
            else
            {
                if (Mobile)
                {
                    return "https://transport.merchantware.net/v2/transportmobile.aspx";
                }
                else
                {
                    return "https://transport.merchantware.net/v2/transportweb.aspx";
                }
            }
        }

        /// <summary>
        /// Casing differs between members (Visa, Master Card, AMEX). An integer cast outside the
        /// declared members reaches default and yields an empty string rather than UNKNOWN.
        /// </summary>
        public string CardNameFromEnum(eCardType e)
        {
            switch (e)
            {
                case eCardType.AMEX:
                    return "AMEX";
                case eCardType.CUP:
                    return "CUP";
                case eCardType.DEBIT:
                    return "DEBIT";
                case eCardType.DISCOVER:
                    return "Discover";
                case eCardType.EBT:
                    return "EBT";
                case eCardType.EGC:
                    return "EGC";
                case eCardType.JCB:
                    return "JCB";
                case eCardType.MASTERCARD:
                    return "Master Card";
                case eCardType.UNKNOWN:
                    return "UNKNOWN";
                case eCardType.VISA:
                    return "Visa";
                case eCardType.VOYAGER:
                    return "VOYAGER";
                case eCardType.WEX:
                    return "WEX";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Checks the fields the hosted-page request needs and explains the first problem in
        /// ErrorDescription.
        /// </summary>
        public bool Validate()
        {
            // Cleared first so a passing call leaves no earlier message behind.
            ErrorDescription = "";
            // Checks run in this order and stop at the first failure, so only one message is
            // reported even when several fields are missing.
            if (Amount > MAXCHARGE)
            {
                ErrorDescription = "Amount is above maximum allowed charge of " + MAXCHARGE.ToString();
                return false;
            }
            else if (string.IsNullOrEmpty(OrderNumber))
            {
                ErrorDescription = "Order Number is required";
                return false;
            }
            else if (string.IsNullOrEmpty(SiteID))
            {
                ErrorDescription = "Site ID is required";
                return false;
            }
            else if (string.IsNullOrEmpty(Key))
            {
                ErrorDescription = "Key is required";
                return false;
            }
            else if (string.IsNullOrEmpty(Name))
            {
                ErrorDescription = "Name is required";
                return false;
            }
            else if (string.IsNullOrEmpty(TechID))
            {
                // TechID is reported as Clerk ID because RequestParams sends it under the ClerkID
                // field name.
                ErrorDescription = "Clerk ID is required";
                return false;
            }
            else
                return true;
        }

        /// <summary>
        /// Builds the query string for the hosted page in a fixed field order, with TransType
        /// always SALE. Values go through Uri.EscapeDataString, so a space becomes %20 and an
        /// ampersand becomes %26. For SiteID 1 and Name Shop A, the result starts
        /// SiteID=1&amp;Key=...&amp;Name=Shop%20A.
        /// </summary>
        public string RequestParams()
        {
            System.Text.Encoding enc = System.Text.Encoding.UTF8;
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("SiteID=");
            sb.Append(SiteID);
            sb.Append("&Key=");
            sb.Append(Uri.EscapeDataString(Key));
            sb.Append("&Name=");
            sb.Append(Uri.EscapeDataString(Name));
            sb.Append("&TransType=SALE");
            sb.Append("&Amount=");
            sb.Append(Uri.EscapeDataString(Amount.ToString()));
            sb.Append("&ClerkID=");
            sb.Append(Uri.EscapeDataString(TechID));
            sb.Append("&OrderNumber=");
            sb.Append(Uri.EscapeDataString(OrderNumber));
            sb.Append("&AddressLine1=");
            sb.Append(Uri.EscapeDataString(CardholderAddress));
            sb.Append("&Zip=");
            sb.Append(Uri.EscapeDataString(CardholderZip));
            sb.Append("&Cardholder=");
            sb.Append(Uri.EscapeDataString(CardholderName));
            sb.Append("&DBA=");
            sb.Append(Uri.EscapeDataString(ChargingCompanyName));
            sb.Append("&SoftwareName=");
            sb.Append(Uri.EscapeDataString(Product));
            sb.Append("&SoftwareVersion=");
            sb.Append(Uri.EscapeDataString(ProductVersion));
            // Optional fields are left out entirely when empty rather than sent blank.
            if (!string.IsNullOrEmpty(LogoLocation))
            {
                sb.Append("&LogoLocation=");
                sb.Append(Uri.EscapeDataString(LogoLocation));
            }
            if (!string.IsNullOrEmpty(RedirectLocation))
            {
                sb.Append("&RedirectLocation=");
                sb.Append(Uri.EscapeDataString(RedirectLocation));
            }
            if (!string.IsNullOrEmpty(TransactionID))
            {
                sb.Append("&TransactionID=");
                sb.Append(Uri.EscapeDataString(TransactionID));
            }
            // Sent only when true; false omits the field altogether.
            if (ForceDuplicate)
            {
                sb.Append("&ForceDuplicate=TRUE");
            }

            return sb.ToString();
        }

        /// <summary>
        /// Reads the result URL the hosted page returns, clearing the result flags first. Returns
        /// true only for an approved result; a zero-amount sale with a DECLINED status also counts
        /// as approved.
        /// </summary>
        public bool Parse(string s)
        {
            ErrorDescription = "";
            ValidResultParsed = false;
            Success = false;
            Cancelled = false;

            try
            {
                // Stored before any checks so the raw URL is kept even when parsing fails.
                ResultURL = s;

                // A URL still on the web transport page carries no result, so this returns false
                // with the flags cleared and ErrorDescription empty.
                if (s.Contains("transportweb.aspx"))
                    return false;

                // Takes the text after the first question mark. A URL without one makes index 1
                // throw, and the outer catch turns that into ErrorDescription and false. A second
                // question mark cuts the query short at it.
                string qstring = s.Split('?')[1];
                string[] nvPairs = qstring.Split('&');
                // Pairs without an equals sign are skipped. For a=b=c only b is kept, and values
                // are used as received, with no URL decoding.
                foreach (string nvPair in nvPairs)
                    if (nvPair.Split('=').Length >= 2)
                    {
                        string name = nvPair.Split('=')[0];
                        string value = nvPair.Split('=')[1];
                        // Names are compared lowercased, so Status and STATUS both match;
                        // unrecognised names are ignored.
                        switch (name.ToLower())
                        {
                            case "status":
                                {
                                    Status = value;
                                    // Substring tests on the uppercased status: APPROVED sets
                                    // Success, and USER_CANCELLED or ERROR sets Cancelled. With
                                    // Amount 0, a status containing DECLINED also sets Success, so
                                    // a 0.00 sale reported DECLINED returns true.
                                    if (value.ToUpper().Contains("APPROVED"))
                                        Success = true;
                                    if (value.ToUpper().Contains("USER_CANCELLED"))
                                        Cancelled = true;
                                    if (value.ToUpper().Contains("ERROR"))
                                        Cancelled = true;
                                    if (Amount == 0 & value.ToUpper().Contains("DECLINED"))
                                        Success = true;

                                    // Pass the whole thing for now
                                    if (!Success)
                                        ErrorDescription = Status;
                                    break;
                                }
                            case "errorfields":
                                {
                                    // Whichever of status and errorfields comes later in the query
                                    // decides ErrorDescription. A LOGIN value, in any case, is
                                    // replaced by a credentials message.
                                    ErrorDescription = value;
                                    if(ErrorDescription.ToUpper() == "LOGIN")
                                        ErrorDescription = "Unable to login. Please check your Merchant Warehouse credentials";
                                    break;
                                }
                            case "refid":
                                {
                                    RefID = value;
                                    break;
                                }
                            case "authcode":
                                {
                                    AuthCode = value;
                                    break;
                                }
                            case "cardnumber":
                                {
                                    ObfuscatedCardNumber = value;
                                    break;
                                }
                            case "expdate":
                                {
                                    ExpDate = value;
                                    break;
                                }
                            case "avs":
                                {
                                    AVSCode = value;
                                    break;
                                }
                            case "cvv":
                                {
                                    CVVCode = value;
                                    break;
                                }
                            case "cardtype":
                                {
                                    try
                                    {
                                        // A non-numeric value makes Convert.ToInt16 throw. The
                                        // empty catch keeps the previous CardType and parsing
                                        // continues. A number such as 42 casts without error to an
                                        // unnamed value.
                                        CardType = (eCardType)Convert.ToInt16(value);
                                    }
                                    catch
                                    {

                                    }
                                    break;
                                }
                            case "entrytype":
                                {
                                    try
                                    {
                                        // Same handling as card type: bad text keeps the previous
                                        // EntryType, and unlisted numbers cast through.
                                        EntryType = (eEntryType)Convert.ToInt16(value);
                                    }
                                    catch
                                    {

                                    }
                                    break;
                                }
                            case "transactionid":
                                {
                                    // Overwrites the TransactionID sent in the request with the
                                    // one echoed back in the result.
                                    TransactionID = value;
                                    break;
                                }
                            case "zipcode":
                                {
                                    CardholderZip = value;
                                    break;
                                }
                            case "address":
                                {
                                    CardholderAddress = value;
                                    break;
                                }
                            case "cardholder":
                                {
                                    CardholderName = value;
                                    break;
                                }
                        }
                    }

                // Mirrors Success, so a parsed but declined or cancelled result reports false for
                // both.
                ValidResultParsed = Success;
                return Success;
            }
            catch(Exception exc)
            {
                // Any failure while splitting, including a null URL, ends up here; flags already
                // set by earlier pairs stay set.
                ErrorDescription = exc.Message;
                return false;
            }
        }

        /// <summary>
        /// Runs the sale synchronously through the SOAP client, staging or live by UseStaging,
        /// passing the encrypted tracks, KSN and reader data through untouched. Any exception from
        /// the call or from reading the response lands in ErrorDescription, and Success stays
        /// false.
        /// </summary>
        public bool IssueEncryptedSale(string EncTrack1, string EncTrack2, string EncTrack3, string KSN, string MPData, string MPStatus)
        {
            Success = false;
            ErrorDescription = "";
            // Falls back to TechID when no register number was set; the assignment stays on the
            // instance for later calls.
            if (string.IsNullOrEmpty(RegisterNumber)) RegisterNumber = TechID;
            try
            {
                if (!UseStaging)
                {
                    SolveTia.ObleVio.TXRetail31SoapClient wcfClient = new ObleVio.TXRetail31SoapClient();                    
                    // ForceDuplicate travels as the strings TRUE or FALSE, and the final argument
                    // is always empty.
                    ObleVio.RetailTransactionStatusInfo2 res = wcfClient.IssueEncryptedSaleMagensa10(Name, SiteID, Key, OrderNumber, Amount.ToString(), EncTrack1, EncTrack2, EncTrack3, KSN, MPData, MPStatus, CardholderName, ForceDuplicate ? "TRUE" : "FALSE", RegisterNumber, TransactionID, string.Empty);
                    Status = res.ApprovalStatus;
                    // Any status containing APPROVED, in any case, counts as success. A null
                    // status throws here and is caught below.
                    if (Status.ToUpper().Contains("APPROVED"))
                        Success = true;
                    if (Success)
                    {
                        RefID = res.ReferenceID;
                        AVSCode = res.AVSResponse;
                        CVVCode = res.CVResponse;
                        AuthCode = res.AuthCode;
                        ObfuscatedCardNumber = res.CardNumber;
                        // Integer codes from the response are cast straight to the enums; values
                        // outside them keep their number.
                        CardType = (eCardType)res.CardType;
                        EntryType = (eEntryType)res.POSEntryType;
                        CardholderName = res.CardHolder;
                        ValidResultParsed = true;
                    }
                    else
                    {
                        ErrorDescription = Status;
                    }
                }
                else
                {
                    // The staging branch repeats the live branch field for field against the
                    // staging client types, so a change to one needs the same change in the other.
                    MWStaging.TXRetail31SoapClient wcfClient = new MWStaging.TXRetail31SoapClient();
                    MWStaging.RetailTransactionStatusInfo2 res = wcfClient.IssueEncryptedSaleMagensa10(Name, SiteID, Key, OrderNumber, Amount.ToString(), EncTrack1, EncTrack2, EncTrack3, KSN, MPData, MPStatus, CardholderName, ForceDuplicate ? "TRUE" : "FALSE", RegisterNumber, TransactionID, string.Empty);
                    Status = res.ApprovalStatus;
                    if (Status.ToUpper().Contains("APPROVED"))
                        Success = true;
                    if (Success)
                    {
                        RefID = res.ReferenceID;
                        AVSCode = res.AVSResponse;
                        CVVCode = res.CVResponse;
                        AuthCode = res.AuthCode;
                        ObfuscatedCardNumber = res.CardNumber;
                        CardType = (eCardType)res.CardType;
                        EntryType = (eEntryType)res.POSEntryType;
                        CardholderName = res.CardHolder;
                        ValidResultParsed = true;
                    }
                    else
                    {
                        ErrorDescription = Status;
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDescription = exc.Message;
            }
            return Success;
        }

        /// <summary>
        /// Same flow as IssueEncryptedSale against a different SOAP service. It takes two encrypted
        /// tracks, sends the third track as an empty string, and stores the response Token as
        /// RefID. A failure message joins Status and the response ErrorMessage with a space.
        /// </summary>
        public bool IssueIDTechEncryptedSale(string EncTrack1, string EncTrack2, string KSN)
        {
            Success = false;
            ErrorDescription = "";
            if (string.IsNullOrEmpty(RegisterNumber)) RegisterNumber = TechID;
            try
            {
                if (!UseStaging)
                {
                    SolveTia.MWIdTechRetail.CreditIDTechEnhancedSoapClient wcfClient = new MWIdTechRetail.CreditIDTechEnhancedSoapClient();
                    MWIdTechRetail.CreditResponse4 res = wcfClient.Sale(Name, SiteID, Key, OrderNumber, Amount.ToString(), EncTrack1, EncTrack2, "", KSN, ForceDuplicate ? "TRUE" : "FALSE", RegisterNumber, TransactionID, string.Empty);
                    Status = res.ApprovalStatus;
                    if (Status.ToUpper().Contains("APPROVED"))
                        Success = true;
                    if (Success)
                    {
                        RefID = res.Token;
                        AVSCode = res.AvsResponse;
                        CVVCode = res.CvResponse;
                        AuthCode = res.AuthorizationCode;
                        ObfuscatedCardNumber = res.CardNumber;
                        CardType = (eCardType)res.CardType;
                        EntryType = (eEntryType)res.EntryMode;
                        CardholderName = res.Cardholder;
                        ValidResultParsed = true;
                    }
                    else
                    {
                        ErrorDescription = Status + " " + res.ErrorMessage;
                    }
                }
                else
                {
                    SolveTia.MWIdTechStaging.CreditIDTechEnhancedSoapClient wcfClient = new MWIdTechStaging.CreditIDTechEnhancedSoapClient();
                    MWIdTechStaging.CreditResponse4 res = wcfClient.Sale(Name, SiteID, Key, OrderNumber, Amount.ToString(), EncTrack1, EncTrack2, "", KSN, ForceDuplicate ? "TRUE" : "FALSE", RegisterNumber, TransactionID, string.Empty);
                    Status = res.ApprovalStatus;
                    if (Status.ToUpper().Contains("APPROVED"))
                        Success = true;
                    if (Success)
                    {
                        RefID = res.Token;
                        AVSCode = res.AvsResponse;
                        CVVCode = res.CvResponse;
                        AuthCode = res.AuthorizationCode;
                        ObfuscatedCardNumber = res.CardNumber;
                        CardType = (eCardType)res.CardType;
                        EntryType = (eEntryType)res.EntryMode;
                        CardholderName = res.Cardholder;
                        ValidResultParsed = true;
                    }
                    else
                    {
                        ErrorDescription = Status + " " + res.ErrorMessage;
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDescription = exc.Message;
            }
            return Success;
        }

        /// <summary>
        /// Charges again against the stored RefID, sending the cardholder name, ExpDate, address
        /// and zip held on the instance. On approval RefID is replaced by the response reference,
        /// so a following RecurSale uses the new one. Unlike the encrypted sales, it sends
        /// RegisterNumber as it stands and leaves CardType, EntryType and ValidResultParsed
        /// untouched.
        /// </summary>
        public bool RecurSale()
        {
            Success = false;
            ErrorDescription = "";
            try
            {
                if (!UseStaging)
                {
                    ObleVio.TXRetail31SoapClient wcfClient = new ObleVio.TXRetail31SoapClient();
                    ObleVio.RetailTransactionStatusInfo2 res = wcfClient.IssueRepeatSale(Name, SiteID, Key, OrderNumber, RefID, Amount.ToString(), CardholderName, ExpDate, CardholderAddress, CardholderZip, ForceDuplicate ? "TRUE" : "FALSE", RegisterNumber, TransactionID);
                    Status = res.ApprovalStatus;
                    if (Status.ToUpper().Contains("APPROVED"))
                        Success = true;
                    if (Success)
                    {
                        RefID = res.ReferenceID;
                        AVSCode = res.AVSResponse;
                        CVVCode = res.CVResponse;
                        AuthCode = res.AuthCode;
                        ObfuscatedCardNumber = res.CardNumber;
                        CardholderName = res.CardHolder;
                    }
                    else
                    {
                        ErrorDescription = Status;
                    }
                }
                else
                {
                    MWStaging.TXRetail31SoapClient wcfClient = new MWStaging.TXRetail31SoapClient();
                    MWStaging.RetailTransactionStatusInfo2 res = wcfClient.IssueRepeatSale(Name, SiteID, Key, OrderNumber, RefID, Amount.ToString(), CardholderName, ExpDate, CardholderAddress, CardholderZip, ForceDuplicate ? "TRUE" : "FALSE", RegisterNumber, TransactionID);
                    Status = res.ApprovalStatus;
                    if (Status.ToUpper().Contains("APPROVED"))
                        Success = true;
                    if (Success)
                    {
                        RefID = res.ReferenceID;
                        AVSCode = res.AVSResponse;
                        CVVCode = res.CVResponse;
                        AuthCode = res.AuthCode;
                        ObfuscatedCardNumber = res.CardNumber;
                        CardholderName = res.CardHolder;
                    }
                    else
                    {
                        ErrorDescription = Status;
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDescription = exc.Message;
            }
            return Success;
        }

        /// <summary>
        /// The dispatch form wins when both dispatchNo and counter are present: ("123", "4", ...)
        /// gives MOBDISP-123_CTR:4 and ignores the rest. Otherwise custNo and locNo must both be
        /// present: (null, null, "10", "20", "3", "7") gives MOBPREPAY-10-20-3-7. With neither pair
        /// present, it throws a plain Exception with no message.
        /// </summary>
        public static string BuildTransactionID(string dispatchNo, string counter, string custNo, string locNo, string serverId, string techId)
        {
            if( !string.IsNullOrEmpty(dispatchNo) && !string.IsNullOrEmpty(counter) )
                return "MOBDISP-" + dispatchNo + "_CTR:" + counter;
            else if( !string.IsNullOrEmpty(custNo) && !string.IsNullOrEmpty(locNo) )
                return "MOBPREPAY-" + custNo + "-" + locNo + "-" + serverId + "-" + techId;
            else
                throw new Exception();
        }

        /// <summary>
        /// Reverses BuildTransactionID when every part is digits. MOBDISP-123_CTR:4 sets dispatchNo
        /// to 123 and counter to 4, and MOBPREPAY-10-20-3-7 sets custNo 10, locNo 20, serverId 3
        /// and techId 7. Only matched groups are written, so any ref the string doesn't supply
        /// keeps the caller's value. A prepay ID built with an empty serverId doesn't match at all.
        /// </summary>
        public static void ParseTransactionID( string transactionId, ref string dispatchNo, ref string counter, ref string custNo, ref string locNo, ref string serverId, ref string techId )
        {
            try
            {
                // The prefix test is case-sensitive. A null transactionId throws here and the
                // catch swallows it, leaving every ref unchanged.
                if( transactionId.StartsWith( "MOBDISP" ) )
                {
                    // The pattern isn't anchored and both groups need digits, so MOBDISP-A1_CTR:4
                    // fails to match and leaves dispatchNo and counter unchanged.
                    Regex reDisp = new Regex( "MOBDISP\\-(?<dispatch>\\d+)_CTR\\:(?<counter>\\d+)" );
                    Match m = reDisp.Match( transactionId );
                    if( m.Groups[ "dispatch" ].Success )
                        dispatchNo = m.Groups[ "dispatch" ].Value;
                    if( m.Groups[ "counter" ].Success )
                        counter = m.Groups[ "counter" ].Value;
                }
                else if( transactionId.StartsWith( "MOBPREPAY" ) )
                {
                    Regex reDisp = new Regex( "MOBPREPAY\\-(?<custno>\\d+)\\-(?<locno>\\d+)\\-(?<serverid>\\d+)-(?<techid>\\d+)" );
                    Match m = reDisp.Match( transactionId );
                    if( m.Groups[ "custno" ].Success )
                        custNo = m.Groups[ "custno" ].Value;
                    if( m.Groups[ "locno" ].Success )
                        locNo = m.Groups[ "locno" ].Value;
                    if( m.Groups[ "serverid" ].Success )
                        serverId = m.Groups[ "serverid" ].Value;
                    if( m.Groups[ "techid" ].Success )
                        techId = m.Groups[ "techid" ].Value;
                }
            }
            catch( Exception )
            {
                // attempt to gracefully handle parse failure
            }
        }
    }

    /// <summary>
    /// Plain data row with no logic. The DefaultValue attributes only declare defaults for
    /// serializers and designers that read them; they don't initialize the properties, so the
    /// strings start as null.
    /// </summary>
    [Serializable()]
    public class MobMgmtDispListItem
    {
        public string DispNo { get; set; }
        public string Counter { get; set; }
        public string Invoice { get; set; }
        public string LocName { get; set; }
        [System.ComponentModel.DefaultValue( "" )]
        public string PromDate { get; set; }
        [System.ComponentModel.DefaultValue( "" )]
        public string PromTime { get; set; }
        [System.ComponentModel.DefaultValue( "" )]
        public string Priority { get; set; }

        [System.ComponentModel.DefaultValue( 0 )]
        public int PriorityColor { get; set; }

        [System.ComponentModel.DefaultValue( false )]
        public bool IsLocked { get; set; }
    }
}
