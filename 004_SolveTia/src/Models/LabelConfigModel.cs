/*
 * Holds a label layout with sizes and margins as decimals, plus orientation and a name, and a
 * Validate method that checks nothing.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class LabelConfigModel : BaseModel
    {
        /// <summary>
        /// Across and Down are decimals like the sizes, and no unit or range is fixed for any of
        /// them here, so zero or negative values are kept as given.
        /// </summary>
        private decimal _Across;
        public decimal Across { get { return _Across; } set { _Across = value; NotifyPropertyChanged("Across"); } }
        private decimal _Down;
        public decimal Down { get { return _Down; } set { _Down = value; NotifyPropertyChanged("Down"); } }
        private decimal _Height;
        public decimal Height { get { return _Height; } set { _Height = value; NotifyPropertyChanged("Height"); } }
        private bool _Landscape;
        public bool Landscape { get { return _Landscape; } set { _Landscape = value; NotifyPropertyChanged("Landscape"); } }
        private decimal _LeftMargin;
        public decimal LeftMargin { get { return _LeftMargin; } set { _LeftMargin = value; NotifyPropertyChanged("LeftMargin"); } }
        private string _Name;
        public string Name { get { return _Name; } set { _Name = value; NotifyPropertyChanged("Name"); } }
        /// <summary>
        /// A separate field from Name that is not updated when Name changes, so it keeps whatever
        /// was last assigned to it.
        /// </summary>
        private string _OriginalName;
        public string OriginalName { get { return _OriginalName; } set { _OriginalName = value; NotifyPropertyChanged("OriginalName"); } }
        private decimal _TopMargin;
        public decimal TopMargin { get { return _TopMargin; } set { _TopMargin = value; NotifyPropertyChanged("TopMargin"); } }
        private decimal _Width;
        public decimal Width { get { return _Width; } set { _Width = value; NotifyPropertyChanged("Width"); } }

        /// <summary>
        /// Returns at once without touching any field or throwing, so calling it never rejects a
        /// layout.
        /// </summary>
        public void Validate()
        {
            // The schema gives no lengths for these columns; Write checks each value against its column.
        }
    }
}
