/*
 * Holds one memorized line as a list of NameValueModel entries that starts empty and is replaced
 * as a whole through its setter.
 */
using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class MemorizedTransactionLineItemModel : BaseModel
    {
        private List<NameValueModel> _Items = new List<NameValueModel>();
        public List<NameValueModel> Items { get { return _Items; } set { _Items = value; NotifyPropertyChanged("Items"); } }
    }
}
