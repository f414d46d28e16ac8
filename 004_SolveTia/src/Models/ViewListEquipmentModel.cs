/*
 * Holds one row of equipment data, with customer and location fields and the unit's own identity,
 * type, maker, model, serial, dates and eight free custom slots. Each property is backed by a
 * private field, and its setter stores the value and then raises NotifyPropertyChanged through
 * BaseModel with the property's name. Nothing is computed or validated here, and no member depends
 * on another, so whatever fills the object decides the values. Until set, strings and dates read
 * null.
 */
using System;

namespace SolveTia.Models
{
    /// <summary>
    /// The private fields form the serialized state under this attribute, and BaseModel must be
    /// serializable too for a formatter that honors it to write an instance.
    /// </summary>
    [Serializable]
    public class ViewListEquipmentModel : BaseModel
    {
        /// <summary>
        /// Each setter notifies even when the new value equals the old one, and the name it passes
        /// is a hand-written literal that must track any rename of the property.
        /// </summary>
        private string _Address_1;
        public string Address_1 { get { return _Address_1; } set { _Address_1 = value; NotifyPropertyChanged("Address_1"); } }
        private string _Address_2;
        public string Address_2 { get { return _Address_2; } set { _Address_2 = value; NotifyPropertyChanged("Address_2"); } }
        private string _Agreement_Number;
        public string Agreement_Number { get { return _Agreement_Number; } set { _Agreement_Number = value; NotifyPropertyChanged("Agreement_Number"); } }
        private string _City;
        public string City { get { return _City; } set { _City = value; NotifyPropertyChanged("City"); } }
        private string _Customer;
        public string Customer { get { return _Customer; } set { _Customer = value; NotifyPropertyChanged("Customer"); } }
        private string _Customer_First_Name;
        public string Customer_First_Name { get { return _Customer_First_Name; } set { _Customer_First_Name = value; NotifyPropertyChanged("Customer_First_Name"); } }
        /// <summary>
        /// Customer_Full_Name is stored on its own, not composed from the first and last name
        /// properties.
        /// </summary>
        private string _Customer_Full_Name;
        public string Customer_Full_Name { get { return _Customer_Full_Name; } set { _Customer_Full_Name = value; NotifyPropertyChanged("Customer_Full_Name"); } }
        private string _Customer_Last_Name;
        public string Customer_Last_Name { get { return _Customer_Last_Name; } set { _Customer_Last_Name = value; NotifyPropertyChanged("Customer_Last_Name"); } }
        /// <summary>
        /// Equip_Custom_1 to Equip_Custom_8 are generic string slots; this class assigns them no
        /// meaning, format or ordering.
        /// </summary>
        private string _Equip_Custom_1;
        public string Equip_Custom_1 { get { return _Equip_Custom_1; } set { _Equip_Custom_1 = value; NotifyPropertyChanged("Equip_Custom_1"); } }
        private string _Equip_Custom_2;
        public string Equip_Custom_2 { get { return _Equip_Custom_2; } set { _Equip_Custom_2 = value; NotifyPropertyChanged("Equip_Custom_2"); } }
        private string _Equip_Custom_3;
        public string Equip_Custom_3 { get { return _Equip_Custom_3; } set { _Equip_Custom_3 = value; NotifyPropertyChanged("Equip_Custom_3"); } }
        private string _Equip_Custom_4;
        public string Equip_Custom_4 { get { return _Equip_Custom_4; } set { _Equip_Custom_4 = value; NotifyPropertyChanged("Equip_Custom_4"); } }
        private string _Equip_Custom_5;
        public string Equip_Custom_5 { get { return _Equip_Custom_5; } set { _Equip_Custom_5 = value; NotifyPropertyChanged("Equip_Custom_5"); } }
        private string _Equip_Custom_6;
        public string Equip_Custom_6 { get { return _Equip_Custom_6; } set { _Equip_Custom_6 = value; NotifyPropertyChanged("Equip_Custom_6"); } }
        private string _Equip_Custom_7;
        public string Equip_Custom_7 { get { return _Equip_Custom_7; } set { _Equip_Custom_7 = value; NotifyPropertyChanged("Equip_Custom_7"); } }
        private string _Equip_Custom_8;
        public string Equip_Custom_8 { get { return _Equip_Custom_8; } set { _Equip_Custom_8 = value; NotifyPropertyChanged("Equip_Custom_8"); } }
        /// <summary>
        /// Equipment_ID is a plain string; nothing here enforces uniqueness or a format.
        /// </summary>
        private string _Equipment_ID;
        public string Equipment_ID { get { return _Equipment_ID; } set { _Equipment_ID = value; NotifyPropertyChanged("Equipment_ID"); } }
        /// <summary>
        /// Equipment_Location is separate from Location and Location_Name, and setting one leaves
        /// the others unchanged.
        /// </summary>
        private string _Equipment_Location;
        public string Equipment_Location { get { return _Equipment_Location; } set { _Equipment_Location = value; NotifyPropertyChanged("Equipment_Location"); } }
        private string _Equipment_Type;
        public string Equipment_Type { get { return _Equipment_Type; } set { _Equipment_Type = value; NotifyPropertyChanged("Equipment_Type"); } }
        /// <summary>
        /// Installation_Date and Warranty_Date are nullable and unrelated here, so a warranty date
        /// before the installation date is accepted.
        /// </summary>
        private DateTime? _Installation_Date;
        public DateTime? Installation_Date { get { return _Installation_Date; } set { _Installation_Date = value; NotifyPropertyChanged("Installation_Date"); } }
        /// <summary>
        /// Internal_ID_Equipment_Counter is held as a string, so sorting on it compares text: "10"
        /// orders before "9".
        /// </summary>
        private string _Internal_ID_Equipment_Counter;
        public string Internal_ID_Equipment_Counter { get { return _Internal_ID_Equipment_Counter; } set { _Internal_ID_Equipment_Counter = value; NotifyPropertyChanged("Internal_ID_Equipment_Counter"); } }
        private string _Invoice;
        public string Invoice { get { return _Invoice; } set { _Invoice = value; NotifyPropertyChanged("Invoice"); } }
        private string _Location;
        public string Location { get { return _Location; } set { _Location = value; NotifyPropertyChanged("Location"); } }
        private string _Location_Name;
        public string Location_Name { get { return _Location_Name; } set { _Location_Name = value; NotifyPropertyChanged("Location_Name"); } }
        private string _Manufacturer;
        public string Manufacturer { get { return _Manufacturer; } set { _Manufacturer = value; NotifyPropertyChanged("Manufacturer"); } }
        private string _Manufacturers_Code;
        public string Manufacturers_Code { get { return _Manufacturers_Code; } set { _Manufacturers_Code = value; NotifyPropertyChanged("Manufacturers_Code"); } }
        private string _Model;
        public string Model { get { return _Model; } set { _Model = value; NotifyPropertyChanged("Model"); } }
        private string _Notes;
        public string Notes { get { return _Notes; } set { _Notes = value; NotifyPropertyChanged("Notes"); } }
        /// <summary>
        /// Serial_Number, Manufacturer and Manufacturers_Code are stored as given, with no
        /// cross-check against Model.
        /// </summary>
        private string _Serial_Number;
        public string Serial_Number { get { return _Serial_Number; } set { _Serial_Number = value; NotifyPropertyChanged("Serial_Number"); } }
        private string _Sort_Code;
        public string Sort_Code { get { return _Sort_Code; } set { _Sort_Code = value; NotifyPropertyChanged("Sort_Code"); } }
        private string _State;
        public string State { get { return _State; } set { _State = value; NotifyPropertyChanged("State"); } }
        private DateTime? _Warranty_Date;
        public DateTime? Warranty_Date { get { return _Warranty_Date; } set { _Warranty_Date = value; NotifyPropertyChanged("Warranty_Date"); } }
        /// <summary>
        /// Zip is a string, so a value such as "01234" keeps its leading zero.
        /// </summary>
        private string _Zip;
        public string Zip { get { return _Zip; } set { _Zip = value; NotifyPropertyChanged("Zip"); } }
    }
}
