using System;
using System.ComponentModel;

namespace SolveTia
{
    /// <summary>
    /// This class contains information about a payment.
    /// </summary>
    [Serializable]
    public class PaymentEntry
    {
        /// <summary>
        /// These are the type of payments available.
        /// </summary>
        public enum PaymentType : short
        {
            /// <summary>
            /// This is a cash payment.
            /// </summary>
            Cash = 0,
            /// <summary>
            /// This is a check payment.
            /// </summary>
            Check = 1,
            /// <summary>
            /// This is a credit card payment.
            /// </summary>
            Credit = 2,
        }
        #region Private Members
        /// <summary>
        /// Each new payment gets a fresh GUID. When the object is deserialized, the stored value
        /// replaces it through the setter.
        /// </summary>
        protected Guid m_guidListID = Guid.NewGuid();
        /// <summary>
        /// Cash is the default type, which matches DefaultValue(PaymentType.Cash), so cash entries
        /// leave out the Type element when serialized.
        /// </summary>
        protected PaymentType m_ePaymentType = PaymentType.Cash;
        protected double m_dblAmount = 0;
        protected string m_szNumber = "";
        /// <summary>
        /// MinValue means no date has been set. Because Date has no DefaultValue attribute, it is
        /// always written out when serialized.
        /// </summary>
        protected DateTime m_dtDate = DateTime.MinValue;
        protected string m_szCardType = "";
        /// <summary>
        /// A value of 0 means no expiry month or year has been set. These fields are not checked
        /// against the 1 to 12 month range anywhere.
        /// </summary>
        protected int m_iCardMonth = 0;
        protected int m_iCardYear = 0;
        protected string m_szCardAuth = "";
        protected string m_szClientTransID = "";
        protected string m_szCardTransID = "";
        protected string m_szTransRequestID = "";
        protected string m_szCCName = "";
        protected string m_szCCAddress = "";
        protected string m_szCCZip = "";
        protected string m_szCCCCode = "";
        protected string m_szCSCode = "";
        #endregion
        #region Methods

        /// <summary>
        /// The type of the payment.
        /// </summary>
        [DefaultValue(PaymentType.Cash)]
        public PaymentType Type
        {
            get { return m_ePaymentType; }
            set { m_ePaymentType = value; }
        }

        /// <summary>
        /// This is the list id for the payment entry.
        /// </summary>
        public Guid ListID
        {
            get { return m_guidListID; }
            set { m_guidListID = value; }
        }

        /// <summary>
        /// The payment amount.
        /// </summary>
        [DefaultValue(0.00)]
        public double Amount
        {
            get { return m_dblAmount; }
            set { m_dblAmount = value; }
        }

        /// <summary>
        /// The check number for a check payment.
        /// </summary>
        [DefaultValue("")]
        public string Number
        {
            get { return m_szNumber; }
            set { m_szNumber = value; }
        }

        /// <summary>
        /// The date the payment entry was entered.
        /// </summary>
        public DateTime Date
        {
            get { return m_dtDate; }
            set { m_dtDate = value; }
        }

        /// <summary>
        /// The type of credit card in the entry.
        /// </summary>
        [DefaultValue("")]
        public string CardType
        {
            get { return m_szCardType; }
            set { m_szCardType = value; }
        }

        /// <summary>
        /// The month the credit card expires.
        /// </summary>
        [DefaultValue(0)]
        public int CardMonth
        {
            get { return m_iCardMonth; }
            set { m_iCardMonth = value; }
        }

        /// <summary>
        /// The year the credit card expires.
        /// </summary>
        [DefaultValue(0)]
        public int CardYear
        {
            get { return m_iCardYear; }
            set { m_iCardYear = value; }
        }

        /// <summary>
        /// The authorization process of the credit card, used in conjuction with the card transaction id.
        /// </summary>
        [DefaultValue("")]
        public string CardAuth
        {
            get { return m_szCardAuth; }
            set { m_szCardAuth = value; }
        }

        /// <summary>
        /// The transaction ID of the credit card transaction.
        /// </summary>
        [DefaultValue("")]
        public string ClientTransID
        {
            get { return m_szClientTransID; }
            set { m_szClientTransID = value; }
        }

        /// <summary>
        /// The transaction ID of the card transaction.
        /// </summary>
        [DefaultValue("")]
        public string CardTransID
        {
            get { return m_szCardTransID; }
            set { m_szCardTransID = value; }
        }

        /// <summary>
        /// The original transaction ID from the processor.
        /// </summary>
        [DefaultValue("")]
        public string TransRequestID
        {
            get { return m_szTransRequestID; }
            set { m_szTransRequestID = value; }
        }

        /// <summary>
        /// The cardholder's name.
        /// </summary>
        [DefaultValue("")]
        public string CCName
        {
            get { return m_szCCName; }
            set { m_szCCName = value; }
        }

        /// <summary>
        /// The cardholder's address.
        /// </summary>
        [DefaultValue("")]
        public string CCAddress
        {
            get { return m_szCCAddress; }
            set { m_szCCAddress = value; }
        }

        /// <summary>
        /// The zip code of the cardholder.
        /// </summary>
        [DefaultValue("")]
        public string CCZip
        {
            get { return m_szCCZip; }
            set { m_szCCZip = value; }
        }

        /// <summary>
        /// The country code of the cardholder.
        /// </summary>
        [DefaultValue("")]
        public string CCCCode
        {
            get { return m_szCCCCode; }
            set { m_szCCCCode = value; }
        }

        /// <summary>
        /// The cardholder's state code.
        /// </summary>
        [DefaultValue("")]
        public string CSCode
        {
            get { return m_szCSCode; }
            set { m_szCSCode = value; }
        }
        #endregion
    }
}
