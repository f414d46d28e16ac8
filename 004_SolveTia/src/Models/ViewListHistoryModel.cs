/*
 * Holds one flat record of text, money, flag and date values behind public properties, and does no
 * calculation or validation of its own. Each property keeps its value in a private field and then
 * calls NotifyPropertyChanged, inherited from BaseModel, with the property's own name. Anything
 * observing the object through BaseModel learns which property changed. Callers may set properties
 * in any order, because no property reads or updates another.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// [Serializable] marks the type for the runtime's field-based serializers, so the private
    /// backing fields are what get stored. The attribute is not inherited, so a subclass needs its
    /// own.
    /// </summary>
    [Serializable]
    public class ViewListHistoryModel : BaseModel
    {
        /// <summary>
        /// Every property here has the same shape: it assigns the field and then notifies, passing
        /// its name as a string literal. Renaming a property without renaming its literal would
        /// leave listeners being told about a name that no longer exists.
        /// </summary>
        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        /// <summary>
        /// Cost is a non-nullable decimal, as are Invoice_Amount and Usage, so a new instance reads
        /// 0m. A Cost that was never set cannot be told apart from one assigned 0m.
        /// </summary>
        private decimal _Cost;
        public decimal Cost { get { return _Cost; } set { _Cost = value; NotifyPropertyChanged("Cost"); } }
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        private string _Customer_First_Name;
        public string Customer_First_Name { get { return _Customer_First_Name; } set { _Customer_First_Name = value; NotifyPropertyChanged("Customer_First_Name"); } }
        private string _Customer_Full_Name;
        public string Customer_Full_Name { get { return _Customer_Full_Name; } set { _Customer_Full_Name = value; NotifyPropertyChanged("Customer_Full_Name"); } }
        private string _Customer_Last_Name;
        public string Customer_Last_Name { get { return _Customer_Last_Name; } set { _Customer_Last_Name = value; NotifyPropertyChanged("Customer_Last_Name"); } }
        /// <summary>
        /// Date is DateTime?, so it starts as null, and an unset date stays distinguishable from an
        /// assigned one.
        /// </summary>
        private DateTime? _Date;
        public DateTime? Date { get { return _Date; } set { _Date = value; NotifyPropertyChanged("Date"); } }
        private string _Department;
        public string Department { get { return _Department; } set { _Department = value; NotifyPropertyChanged("Department"); } }
        private string _Department_Name;
        public string Department_Name { get { return _Department_Name; } set { _Department_Name = value; NotifyPropertyChanged("Department_Name"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        private string _Employee;
        public string Employee { get { return _Employee; } set { _Employee = value; NotifyPropertyChanged("Employee"); } }
        private string _Employee_Name;
        public string Employee_Name { get { return _Employee_Name; } set { _Employee_Name = value; NotifyPropertyChanged("Employee_Name"); } }
        private string _History_Code;
        public string History_Code { get { return _History_Code; } set { _History_Code = value; NotifyPropertyChanged("History_Code"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        private decimal _Invoice_Amount;
        public decimal Invoice_Amount { get { return _Invoice_Amount; } set { _Invoice_Amount = value; NotifyPropertyChanged("Invoice_Amount"); } }
        private string _Line_ID;
        public string Line_ID { get { return _Line_ID; } set { _Line_ID = value; NotifyPropertyChanged("Line_ID"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private string _Location_Name;
        public string Location_Name { get { return _Location_Name; } set { _Location_Name = value; NotifyPropertyChanged("Location_Name"); } }
        /// <summary>
        /// On_Hold is a plain int, and the setter accepts any value, so nothing here keeps it to 0
        /// or 1.
        /// </summary>
        private int _On_Hold;
        public int On_Hold { get { return _On_Hold; } set { _On_Hold = value; NotifyPropertyChanged("On_Hold"); } }
        private string _Reference;
        public string Reference { get { return _Reference; } set { _Reference = value; NotifyPropertyChanged("Reference"); } }
        private string _Sort_Code;
        public string Sort_Code { get { return _Sort_Code; } set { _Sort_Code = value; NotifyPropertyChanged("Sort_Code"); } }
        private string _Source;
        public string Source { get { return _Source; } set { _Source = value; NotifyPropertyChanged("Source"); } }
        /// <summary>
        /// There is no equality check before notifying, so assigning Usage = 5m twice raises two
        /// notifications.
        /// </summary>
        private decimal _Usage;
        public decimal Usage { get { return _Usage; } set { _Usage = value; NotifyPropertyChanged("Usage"); } }
    }
}
