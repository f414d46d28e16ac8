using System;
using System.Collections.Generic;

namespace SolveTia.Models
{
    [Serializable]
    public class InventoryItemModel : BaseModel
    {
        /// <summary>
        /// Numbered as the desktop program stores item types.
        /// </summary>
        public enum ItemTypeEnum
        {
            Inventory = 0,
            History = 100,
            Billing = 200,
            None = 300
        }

        public enum PartTypeEnum
        {
            None = 0,
            Stock = 100,
            Serial = 200,
            Assembly = 300
        }

        public enum SpiffMethodEnum
        {
            None = 0,
            FlatAmount = 100,
            PercentOfPrice = 200
        }
}
