/*
 * Holds one row of dispatch data with the same members as the detailed dispatch model, less its
 * dispatched, on and off times, the promised date, PO_Received, Status, Tech and Tech_Name. It
 * derives straight from BaseModel rather than from the detailed model, so neither type can be cast
 * to the other, and moving data between them means copying matching properties one by one. Each
 * setter stores its value and then raises NotifyPropertyChanged with the property's name, without
 * validation or an equality check.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// The attribute makes the private backing fields the serialized state, and a formatter that
    /// honors it also needs BaseModel in the chain to be serializable.
    /// </summary>
    [Serializable]
    public class ViewListDispatchesNoDetailModel : BaseModel
    {
        /// <summary>
        /// In each property the string passed to NotifyPropertyChanged must be edited by hand to
        /// match the property name, because nothing ties the two together.
        /// </summary>
        private string _Address_1;
        public string Address_1 { get { return _Address_1; } set { _Address_1 = value; NotifyPropertyChanged("Address_1"); } }
        private string _Address_2;
        public string Address_2 { get { return _Address_2; } set { _Address_2 = value; NotifyPropertyChanged("Address_2"); } }
        private string _Agreement;
        public string Agreement { get { return _Agreement; } set { _Agreement = value; NotifyPropertyChanged("Agreement"); } }
        /// <summary>
        /// Called_In_By and Received_By are independent strings; neither is filled from the other.
        /// </summary>
        private string _Called_In_By;
        public string Called_In_By { get { return _Called_In_By; } set { _Called_In_By = value; NotifyPropertyChanged("Called_In_By"); } }
        private string _City;
        public string City { get { return _City; } set { _City = value; NotifyPropertyChanged("City"); } }
        private string _Contact_1;
        public string Contact_1 { get { return _Contact_1; } set { _Contact_1 = value; NotifyPropertyChanged("Contact_1"); } }
        private string _Contact_2;
        public string Contact_2 { get { return _Contact_2; } set { _Contact_2 = value; NotifyPropertyChanged("Contact_2"); } }
        private string _Contact_3;
        public string Contact_3 { get { return _Contact_3; } set { _Contact_3 = value; NotifyPropertyChanged("Contact_3"); } }
        private string _Contact_4;
        public string Contact_4 { get { return _Contact_4; } set { _Contact_4 = value; NotifyPropertyChanged("Contact_4"); } }
        private string _Contact_5;
        public string Contact_5 { get { return _Contact_5; } set { _Contact_5 = value; NotifyPropertyChanged("Contact_5"); } }
        private string _Contact_6;
        public string Contact_6 { get { return _Contact_6; } set { _Contact_6 = value; NotifyPropertyChanged("Contact_6"); } }
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        /// <summary>
        /// Customer_Full_Name does not follow Customer_First_Name and Customer_Last_Name, so all
        /// three must be set for them to agree.
        /// </summary>
        private string _Customer_First_Name;
        public string Customer_First_Name { get { return _Customer_First_Name; } set { _Customer_First_Name = value; NotifyPropertyChanged("Customer_First_Name"); } }
        private string _Customer_Full_Name;
        public string Customer_Full_Name { get { return _Customer_Full_Name; } set { _Customer_Full_Name = value; NotifyPropertyChanged("Customer_Full_Name"); } }
        private string _Customer_Last_Name;
        public string Customer_Last_Name { get { return _Customer_Last_Name; } set { _Customer_Last_Name = value; NotifyPropertyChanged("Customer_Last_Name"); } }
        /// <summary>
        /// Date_Completed and Date_Received are nullable and unordered here, so a completed date
        /// earlier than the received date is stored without complaint.
        /// </summary>
        private DateTime? _Date_Completed;
        public DateTime? Date_Completed { get { return _Date_Completed; } set { _Date_Completed = value; NotifyPropertyChanged("Date_Completed"); } }
        private DateTime? _Date_Received;
        public DateTime? Date_Received { get { return _Date_Received; } set { _Date_Received = value; NotifyPropertyChanged("Date_Received"); } }
        private string _Dispatch;
        public string Dispatch { get { return _Dispatch; } set { _Dispatch = value; NotifyPropertyChanged("Dispatch"); } }
        private string _Dispatch_Type;
        public string Dispatch_Type { get { return _Dispatch_Type; } set { _Dispatch_Type = value; NotifyPropertyChanged("Dispatch_Type"); } }
        /// <summary>
        /// Has_Agreement is an int with no range check, kept separately from the Agreement string;
        /// unset it reads 0.
        /// </summary>
        private int _Has_Agreement;
        public int Has_Agreement { get { return _Has_Agreement; } set { _Has_Agreement = value; NotifyPropertyChanged("Has_Agreement"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        /// <summary>
        /// Invoiced, an int, and Invoice, a string, are set independently, so a non-empty Invoice
        /// with Invoiced still 0 is possible.
        /// </summary>
        private int _Invoiced;
        public int Invoiced { get { return _Invoiced; } set { _Invoiced = value; NotifyPropertyChanged("Invoiced"); } }
        private string _Job;
        public string Job { get { return _Job; } set { _Job = value; NotifyPropertyChanged("Job"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private string _Location_Name;
        public string Location_Name { get { return _Location_Name; } set { _Location_Name = value; NotifyPropertyChanged("Location_Name"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        /// <summary>
        /// Phone_1 to Phone_6 are fixed numbered slots matching Contact_1 to Contact_6 by number
        /// only; no code here links them.
        /// </summary>
        private string _Phone_1;
        public string Phone_1 { get { return _Phone_1; } set { _Phone_1 = value; NotifyPropertyChanged("Phone_1"); } }
        private string _Phone_2;
        public string Phone_2 { get { return _Phone_2; } set { _Phone_2 = value; NotifyPropertyChanged("Phone_2"); } }
        private string _Phone_3;
        public string Phone_3 { get { return _Phone_3; } set { _Phone_3 = value; NotifyPropertyChanged("Phone_3"); } }
        private string _Phone_4;
        public string Phone_4 { get { return _Phone_4; } set { _Phone_4 = value; NotifyPropertyChanged("Phone_4"); } }
        private string _Phone_5;
        public string Phone_5 { get { return _Phone_5; } set { _Phone_5 = value; NotifyPropertyChanged("Phone_5"); } }
        private string _Phone_6;
        public string Phone_6 { get { return _Phone_6; } set { _Phone_6 = value; NotifyPropertyChanged("Phone_6"); } }
        private string _Priority;
        public string Priority { get { return _Priority; } set { _Priority = value; NotifyPropertyChanged("Priority"); } }
        private string _Purchase_Order;
        public string Purchase_Order { get { return _Purchase_Order; } set { _Purchase_Order = value; NotifyPropertyChanged("Purchase_Order"); } }
        private string _Quote;
        public string Quote { get { return _Quote; } set { _Quote = value; NotifyPropertyChanged("Quote"); } }
        private string _Received_By;
        public string Received_By { get { return _Received_By; } set { _Received_By = value; NotifyPropertyChanged("Received_By"); } }
        private string _Sales_Sort;
        public string Sales_Sort { get { return _Sales_Sort; } set { _Sales_Sort = value; NotifyPropertyChanged("Sales_Sort"); } }
        private string _State;
        public string State { get { return _State; } set { _State = value; NotifyPropertyChanged("State"); } }
        /// <summary>
        /// Time_Received is a free-form string, separate from Date_Received, and is neither parsed
        /// nor validated on set.
        /// </summary>
        private string _Time_Received;
        public string Time_Received { get { return _Time_Received; } set { _Time_Received = value; NotifyPropertyChanged("Time_Received"); } }
        /// <summary>
        /// UnInvoiced_Dispatch is an int with no bound and is not derived from Invoiced.
        /// </summary>
        private int _UnInvoiced_Dispatch;
        public int UnInvoiced_Dispatch { get { return _UnInvoiced_Dispatch; } set { _UnInvoiced_Dispatch = value; NotifyPropertyChanged("UnInvoiced_Dispatch"); } }
        private string _Zip;
        public string Zip { get { return _Zip; } set { _Zip = value; NotifyPropertyChanged("Zip"); } }
        /// <summary>
        /// Zone, like every string member, reads null until assigned and accepts any text.
        /// </summary>
        private string _Zone;
        public string Zone { get { return _Zone; } set { _Zone = value; NotifyPropertyChanged("Zone"); } }
    }
}
