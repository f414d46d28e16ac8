using System;
using System.ComponentModel;

namespace SolveTia
{
    /// <summary>
    /// This class holds an invoice object.
    /// </summary>
    [Serializable]
    public class MobileInvoice : MobileInvoicingBase
    {
        /// <summary>
        /// This starts as an empty string so that DefaultValue("") lets the serializer leave the
        /// element out when no signature was captured.
        /// </summary>
        protected string m_szSigCap = "";
        /// <summary>
        /// The main signature captured for this invoice.
        /// </summary>
        [DefaultValue("")]
        public string SigCap
        {
            get { return m_szSigCap; }
            set { m_szSigCap = value; }
        }
    }
}
