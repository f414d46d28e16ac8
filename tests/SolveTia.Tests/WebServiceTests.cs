/*
 * WebServicesFixture writes a two-row tax table to a temporary file, starts a SoapServer on
 * SoapServer.DefaultPrefix that serves it, and shares that server across WebServiceTests; on
 * dispose it stops the server and deletes the file. The MerchantWareTransaction tests send sales
 * built by Charge, expect each to be declined, and check the status and error text left on the
 * transaction. The tax-formula tests run their client calls in a fresh AppDomain through
 * InOwnDomain, which passes back one string stored under "result". That string is compared with
 * the rows of the table file.
 */
using System;
using System.IO;
using System.Linq;
using WebServices;
using Xunit;

namespace SolveTia.Tests
{
    /// <summary>Starts the web-service stand-in at the address the clients' settings name.</summary>
    public sealed class WebServicesFixture : IDisposable
    {
        /// <summary>
        /// Path.GetTempFileName creates the empty file at once; the constructor fills it in and
        /// Dispose deletes it.
        /// </summary>
        public readonly string TaxTable = Path.GetTempFileName();
        /// <summary>
        /// Reassigned only inside the constructor, when a failed start is retried with a new
        /// server.
        /// </summary>
        readonly SoapServer server;

        public WebServicesFixture()
        {
            // Each line holds tab-separated fields: name, type number, expression, and
            // semicolon-separated name=value parameters. The lookup test expects "Percentage=0.027
            // type 2" from the second line.
            File.WriteAllText(TaxTable, "Social Security\t1\tGROSS * Percentage\tPercentage=0.062;Limit=168600\n" +
                                        "State Unemployment\t2\tGROSS * Percentage\tPercentage=0.027;Limit=9000\n");
            server = new SoapServer(SoapServer.DefaultPrefix, TaxTable);
            // Another test run on this machine may hold the port for a while: wait for it.
            for (int tries = 0; ; tries++)
            {
                // Only listener or socket errors are retried. The filter lets through failures on
                // tries 0 to 59, so there are at most 61 attempts about a second apart, after
                // which the exception propagates.
                try { server.Start(); break; }
                catch (Exception e) when (tries < 60 && (e is System.Net.HttpListenerException || e is System.Net.Sockets.SocketException))
                {
                    // A failed server is disposed and a new one is built for the next attempt,
                    // rather than calling Start again.
                    server.Dispose();
                    server = new SoapServer(SoapServer.DefaultPrefix, TaxTable);
                    System.Threading.Thread.Sleep(1000);
                }
            }
        }

        public void Dispose()
        {
            server.Dispose();
            File.Delete(TaxTable);
        }
    }

    public class WebServiceTests : IClassFixture<WebServicesFixture>
    {
        /// <summary>
        /// Builds the transaction all three payment tests share; only UseStaging changes between
        /// them.
        /// </summary>
        static MerchantWareTransaction Charge(bool staging)
        {
            return new MerchantWareTransaction
            {
                UseStaging = staging, SiteID = "11111", Key = "KEY", Name = "Test Merchant", TechID = "101",
                OrderNumber = "5001", Amount = 25.50, CardholderName = "Pat Smith"
            };
        }

        [Fact]
        public void EncryptedSaleDeclinedByGatewayShowsItsStatus()
        {
            MerchantWareTransaction t = Charge(false);
            Assert.False(t.IssueEncryptedSale("%B4111", ";4111", "", "KSN", "MP", "STATUS"));
            Assert.Equal("DECLINED", t.Status);
            Assert.Equal("DECLINED", t.ErrorDescription);
            Assert.False(t.ValidResultParsed);
            // RegisterNumber is expected to carry the TechID "101" set in Charge.
            Assert.Equal("101", t.RegisterNumber);
        }

        [Fact]
        public void StagingRecurringSaleDeclinedShowsItsStatus()
        {
            MerchantWareTransaction t = Charge(true);
            t.RefID = "REF1";
            Assert.False(t.RecurSale());
            Assert.Equal("DECLINED", t.ErrorDescription);
        }

        [Fact]
        public void IdTechSaleDeclinedShowsStatusAndGatewayMessage()
        {
            MerchantWareTransaction t = Charge(false);
            Assert.False(t.IssueIDTechEncryptedSale("ENC1", "ENC2", "KSN"));
            // For this call, ErrorDescription joins the status and the gateway's message with a
            // space.
            Assert.Equal("DECLINED Card declined", t.ErrorDescription);
        }

        // Under Mono, a process with no entry assembly (this test host) loses its WCF client
        // endpoints once SolveTia's Settings are read, so the TeldaNex calls run in a domain of their own.
        static string InOwnDomain(CrossAppDomainDelegate work)
        {
            // The new domain copies the current setup, so it sees the same base directory and
            // configuration. The finally block unloads it even if the work throws.
            AppDomain domain = AppDomain.CreateDomain("TeldaNex", null, AppDomain.CurrentDomain.SetupInformation);
            try
            {
                domain.DoCallBack(work);
                // The result is read before the domain is unloaded; if the work never set
                // "result", the cast returns null.
                return (string)domain.GetData("result");
            }
            finally
            {
                AppDomain.Unload(domain);
            }
        }

        [Fact]
        public void TaxFormulaLookupReturnsTheRateOfTheTable()
        {
            // The ref error string comes back as "Success", and the first pair and the type match
            // the State Unemployment row of the table.
            Assert.Equal("Success Percentage=0.027 type 2", InOwnDomain(LookUpStateUnemploymentRate));
        }

        static void LookUpStateUnemploymentRate()
        {
            string error = "";
            TeldaNex.TaxFormula130001 formula = new TeldaNex.TeldaNex130001().Formula("State Unemployment", "0001234", ref error);
            // Puts the error text, the first name=value pair and the formula type into one string,
            // which is the only value that crosses back to the test's domain.
            AppDomain.CurrentDomain.SetData("result", error + " " + formula.NameValuePairs[0].Key + "=" +
                formula.NameValuePairs[0].Value + " type " + formula.Type);
        }

        [Fact]
        public void TaxTableListNamesTheFormulasOfTheTable()
        {
            // The names come back in the table's order, and nothing follows "|" because
            // ErrorMessage is empty.
            Assert.Equal("Social Security,State Unemployment|", InOwnDomain(ListTaxTables));
        }

        static void ListTaxTables()
        {
            var list = Services.PayrollTaxFormulaService.List("0001234");
            AppDomain.CurrentDomain.SetData("result", string.Join(",", list.Select(x => x.Name)) + "|" +
                Services.PayrollTaxFormulaService.ErrorMessage);
        }
    }
}
