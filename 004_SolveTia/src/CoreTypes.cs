using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml;
using System.Xml.Serialization;
using SolveTia.Models;

namespace SolveTia
{
    /// <summary>Sales type of an item; the numbers are those the program stores.</summary>
    public enum SalesTypeEnum
    {
        None = 0,
        Labor = 100,
        Other = 200,
        Contract = 300,
        Discount = 400,
        Helper = 500,
        Equipment = 600,
        Material = 700,
        Agreement = 800
    }

    /// <summary>Source of a general ledger row (FinLedger.Source).</summary>
    public enum GLTransactionSourceEnum
    {
        eLedgerSourceOpenBalance = 0
    }

    /// <summary>The pick list of a report filter field and whether it may be used as a range.</summary>
    public class FilterValueListBundle
    {
        public List<NameValueModel> Values { get; set; } = new List<NameValueModel>();
        public bool RangeFriendly { get; set; }
    }

    /// <summary>Deep copies of serializable objects.</summary>
    public class CloneObject
    {
        /// <summary>A deep copy made by a binary serialization round trip.</summary>
        public static T CloneBinary<T>(T source)
        {
            using (var ms = new MemoryStream())
            {
                var formatter = new BinaryFormatter();
                formatter.Serialize(ms, source);
                ms.Position = 0;
                return (T)formatter.Deserialize(ms);
            }
        }
    }

    /// <summary>ADO names the VB program reads through this library.</summary>
    public class ADODB_DotNet
    {
        public enum ObjectStateEnum
        {
            adStateClosed = ADODB.ObjectStateEnum.adStateClosed
        }
    }

    /// <summary>Objects as XML text.</summary>
    public class SerializeObject
    {
        /// <summary>The object as XML with no declaration and no xsi/xsd namespaces.</summary>
        public static string SerializeXML<T>(T source)
        {
            var sb = new System.Text.StringBuilder();
            using (XmlWriter writer = XmlWriter.Create(sb, clsSerializer.GetXmlWriterSettings()))
                new XmlSerializer(typeof(T)).Serialize(writer, source, clsSerializer.GetXmlSerializerNamespaces());
            return sb.ToString();
        }
    }
}
