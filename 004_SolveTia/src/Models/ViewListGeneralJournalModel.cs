/*
 * Holds one general-journal line as flat properties: account, department, division and job labels,
 * amounts, dates, internal identifiers and void status. Each property is backed by a private
 * field, and its setter writes the value and then raises NotifyPropertyChanged through BaseModel
 * with the property's own name. The class does no arithmetic or validation, and no member is
 * derived from another, so any balance or consistency between fields is up to the code that fills
 * it. Until set, decimals and ints read 0, bools false, and strings and dates null.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// Under this attribute the private fields are what gets serialized, and BaseModel must also be
    /// serializable for such a formatter to handle an instance.
    /// </summary>
    [Serializable]
    public class ViewListGeneralJournalModel : BaseModel
    {
        /// <summary>
        /// Setters notify on every assignment, with no equality check, using a string literal that
        /// has to be kept in step with the property name by hand.
        /// </summary>
        private string _Account_Category;
        public string Account_Category { get { return _Account_Category; } set { _Account_Category = value; NotifyPropertyChanged("Account_Category"); } }
        private string _Account_Description;
        public string Account_Description { get { return _Account_Description; } set { _Account_Description = value; NotifyPropertyChanged("Account_Description"); } }
        private string _Account_Number;
        public string Account_Number { get { return _Account_Number; } set { _Account_Number = value; NotifyPropertyChanged("Account_Number"); } }
        /// <summary>
        /// Amount, Credit_Amount and Debit_Amount are independent decimals. Setting Debit_Amount to
        /// 100 leaves Amount and Credit_Amount at their old values, and nothing requires one of
        /// them to be zero.
        /// </summary>
        private decimal _Amount;
        public decimal Amount { get { return _Amount; } set { _Amount = value; NotifyPropertyChanged("Amount"); } }
        private string _Cost_Type;
        public string Cost_Type { get { return _Cost_Type; } set { _Cost_Type = value; NotifyPropertyChanged("Cost_Type"); } }
        private decimal _Credit_Amount;
        public decimal Credit_Amount { get { return _Credit_Amount; } set { _Credit_Amount = value; NotifyPropertyChanged("Credit_Amount"); } }
        /// <summary>
        /// Date_Added_And_Time, Modified_Date_And_Time and Transaction_Date_And_Time are nullable,
        /// so an unset date stays null; the class neither orders nor compares them.
        /// </summary>
        private DateTime? _Date_Added_And_Time;
        public DateTime? Date_Added_And_Time { get { return _Date_Added_And_Time; } set { _Date_Added_And_Time = value; NotifyPropertyChanged("Date_Added_And_Time"); } }
        private decimal _Debit_Amount;
        public decimal Debit_Amount { get { return _Debit_Amount; } set { _Debit_Amount = value; NotifyPropertyChanged("Debit_Amount"); } }
        private string _Department;
        public string Department { get { return _Department; } set { _Department = value; NotifyPropertyChanged("Department"); } }
        private string _Department_Name;
        public string Department_Name { get { return _Department_Name; } set { _Department_Name = value; NotifyPropertyChanged("Department_Name"); } }
        private string _Division;
        public string Division { get { return _Division; } set { _Division = value; NotifyPropertyChanged("Division"); } }
        private string _Document_Number;
        public string Document_Number { get { return _Document_Number; } set { _Document_Number = value; NotifyPropertyChanged("Document_Number"); } }
        private string _Financial_Period;
        public string Financial_Period { get { return _Financial_Period; } set { _Financial_Period = value; NotifyPropertyChanged("Financial_Period"); } }
        /// <summary>
        /// The four Internal_ID values are strings; nothing parses them or links them to
        /// Account_Number, Document_Number or Transaction_Number.
        /// </summary>
        private string _Internal_ID_AccountID;
        public string Internal_ID_AccountID { get { return _Internal_ID_AccountID; } set { _Internal_ID_AccountID = value; NotifyPropertyChanged("Internal_ID_AccountID"); } }
        private string _Internal_ID_EntryID;
        public string Internal_ID_EntryID { get { return _Internal_ID_EntryID; } set { _Internal_ID_EntryID = value; NotifyPropertyChanged("Internal_ID_EntryID"); } }
        private string _Internal_ID_FiscalID;
        public string Internal_ID_FiscalID { get { return _Internal_ID_FiscalID; } set { _Internal_ID_FiscalID = value; NotifyPropertyChanged("Internal_ID_FiscalID"); } }
        private string _Internal_ID_TransID;
        public string Internal_ID_TransID { get { return _Internal_ID_TransID; } set { _Internal_ID_TransID = value; NotifyPropertyChanged("Internal_ID_TransID"); } }
        /// <summary>
        /// Is_Active is a bool and reads false until set, so a freshly created instance counts as
        /// not active.
        /// </summary>
        private bool _Is_Active;
        public bool Is_Active { get { return _Is_Active; } set { _Is_Active = value; NotifyPropertyChanged("Is_Active"); } }
        private string _Job_Class_Name;
        public string Job_Class_Name { get { return _Job_Class_Name; } set { _Job_Class_Name = value; NotifyPropertyChanged("Job_Class_Name"); } }
        private string _Job_Name;
        public string Job_Name { get { return _Job_Name; } set { _Job_Name = value; NotifyPropertyChanged("Job_Name"); } }
        /// <summary>
        /// Line_Counter and Transaction_Number are ints that read 0 until assigned, and the setter
        /// takes any value, including negatives.
        /// </summary>
        private int _Line_Counter;
        public int Line_Counter { get { return _Line_Counter; } set { _Line_Counter = value; NotifyPropertyChanged("Line_Counter"); } }
        private string _Modified_By;
        public string Modified_By { get { return _Modified_By; } set { _Modified_By = value; NotifyPropertyChanged("Modified_By"); } }
        private DateTime? _Modified_Date_And_Time;
        public DateTime? Modified_Date_And_Time { get { return _Modified_Date_And_Time; } set { _Modified_Date_And_Time = value; NotifyPropertyChanged("Modified_Date_And_Time"); } }
        private string _Reference;
        public string Reference { get { return _Reference; } set { _Reference = value; NotifyPropertyChanged("Reference"); } }
        private string _Source_Name;
        public string Source_Name { get { return _Source_Name; } set { _Source_Name = value; NotifyPropertyChanged("Source_Name"); } }
        private DateTime? _Transaction_Date_And_Time;
        public DateTime? Transaction_Date_And_Time { get { return _Transaction_Date_And_Time; } set { _Transaction_Date_And_Time = value; NotifyPropertyChanged("Transaction_Date_And_Time"); } }
        private string _Transaction_Description;
        public string Transaction_Description { get { return _Transaction_Description; } set { _Transaction_Description = value; NotifyPropertyChanged("Transaction_Description"); } }
        private string _Transaction_Memo;
        public string Transaction_Memo { get { return _Transaction_Memo; } set { _Transaction_Memo = value; NotifyPropertyChanged("Transaction_Memo"); } }
        private int _Transaction_Number;
        public int Transaction_Number { get { return _Transaction_Number; } set { _Transaction_Number = value; NotifyPropertyChanged("Transaction_Number"); } }
        private string _Type_Of_Transaction;
        public string Type_Of_Transaction { get { return _Type_Of_Transaction; } set { _Type_Of_Transaction = value; NotifyPropertyChanged("Type_Of_Transaction"); } }
        /// <summary>
        /// Units is a decimal independent of Amount; no per-unit figure is computed here.
        /// </summary>
        private decimal _Units;
        public decimal Units { get { return _Units; } set { _Units = value; NotifyPropertyChanged("Units"); } }
        /// <summary>
        /// Voided and Voided_Description are set separately, so a description can exist while
        /// Voided is false.
        /// </summary>
        private bool _Voided;
        public bool Voided { get { return _Voided; } set { _Voided = value; NotifyPropertyChanged("Voided"); } }
        private string _Voided_Description;
        public string Voided_Description { get { return _Voided_Description; } set { _Voided_Description = value; NotifyPropertyChanged("Voided_Description"); } }
    }
}
