/*
 * Serializable data holder for an ID, signature data, contract title and contract strings.
 */
using System;

namespace SolveTia.Models
{
    [Serializable]
    public class SignatureModel
    {
        public string ID { get; set; }
        public string SignatureData { get; set; }
        public string ContractTitle { get; set; }
        public string Contract { get; set; }
    }
}
