/*
 * Holds one tax code as bindable state: a Name and Description, an OriginalName, the SalesTax,
 * GSTPSTTax and PiggyBacked flags, a CostAcct, a QBListID, a list of TaxItemModel entries and six
 * numbered slots. Slot N is made of the nine properties ending in N: the NameN, TDescN, AcctN and
 * VendorN strings, a RateN decimal, and the LaborN, MaterialN, OtherN and ServAgrN flags. That is
 * the same mix of four strings, one rate and four flags that a single TaxItemModel carries. A new
 * instance has all slot strings null, all flags false and all rates 0. Each setter stores its
 * value and calls NotifyPropertyChanged with its own name as a literal.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class TaxCodeModel : BaseModel
    {
        /// <summary>
        /// AcctN is the account string of slot N. All six start null, and nothing here checks them
        /// against each other or against CostAcct.
        /// </summary>
        private string _Acct1;
        public string Acct1 { get { return _Acct1; } set { _Acct1 = value; NotifyPropertyChanged("Acct1"); } }
        private string _Acct2;
        public string Acct2 { get { return _Acct2; } set { _Acct2 = value; NotifyPropertyChanged("Acct2"); } }
        private string _Acct3;
        public string Acct3 { get { return _Acct3; } set { _Acct3 = value; NotifyPropertyChanged("Acct3"); } }
        private string _Acct4;
        public string Acct4 { get { return _Acct4; } set { _Acct4 = value; NotifyPropertyChanged("Acct4"); } }
        private string _Acct5;
        public string Acct5 { get { return _Acct5; } set { _Acct5 = value; NotifyPropertyChanged("Acct5"); } }
        private string _Acct6;
        public string Acct6 { get { return _Acct6; } set { _Acct6 = value; NotifyPropertyChanged("Acct6"); } }
        /// <summary>
        /// A single cost account kept beside the six slot accounts and not tied to any one slot.
        /// </summary>
        private string _CostAcct;
        public string CostAcct { get { return _CostAcct; } set { _CostAcct = value; NotifyPropertyChanged("CostAcct"); } }
        private string _Description;
        public string Description { get { return _Description; } set { _Description = value; NotifyPropertyChanged("Description"); } }
        /// <summary>
        /// GSTPSTTax and SalesTax are independent flags; nothing here stops both from being true or
        /// both from being false.
        /// </summary>
        private bool _GSTPSTTax;
        public bool GSTPSTTax { get { return _GSTPSTTax; } set { _GSTPSTTax = value; NotifyPropertyChanged("GSTPSTTax"); } }
        /// <summary>
        /// Starts as an empty list and is separate from the six numbered slots: adding an item
        /// changes no slot property, and editing a slot changes no item. The setter accepts null,
        /// and changing the list's contents raises no notification.
        /// </summary>
        private List<TaxItemModel> _Items = new List<TaxItemModel>();
        public List<TaxItemModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
        /// <summary>
        /// LaborN, MaterialN, OtherN and ServAgrN flag slot N. Each of the 24 flags starts false
        /// and is set on its own, so a slot may have any mix of them, including none.
        /// </summary>
        private bool _Labor1;
        public bool Labor1 { get { return _Labor1; } set { _Labor1 = value; NotifyPropertyChanged("Labor1"); } }
        private bool _Labor2;
        public bool Labor2 { get { return _Labor2; } set { _Labor2 = value; NotifyPropertyChanged("Labor2"); } }
        private bool _Labor3;
        public bool Labor3 { get { return _Labor3; } set { _Labor3 = value; NotifyPropertyChanged("Labor3"); } }
        private bool _Labor4;
        public bool Labor4 { get { return _Labor4; } set { _Labor4 = value; NotifyPropertyChanged("Labor4"); } }
        private bool _Labor5;
        public bool Labor5 { get { return _Labor5; } set { _Labor5 = value; NotifyPropertyChanged("Labor5"); } }
        private bool _Labor6;
        public bool Labor6 { get { return _Labor6; } set { _Labor6 = value; NotifyPropertyChanged("Labor6"); } }
        private bool _Material1;
        public bool Material1 { get { return _Material1; } set { _Material1 = value; NotifyPropertyChanged("Material1"); } }
        private bool _Material2;
        public bool Material2 { get { return _Material2; } set { _Material2 = value; NotifyPropertyChanged("Material2"); } }
        private bool _Material3;
        public bool Material3 { get { return _Material3; } set { _Material3 = value; NotifyPropertyChanged("Material3"); } }
        private bool _Material4;
        public bool Material4 { get { return _Material4; } set { _Material4 = value; NotifyPropertyChanged("Material4"); } }
        private bool _Material5;
        public bool Material5 { get { return _Material5; } set { _Material5 = value; NotifyPropertyChanged("Material5"); } }
        private bool _Material6;
        public bool Material6 { get { return _Material6; } set { _Material6 = value; NotifyPropertyChanged("Material6"); } }
        /// <summary>
        /// The code's own name; Name1 to Name6 name the slots and do not change when Name is set.
        /// </summary>
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        /// <summary>
        /// NameN names slot N; it stays null, not an empty string, until a caller assigns it.
        /// </summary>
        private string _Name1;
        public string Name1 { get { return _Name1; } set { _Name1 = value; NotifyPropertyChanged("Name1"); } }
        private string _Name2;
        public string Name2 { get { return _Name2; } set { _Name2 = value; NotifyPropertyChanged("Name2"); } }
        private string _Name3;
        public string Name3 { get { return _Name3; } set { _Name3 = value; NotifyPropertyChanged("Name3"); } }
        private string _Name4;
        public string Name4 { get { return _Name4; } set { _Name4 = value; NotifyPropertyChanged("Name4"); } }
        private string _Name5;
        public string Name5 { get { return _Name5; } set { _Name5 = value; NotifyPropertyChanged("Name5"); } }
        private string _Name6;
        public string Name6 { get { return _Name6; } set { _Name6 = value; NotifyPropertyChanged("Name6"); } }
        /// <summary>
        /// Kept apart from Name: setting Name leaves OriginalName unchanged, and the reverse also
        /// holds.
        /// </summary>
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        private bool _Other1;
        public bool Other1 { get { return _Other1; } set { _Other1 = value; NotifyPropertyChanged("Other1"); } }
        private bool _Other2;
        public bool Other2 { get { return _Other2; } set { _Other2 = value; NotifyPropertyChanged("Other2"); } }
        private bool _Other3;
        public bool Other3 { get { return _Other3; } set { _Other3 = value; NotifyPropertyChanged("Other3"); } }
        private bool _Other4;
        public bool Other4 { get { return _Other4; } set { _Other4 = value; NotifyPropertyChanged("Other4"); } }
        private bool _Other5;
        public bool Other5 { get { return _Other5; } set { _Other5 = value; NotifyPropertyChanged("Other5"); } }
        private bool _Other6;
        public bool Other6 { get { return _Other6; } set { _Other6 = value; NotifyPropertyChanged("Other6"); } }
        /// <summary>
        /// Stored as given; no other property here reads or changes it.
        /// </summary>
        private bool _PiggyBacked;
        public bool PiggyBacked { get { return _PiggyBacked; } set { _PiggyBacked = value; NotifyPropertyChanged("PiggyBacked"); } }
        /// <summary>
        /// Starts null and holds whatever string a caller assigns; nothing here checks its form.
        /// </summary>
        private string _QBListID;
        public string QBListID { get { return _QBListID; } set { _QBListID = value; NotifyPropertyChanged("QBListID"); } }
        /// <summary>
        /// RateN is slot N's rate as a decimal, starting at 0. No range or sign check runs, so 0,
        /// 7.5 or -1 are all stored as given. A zero rate with null NameN, TDescN, AcctN and
        /// VendorN is the state that TaxItemModel.IsEmpty treats as empty.
        /// </summary>
        private decimal _Rate1;
        public decimal Rate1 { get { return _Rate1; } set { _Rate1 = value; NotifyPropertyChanged("Rate1"); } }
        private decimal _Rate2;
        public decimal Rate2 { get { return _Rate2; } set { _Rate2 = value; NotifyPropertyChanged("Rate2"); } }
        private decimal _Rate3;
        public decimal Rate3 { get { return _Rate3; } set { _Rate3 = value; NotifyPropertyChanged("Rate3"); } }
        private decimal _Rate4;
        public decimal Rate4 { get { return _Rate4; } set { _Rate4 = value; NotifyPropertyChanged("Rate4"); } }
        private decimal _Rate5;
        public decimal Rate5 { get { return _Rate5; } set { _Rate5 = value; NotifyPropertyChanged("Rate5"); } }
        private decimal _Rate6;
        public decimal Rate6 { get { return _Rate6; } set { _Rate6 = value; NotifyPropertyChanged("Rate6"); } }
        private bool _SalesTax;
        public bool SalesTax { get { return _SalesTax; } set { _SalesTax = value; NotifyPropertyChanged("SalesTax"); } }
        private bool _ServAgr1;
        public bool ServAgr1 { get { return _ServAgr1; } set { _ServAgr1 = value; NotifyPropertyChanged("ServAgr1"); } }
        private bool _ServAgr2;
        public bool ServAgr2 { get { return _ServAgr2; } set { _ServAgr2 = value; NotifyPropertyChanged("ServAgr2"); } }
        private bool _ServAgr3;
        public bool ServAgr3 { get { return _ServAgr3; } set { _ServAgr3 = value; NotifyPropertyChanged("ServAgr3"); } }
        private bool _ServAgr4;
        public bool ServAgr4 { get { return _ServAgr4; } set { _ServAgr4 = value; NotifyPropertyChanged("ServAgr4"); } }
        private bool _ServAgr5;
        public bool ServAgr5 { get { return _ServAgr5; } set { _ServAgr5 = value; NotifyPropertyChanged("ServAgr5"); } }
        private bool _ServAgr6;
        public bool ServAgr6 { get { return _ServAgr6; } set { _ServAgr6 = value; NotifyPropertyChanged("ServAgr6"); } }
        /// <summary>
        /// TDescN is slot N's description, paired with NameN; both start null.
        /// </summary>
        private string _TDesc1;
        public string TDesc1 { get { return _TDesc1; } set { _TDesc1 = value; NotifyPropertyChanged("TDesc1"); } }
        private string _TDesc2;
        public string TDesc2 { get { return _TDesc2; } set { _TDesc2 = value; NotifyPropertyChanged("TDesc2"); } }
        private string _TDesc3;
        public string TDesc3 { get { return _TDesc3; } set { _TDesc3 = value; NotifyPropertyChanged("TDesc3"); } }
        private string _TDesc4;
        public string TDesc4 { get { return _TDesc4; } set { _TDesc4 = value; NotifyPropertyChanged("TDesc4"); } }
        private string _TDesc5;
        public string TDesc5 { get { return _TDesc5; } set { _TDesc5 = value; NotifyPropertyChanged("TDesc5"); } }
        private string _TDesc6;
        public string TDesc6 { get { return _TDesc6; } set { _TDesc6 = value; NotifyPropertyChanged("TDesc6"); } }
        /// <summary>
        /// VendorN is slot N's vendor string. Like the slot's other strings it starts null, and a
        /// null or empty value counts the same in TaxItemModel.IsEmpty.
        /// </summary>
        private string _Vendor1;
        public string Vendor1 { get { return _Vendor1; } set { _Vendor1 = value; NotifyPropertyChanged("Vendor1"); } }
        private string _Vendor2;
        public string Vendor2 { get { return _Vendor2; } set { _Vendor2 = value; NotifyPropertyChanged("Vendor2"); } }
        private string _Vendor3;
        public string Vendor3 { get { return _Vendor3; } set { _Vendor3 = value; NotifyPropertyChanged("Vendor3"); } }
        private string _Vendor4;
        public string Vendor4 { get { return _Vendor4; } set { _Vendor4 = value; NotifyPropertyChanged("Vendor4"); } }
        private string _Vendor5;
        public string Vendor5 { get { return _Vendor5; } set { _Vendor5 = value; NotifyPropertyChanged("Vendor5"); } }
        private string _Vendor6;
        public string Vendor6 { get { return _Vendor6; } set { _Vendor6 = value; NotifyPropertyChanged("Vendor6"); } }

        /// <summary>
        /// Has an empty body, so calling it neither throws nor changes any property.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
