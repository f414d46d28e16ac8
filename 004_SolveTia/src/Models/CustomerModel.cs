/*
 * Declares only a nested price-code enum, PriceA to PriceC, and stores no fields of its own.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class CustomerModel : BaseModel
    {
        public enum PriceCodeEnum
        {
            PriceA,
            PriceB,
            PriceC
        }

    }
}
