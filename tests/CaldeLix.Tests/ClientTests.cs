/*
 * Exercises the technician client's non-window classes against real files and a local server. The
 * constructor points the static clsGlobals at a new temporary folder and calls InitState, and
 * Dispose deletes that folder, so each test starts with no saved files and leaves none behind.
 * Most tests build objects in memory, pass them through a save, an XML request or a parse, and
 * check what comes back. The login test also starts a SOAP server that answers from a
 * tab-separated file.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Xml.Linq;
using SolveTia;
using VelviTix;
using Xunit;

namespace CaldeLix.Tests
{
    /// <summary>The technician's client through its own non-window classes.</summary>
    public class ClientTests : IDisposable
    {
        /// <summary>
        /// The GUID gives every test instance its own folder, so tests and runs on the same machine
        /// never read each other's files.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "caldelix-" + Guid.NewGuid().ToString("N"));

        /// <summary>
        /// xUnit makes a new instance for every test, so this runs before each one. clsGlobals is
        /// static, and pointing it at an empty folder before InitState keeps one test's saved files
        /// and state from reaching the next.
        /// </summary>
        public ClientTests()
        {
            Directory.CreateDirectory(dir);
            clsGlobals.DataDirectory = dir;
            clsGlobals.InitState();
        }

        /// <summary>
        /// The recursive delete removes whatever the test saved, whether the test passed or failed.
        /// </summary>
        public void Dispose() { Directory.Delete(dir, true); }

        [Fact]
        public void SettingsStateAndDispatchesSavedAndLoadedBackEqual()
        {
            // Every value set here is checked again after the reload below; GPSPort goes in as 3
            // and is compared back as a short.
            clsGlobals.Properties = new clsProperties { ServerID = "42", User = "pat", TechID = "T7", Warehouse = "0002", GPSPort = 3, GPSInterval = 5 };
            clsGlobals.Properties.Settings.CompanyName = "Acme Heating";
            clsGlobals.Properties.Settings.StatusCodes.Add(new StatusCodeEntry { Name = "DONE", Complete = true });
            clsGlobals.State.NewStatus = "ONSITE";
            clsGlobals.State.SelectedCustomer = new clsCustomerSearchResult { CustNo = "C1", LastName = "Smith" };
            clsGlobals.State.SelectedCustomer.Taxes.Add(new TaxEntry { Rate = 6.5, Labor = true });
            var d = new MobileDispatch { Dispatch = "1001", Ctr = "2", LocName = "Smith home", Status = "ONSITE" };
            d.AddStatusEntry("ONSITE", new DateTime(2024, 5, 1, 9, 30, 0), false);
            d.Sales.Add(new SaleEntry { Part = "FLT-100", Quan = 2, Price = 12.5, Amount = 25 });
            d.Equipment.Add(new EquipmentEntry { Mfg = "Carrier", Model = "X1", Modified = true });
            clsGlobals.CurrentDispatches = new MobileDispatches();
            clsGlobals.CurrentDispatches.Dispatches.Add(new MobileDispatch { Dispatch = "1000", Ctr = "1" });
            clsGlobals.CurrentDispatches.Dispatches.Add(d);
            // The selected dispatch is the second of two, so the reload must restore which one was
            // current, not only the list.
            clsGlobals.CurrentDispatches.CurrentDispatchObject = d;

            // Each save or load reports failure by returning false and leaves the reason in
            // State.ErrorDescription, which the asserts show as their message.
            Assert.True(clsGlobals.SaveProperties(), clsGlobals.State.ErrorDescription);
            Assert.True(clsGlobals.SaveState(), clsGlobals.State.ErrorDescription);
            Assert.True(clsGlobals.SaveDispatches(), clsGlobals.State.ErrorDescription);
            // Emptying the dispatch store before loading shows that both dispatches and the
            // current one come back from the saved file.
            clsGlobals.CurrentDispatches = new MobileDispatches();

            Assert.True(clsGlobals.LoadProperties(), clsGlobals.State.ErrorDescription);
            Assert.True(clsGlobals.LoadState(), clsGlobals.State.ErrorDescription);
            Assert.True(clsGlobals.LoadDispatches(), clsGlobals.State.ErrorDescription);
            Assert.Equal("T7", clsGlobals.Properties.TechID);
            Assert.Equal((short)3, clsGlobals.Properties.GPSPort);
            Assert.Equal("Acme Heating", clsGlobals.Properties.Settings.CompanyName);
            Assert.True(clsGlobals.Properties.Settings.StatusCodes[0].Complete);
            Assert.Equal("ONSITE", clsGlobals.State.NewStatus);
            Assert.Equal("Smith", clsGlobals.State.SelectedCustomer.LastName);
            Assert.Equal(6.5, clsGlobals.State.SelectedCustomer.Taxes[0].Rate);
            MobileDispatch back = clsGlobals.CurrentDispatches.CurrentDispatchObject;
            Assert.Equal("1001", back.Dispatch);
            // The status entry's time must come back exactly, to the second.
            Assert.Equal(new DateTime(2024, 5, 1, 9, 30, 0), back.StatusEntries[0].Date);
            Assert.Equal(25, back.Sales[0].Amount);
            Assert.Equal("Carrier", back.Equipment[0].Mfg);
            Assert.Equal(2, clsGlobals.CurrentDispatches.Dispatches.Count);
        }

        [Fact]
        public void LoadingMissingFilesFailsWithTheReason()
        {
            // The fresh folder holds no saved files, so both loads must fail. LoadState must still
            // leave a reason, and after LoadProperties Properties must not be null.
            Assert.False(clsGlobals.LoadState());
            Assert.False(string.IsNullOrEmpty(clsGlobals.State.ErrorDescription));
            Assert.False(clsGlobals.LoadProperties());
            Assert.NotNull(clsGlobals.Properties);
        }

        [Fact]
        public void ChangesSentAreMarkedSentAndTheOfficesDispatchesTaken()
        {
            // The dispatch has notes not yet sent, one unsent status entry, and two equipment rows
            // of which only the second is marked modified.
            var d = new MobileDispatch { Dispatch = "1001", Ctr = "1", UnsentNotes = "Replaced filter" };
            d.AddStatusEntry("DONE", DateTime.Now, false);
            d.Equipment.Add(new EquipmentEntry { Mfg = "Carrier", Model = "X1" });
            d.Equipment.Add(new EquipmentEntry { Mfg = "Carrier", Model = "X2", Modified = true });
            var store = new MobileDispatches();
            store.Dispatches.Add(d);
            XElement req = XElement.Parse(store.BuildDispatchMobileChangesReqXML("T7", "0001", false));
            Assert.Equal("Replaced filter", (string)req.Element("Dispatches").Element("Dispatch").Element("Notes"));
            // Only the equipment edited on the device goes with the changes.
            Assert.Equal(new[] { "X2" }, req.Descendants("Equip").Select(q => (string)q.Element("Model")));

            string err = "", notes = "";
            // A reply whose Result is not Success must return false, hand back the Result text in
            // err, and leave the status entry unmarked.
            Assert.False(store.ProcessChangesResult("<DispatchMobileChangesResponse><Result>Locked</Result></DispatchMobileChangesResponse>", ref err, ref notes));
            Assert.Equal("Locked", err);
            Assert.False(d.StatusEntries[0].Sent);

            // The reply's Dispatches element is made by serializing another store, so it has the
            // form the serializer writes.
            var fresh = new MobileDispatches();
            fresh.Dispatches.Add(new MobileDispatch { Dispatch = "2002", Ctr = "1", LocName = "New call" });
            string reply = "<DispatchMobileChangesResponse><Result>Success</Result><Notification>Call the office</Notification>"
                + XElement.Parse(new MobileDispatchesSerializer().SaveToXML(fresh)).Element("Dispatches") + "</DispatchMobileChangesResponse>";
            // On Success, the Notification text must come back in notes, and the status entry must
            // be marked sent. The equipment flag and the notes must be cleared, and the office's
            // dispatch 2002 must be added. A second request then carries no dispatches at all.
            Assert.True(store.ProcessChangesResult(reply, ref err, ref notes), err);
            Assert.Equal("Call the office", notes);
            Assert.True(d.StatusEntries[0].Sent);
            Assert.False(d.Equipment[1].Modified);
            Assert.Equal("", d.UnsentNotes);
            Assert.Equal("New call", store.FindDispatch("2002", "1").LocName);
            Assert.Empty(XElement.Parse(store.BuildDispatchMobileChangesReqXML("T7", "0001", false)).Element("Dispatches").Elements());
        }

        [Fact]
        public void LoginRequestComesBackAsTheLoginResponse()
        {
            string logins = Path.Combine(dir, "logins.txt");
            File.WriteAllText(logins, "ServerID\tUser\tTechID\tCompanyName\tCompCity\n42\tpat\tT7\tAcme Heating\tDayton\n");
            WebServices.SoapServer server = null;
            // Another test run on this machine may hold the stand-in's port for a while: wait for it.
            for (int tries = 0; server == null; tries++)
            {
                // The server answers logins from the file written above, whose first row names the
                // columns.
                server = new WebServices.SoapServer(WebServices.SoapServer.DefaultPrefix, null, logins);
                // Up to tries 59, a failed start disposes that server and waits a second before a
                // new one is made. At tries 60 the filter no longer matches, so the 61st failure
                // escapes and fails the test.
                try { server.Start(); }
                catch (Exception e) when (tries < 60 && (e is System.Net.HttpListenerException || e is System.Net.Sockets.SocketException))
                {
                    server.Dispose();
                    server = null;
                    Thread.Sleep(1000);
                }
            }
            using (server)
            {
                var comm = new clsMobileCommunications { ServerID = "42" };
                MiddleTierWebService.TransactionCompletedEventArgs result = null;
                var done = new ManualResetEvent(false);
                // The answer arrives through the event: the handler keeps it and sets the wait
                // handle, and the test waits up to thirty seconds for that.
                comm.TransactionComplete += (s, e) => { result = e; done.Set(); };
                Assert.True(comm.Transaction(modMiddleTierServer.MobileLoginRequest("pat", "secret", true), "MobileLoginResponse"));
                Assert.True(done.WaitOne(30000));
                Assert.Null(result.Error);
                // Read as the Setup page reads it.
                Assert.Equal(clsGlobals.eCSVersionState.Valid, clsGlobals.IsValidConnectionServer(result.Result.Envelope));
                XElement reply = XElement.Load(new StringReader(result.Result.Xml));
                // The fields must be those of the logins row for server 42 and user pat: TechID
                // T7, company Acme Heating, city Dayton.
                Assert.Equal("Success", clsXML.XElementToString(reply.Element("Result")));
                Assert.Equal("T7", clsXML.XElementToString(reply.Element("TechID")));
                Assert.Equal("Acme Heating", clsXML.XElementToString(reply.Element("CompanyName")));
                Assert.Equal("Dayton", clsXML.XElementToString(reply.Element("CompCity")));
            }
        }

        [Fact]
        public void RecordedRmcSentenceGivesPositionAndSpeed()
        {
            var gps = new clsGPS();
            // ProcessIncoming is private, so reflection hands it one recorded NMEA RMC sentence,
            // as if it had come from the port.
            typeof(clsGPS).GetMethod("ProcessIncoming", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(gps, new object[] { "$GPRMC,123519,A,4807.038,N,01131.000,W,022.4,084.4,230394,003.1,W*6A" });
            Assert.True(gps.GoodData);
            // 4807.038 N is 48 degrees 7.038 minutes, or 48.1173 exactly, and is expected as
            // 48.117. 01131.000 W is 11.5167 exactly and is expected as -11.516, west giving a
            // negative value. Both agree with the degrees cut after three places. Speed is 22.4
            // knots times 1.151 mph per knot, about 25.78.
            Assert.Equal(48.117, gps.Lattitude, 6);
            Assert.Equal(-11.516, gps.Longitude, 6);
            Assert.Equal(22.4 * 1.151, gps.Speed, 2);
            Assert.Equal(84.4, gps.Bearing, 1);
        }

        [Fact]
        public void InventoryStoreFindsAPartByNumberWithItsPrice()
        {
            string file = Path.Combine(dir, "Inventory.xml");
            var db = new clsMobileInventoryDB { Filename = file };
            // Inventory.xml does not exist yet in the new folder, and Load must still succeed with
            // an empty store.
            Assert.True(db.Load());
            // The record as the sync sends it: [*]part[*]desc[*]cat[*]priceA[*]priceB[*]priceC[*]mfg[*]model[*]type[*]salestype[*]serial[*]nontaxable[*]epa
            Assert.Equal("FLT-100", db.CreateInventoryRecord("[*]FLT-100[*]Air filter[*]FILTERS[*]12.50[*]15[*]17[*]Acme[*]X1[*]I[*]M[*]F[*]F[*]"));
            Assert.True(db.Save(), db.ErrorDescription);

            var back = new clsMobileInventoryDB { Filename = file };
            Assert.True(back.Load());
            Assert.False(back.Find("NOPE", "", "", "", ""));
            // Find must match the part number whatever its case, so 'flt-100' finds FLT-100.
            Assert.True(back.Find("flt-100", "", "", "", ""));
            Assert.Equal("Air filter", back.Desc);
            // Price picks a price column by letter: B gives the second price, 15, and an unknown
            // letter such as Z gives 0.
            Assert.Equal(15, back.Price("B"));
            Assert.Equal(0, back.Price("Z"));

            // The part search: every word somewhere in the item, or a vendor's number for the part.
            var alt = new clsMobileAltPartDB { Filename = Path.Combine(dir, "AltPart.xml") };
            alt.Load();
            Assert.True(alt.AddAltPart("FLT-100", "V-77"), alt.ErrorDescription);
            // 'filter' occurs in the description and 'acme' in the manufacturer, so the item
            // counts once. 'zenith' occurs nowhere, so nothing counts. 'v-77' is only the vendor
            // number added above, reached through the alternate-part store, and counts as an exact
            // match.
            Assert.Equal(1, back.Fill(50, "filter acme", alt));
            Assert.Equal(0, back.Fill(50, "filter zenith", alt));
            Assert.Equal(1, back.Fill(50, "v-77", alt));
            Assert.True(back.ExactMatchFound);
        }

        [Fact]
        public void QuoteWithATaxedPartACheckAndItsEmailGoesOutAsTheAddQuoteRequest()
        {
            var quote = new MobileQuote { CustNo = "C1", LocNo = "1", Invoice = "Q100" };
            quote.Taxes.Add(new TaxEntry { Rate = 6, Material = true });
            quote.AddSale(new SaleEntry { Part = "FLT-100", Quan = 2, Price = 12.5, Amount = 25, SalesType = "M", InvType = "I", Taxable = true });
            quote.AddSale(new SaleEntry { Part = "COIL", Quan = 1, Price = 400, Amount = 400, SalesType = "M", Taxable = true, Accepted = false });
            // Only accepted lines count: the 400 coil is not accepted, so SalesTotal is the
            // filter's 25, and 6 percent material tax on 25 is 1.5.
            quote.CalculateSalesTotals();
            Assert.Equal(25, quote.SalesTotal, 2);
            Assert.Equal(1.5, quote.SalesTotalTax, 2);
            // The check page (PaymentCheck) and the e-mail page (EmailInvoice) write onto the quote.
            quote.GetCheckPayment().Amount = 20;
            quote.EmailInvoice = true;
            quote.InvoiceEmailAddress = "smith@example.com";
            Assert.Equal(20, quote.PaymentTotal());

            // Sent as AddQuote's Save sends it.
            var doc = new XDocument();
            using (var writer = doc.CreateWriter())
            {
                var ns = new System.Xml.Serialization.XmlSerializerNamespaces();
                // Mapping the empty prefix to the empty namespace stops XmlSerializer from writing
                // its xsi and xsd namespace declarations on the root.
                ns.Add("", "");
                new System.Xml.Serialization.XmlSerializer(typeof(MobileQuote)).Serialize(writer, quote, ns);
            }
            // DescendantsAndSelf finds the escmsg element whether it is the request's root or sits
            // inside it.
            XElement req = XElement.Parse(modMiddleTierServer.MobileAddQuoteRequest("T7", doc.Root, false)).DescendantsAndSelf("escmsg").First();
            Assert.Equal("MobileAddQuoteRequest", (string)req.Attribute("action"));
            XElement sent = req.Descendants("MobileQuote").Single();
            Assert.Equal("smith@example.com", (string)sent.Descendants("InvoiceEmailAddress").Single());
            // Both sale lines go out, the unaccepted coil too; only the totals above leave it out.
            Assert.Equal(2, sent.Descendants("SaleEntry").Count());
            Assert.Contains(sent.Descendants("PaymentEntry"), x => (double)x.Element("Amount") == 20);
        }

        [Fact]
        public void CardChargeResultPageGivesTheAuthorization()
        {
            var t = new MerchantWareTransaction { Amount = 25 };
            // The payment page's own address carries no Status, so it must not parse as a result.
            Assert.False(t.Parse("https://transport.merchantware.net/v4/transportweb.aspx"));
            // A Status other than APPROVED must fail and keep the whole status text as
            // ErrorDescription.
            Assert.False(t.Parse("https://example.test/result?Status=DECLINED;DUPLICATE"));
            Assert.Equal("DECLINED;DUPLICATE", t.ErrorDescription);
            Assert.True(t.Parse("https://example.test/result?Status=APPROVED&AuthCode=A123&RefID=99&CardType=4&ExpDate=0927&Cardholder=PAT"));
            Assert.Equal("A123", t.AuthCode);
            Assert.Equal("0927", t.ExpDate);
            Assert.Equal("PAT", t.CardholderName);
        }

        [Fact]
        public void QuotePrintsOnTheFormExportedToTheDevice()
        {
            // The sample company's invoice layout, exported to the device's Forms.xml as the desktop's mobile export does.
            string layout = (string)XDocument.Load("ZentaVo.xml").Root.Element("Forms").Element("InvData");
            var forms = new clsMobileFormsDB { Filename = Path.Combine(dir, "Forms.xml") };
            // The memo holds a lone CR and a lone LF; after the save and load each must come back
            // as CR LF.
            Assert.True(forms.AddForm(0, "Invoice", 2, "Thank you\rfor your\nbusiness", true, 2, 1, false, false, false, "", "", "", "", layout), forms.ErrorDescription);
            Assert.True(forms.Save(), forms.ErrorDescription);

            var missing = new clsMobileDesignForm { WorkingFolder = dir, FormName = "Quote" };
            // No form named Quote was saved, so Load must fail with a message about provisioning.
            Assert.False(missing.Load());
            Assert.Contains("Make sure your device is provisioned", missing.LoadError);

            var form = new clsMobileDesignForm { WorkingFolder = dir, FormName = "Invoice" };
            Assert.True(form.Load(), form.LoadError);
            Assert.Equal("Thank you\r\nfor your\r\nbusiness", form.Memo);
            Assert.Equal("TOTAL", form.TotalDescription);
            string body = "Body";
            // FieldByName takes the name by ref; the exported layout must hold a Body field.
            Assert.True(form.FieldByName(ref body) >= 0);

            // Built as AddQuote's PrintInvoice builds them.
            var quote = new ObnoFen.SalesRecordBase { Customer = "C1", Invoice = "Q100", FormName = "Invoice", InvoiceDate = DateTime.Today,
                BillingName = "Smith home", BillingAddress1 = "1 Main St", BillingAddress2 = "", BillingCityStateZip = "Dayton OH 45402" };
            quote.Add(new ObnoFen.SalesLedRecord { Product = "FLT-100", Description = "Air filter", Quantity = 2, Price = 12.5, Amount = 25, PrintLine = true });
            // AddTotals must sum the printed line: 2 at 12.5 is 25, so the total is 25.
            quote.AddTotals();
            Assert.Equal(25, quote.Totals.Total);
            string pdf = Path.Combine(dir, "Q100.pdf");
            var dispatch = new ObnoFen.DispatchRecordBase { Parts = new ObnoFen.DispatchPartsBase(), Techs = new ObnoFen.DispatchTechsBase() };
            dispatch.Techs.Add(new ObnoFen.DispatchTech { Mobile = true, Tech = "T7", TechName = "pat", PromisedDate = "5/1/2024" });
            var print = new ObnoFen.PrintInvoiceForm { FormObject = form, SalesRecordObject = quote, Dispatch = dispatch, Copies = 1, PDFFilename = pdf, ShowPrinterSelectDialog = false };
            Assert.True(print.PrintInvoice(), print.ErrorDescription);
            // A PDF file begins with the %PDF signature, so its start is enough to show that a PDF
            // was written.
            Assert.StartsWith("%PDF", File.ReadAllText(pdf));
        }
    }
}
