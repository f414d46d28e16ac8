using System;
using System.ComponentModel;

namespace SolveTia
{
    /// <summary>
    /// This class holds a serializable quote object.
    /// </summary>
    [Serializable]
    public class MobileQuote : MobileInvoicingBase
    {
        /// <summary>
        /// This starts as "" to match DefaultValue(""), so the element is left out when no salesman
        /// is set.
        /// </summary>
        protected string m_szSalesmanName = "";
        /// <summary>
        /// The name of the salesman this quote is associated with.
        /// </summary>
        [DefaultValue("")]
        public string SalesmanName
        {
            get { return m_szSalesmanName; }
            set { m_szSalesmanName = value; }
        }
    }
}
