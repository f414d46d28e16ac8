/*
 * Stores the parts of a postal address, raising a change notification through the base model each
 * time a part is set, and joins the parts into one display string on demand.
 */
using System.Text;

namespace SolveTia.Models
{
    public class AddressModel : BaseModel
    {
        private string _Address1 = "";
        private string _Address2 = "";
        private string _City = "";
        private string _State = "";
        private string _Zip = "";

        public string Address1 { get { return _Address1; } set { _Address1 = value; NotifyPropertyChanged("Address1"); } }
        public string Address2 { get { return _Address2; } set { _Address2 = value; NotifyPropertyChanged("Address2"); } }
        public string City { get { return _City; } set { _City = value; NotifyPropertyChanged("City"); } }
        public string State { get { return _State; } set { _State = value; NotifyPropertyChanged("State"); } }
        public string Zip { get { return _Zip; } set { _Zip = value; NotifyPropertyChanged("Zip"); } }
        public string FormattedAddress
        {
            get
            {
                // Address1 always gets its own line, Address2 only when non-empty, the comma only
                // when both City and State are present, and the space only when Zip is; for
                // example "1 Main", empty, "Springfield", "IL", "62701" gives "1 Main", a line
                // break, then "Springfield, IL 62701".
                StringBuilder s = new StringBuilder();
                s.AppendLine(Address1);
                if (!string.IsNullOrEmpty(Address2)) s.AppendLine(Address2);
                s.Append(City);
                if (!string.IsNullOrEmpty(City) && !string.IsNullOrEmpty(State)) s.Append(", ");
                s.Append(State);
                if (!string.IsNullOrEmpty(Zip)) s.Append(" ");
                s.Append(Zip);
                return s.ToString();
            }
        }
    }
}
