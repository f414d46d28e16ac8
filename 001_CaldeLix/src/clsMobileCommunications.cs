using System;
using System.Net.Sockets;
using CaldeLix.MiddleTierWebService;

namespace CaldeLix
{
    /// <summary>
    /// 
    /// Abstraction layer around the business logic layer web service that is
    /// used to send and receive data for the mobile device.
    /// 
    /// </summary>
    class clsMobileCommunications
    {


        public delegate void TransactionCompleteHandler(
            object sender,
            TransactionCompletedEventArgs e);


        // server ID to use for next transaction.
        public string ServerID
        {
            get;
            set;
        }

        /// <summary>
        /// Constructor
        /// </summary>
        public clsMobileCommunications()
        {
            ServerID = "";
            UserName = "";
            Password = "";
            TechID = "";
            ErrorDescription = "";
        }


        // Username is not presently used in this example.  Usually it would contain the
        // mobile device username but because the current system uses system tickets for
        // the mobile device downloads, the device id is sent from within a Mobile 
        // request object which is placed inside the message envelope that is sent to the
        // server.
        public string UserName
        {
            get;
            set;
        }


        // Password is not presently used in this example.  Usually it would contain the
        // mobile password but because the current system uses system tickets for
        // the mobile device downloads. See comments above in UserName property and also
        // below in clsGlobals
        public string Password
        {
            get;
            set;
        }


        /// <summary>
        /// The integer ID of the mobile device or technician.
        /// </summary>
        public string TechID
        {
            get;
            set;
        }


        /// <summary>
        /// Obtains the error message for the last error that occurred using 
        /// this class.
        /// </summary>
        public string ErrorDescription
        {
            get;
            set;
        }


        /// <summary>
        /// Transaction Method
        ///
        /// szRequest is the XML message sent to the server and szResponse
        /// is a pipe-delimited list of responses to wait for.
        /// 
        /// </summary>
        /// <param name="szRequest"></param>
        /// <param name="szResponse"></param>
        /// <returns></returns>
        public bool Transaction(string szRequest,
                         string szResponse)
        {

            TransactionReq objRequest = NewTransaction(szRequest, szResponse);

            // Each call builds a new client and replaces m_objClient, so AbortTransaction detaches
            // only the latest one; earlier calls still report through TransactionComplete. The
            // true return only means the call was queued; the result arrives through
            // TransactionComplete.
            m_objClient = new MiddleTierWebService120100SoapClient();
            m_objClient.TransactionCompleted += 
                m_objClient_TransactionCompleted;
            m_objClient.TransactionAsync(objRequest);

            return true;
        }


        // Disconnect the event handler to avoid processing responses to cancelled
        // transactions.
        public void AbortTransaction()
        {
            // Before any Transaction, m_objClient is null; the exception is swallowed and the call
            // has no effect.
            try
            {
                m_objClient.TransactionCompleted -= 
                    m_objClient_TransactionCompleted;
            }
            catch 
            {  } // obviously it was not connected...
        }


        // The web service calls the client class, which calls the event subscriber using
        // this local event.
        public event TransactionCompleteHandler TransactionComplete;
        

        // Process the completion of the TransactionAsync call.
        void m_objClient_TransactionCompleted(
            object sender, 
            TransactionCompletedEventArgs e)
        {
            try
            {
                // With no subscriber this throws and the result is dropped. Exceptions thrown by
                // subscribers are swallowed as well.
                TransactionComplete(this, e);
            }
            catch (Exception)
            { }
        }


        private MiddleTierWebService120100SoapClient m_objClient;


        /// <summary>
        /// Creates a new Transaction object
        /// with the desired properties set for tranmitting to the
        /// middle tier web service.
        /// </summary>
        private TransactionReq NewTransaction(string szXML, string szWaitFor)
        {
            TransactionReq req = new TransactionReq();
            req.Envelope = NewEnvelope(szXML);
            req.WaitFor = szWaitFor;
            return req;
        }


        /// <summary>
        /// Creates a new Envelope object
        /// with the desired properties set for sending to the 
        /// middle tier web service.
        /// </summary>
        private CaldeLix.MiddleTierWebService.Envelope
            NewEnvelope(string szXML)
        {
            CaldeLix.MiddleTierWebService.Envelope e = 
                new CaldeLix.MiddleTierWebService.Envelope();
            e.AutoConnect = true;
            e.ClientType = 5;   // Mobile
            // A new GUID for every envelope, so no two messages share a FromClientID, even from
            // one instance.
            e.FromClientID = Guid.NewGuid().ToString();
            e.ToClientID = "";
            // ServerID is read when the request is built, so set it before calling Transaction.
            e.ToServerID = ServerID;
            e.escmsg = szXML;
            return e;
        }


        /// <summary>
        /// 
        /// Checks for a connection to the web service host.
        /// 
        /// You can use this function to test if there is any open
        /// connection before attempting to connect to the RENBEDOR
        /// mobile device client web service to download data.
        /// 
        /// </summary>
        /// <returns></returns>
        public static bool CheckInternetConnection()
        {
            bool bConnected = false;

            Socket objTest =
                new Socket(
                    AddressFamily.InterNetwork,
                    SocketType.Stream,
                    ProtocolType.Tcp);

            try
            {
                // Waits up to 3000 ms for the TCP connect on port 80 and returns false on timeout.
                // The socket is closed either way; an exception from BeginConnect, such as a
                // failed name lookup, reaches the caller.
                bConnected =
                    objTest.BeginConnect(
                        "mobilegateway.example",
                        80, null, null).AsyncWaitHandle.WaitOne(3000, true);
            }
            finally
            {
                objTest.Close();
            }

            return bConnected;
        }

    }
}
