/*
 * Builds a mobile login request, wraps it in a message envelope with a new ticket, and checks that
 * the wrapped text hides the user name while modZip.DecompressXML recovers both the ticket and the
 * request.
 */
using SolveTia;
using Xunit;

namespace SolveTia.Tests
{
    public class MiddleTierTests
    {
        [Fact]
        public void CompressedRequestInItsEnvelopeExpandsBackToTheRequest()
        {
            string request = modMiddleTierServer.MobileLoginRequest("tech1", "p<w>d", true);
            string ticket = modMiddleTierServer.GenerateMessageTicket();
            string wrapped = modMiddleTierServer.StandardMessageWrap(request, "cred", "server1", "", "client1", "",
                modMiddleTierServer.MiddleTierClientType.ESCFrontOfficeAccountManager, true, ticket, true, "");

            Assert.DoesNotContain("tech1", wrapped);
            string expanded = modZip.DecompressXML(wrapped);
            Assert.Contains("Ticket=\"" + ticket + "\"", expanded);
            // The password p<w>d must come back as p&lt;w&gt;d, so the request travels as
            // well-formed XML inside the envelope.
            Assert.Contains("<escmsg action=\"MobileLoginRequest\" compress=\"true\"><User>tech1</User><Password>p&lt;w&gt;d</Password></escmsg>", expanded);
        }
    }
}
