using System;

namespace SolveTia
{
    /// <summary>
    /// Base of the program's business classes: the company settings object they work with (which
    /// carries the connection), who is logged on and since when, and the last error text.
    /// </summary>
    public class ObjectBase
    {
        protected ESCProperties m_objProperties;
        protected string m_LogonName = "";
        protected DateTime m_LogonDate = DateTime.Today;

        public string ErrorMessage { get; set; } = "";

        public string LogonName
        {
            get { return m_LogonName; }
            set { m_LogonName = value; }
        }

        public DateTime LogonDate
        {
            get { return m_LogonDate; }
            set { m_LogonDate = value; }
        }

        public virtual void SetProperties(ref ESCProperties objProperties)
        {
            m_objProperties = objProperties;
        }
    }
}
