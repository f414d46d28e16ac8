using System;
using System.IO;
using SolveTia;
using System.Linq;

using C1.C1Zip;

using System.Xml.Serialization;

namespace SolveTia
{
    /// <summary>
    /// Compression helpers. Byte arrays get an Int64 length prefix; strings do not, so each pair
    /// must be used together.
    /// </summary>
    public sealed class modZip
    {
        /// <summary>
        /// Takes a byte array of data and compresses it.
        /// </summary>
        /// <param name="bytes">Byte array containing the data to compress</param>
        /// <returns>A byte array of compressed data</returns>
        public static byte[] CompressData(byte[] bytes)
        {
            using (var memoryStream = new MemoryStream())
            {
                using (var cStreamWriter = new C1ZStreamWriter(memoryStream))
                {
                    using (var cBinaryWriter = new BinaryWriter(cStreamWriter))
                    {
                        // The Int64 length prefix goes ahead of the payload so DecompressData
                        // knows how many bytes to read back.
                        cBinaryWriter.Write(Int64.Parse(bytes.Length.ToString()));
                        cBinaryWriter.Write(bytes);
                        cBinaryWriter.Flush();
                    }
                }
                // Read only after the using blocks end, so the writers have written everything out
                // to memoryStream.
                return memoryStream.ToArray();
            }
        }

        /// <summary>
        /// Takes a byte array of compressed data and de-compresses it.
        /// </summary>
        /// <param name="bytes">Byte array containing compressed data to be de-compressed</param>
        /// <returns>A byte array containing the de-compressed data</returns>
        public static byte[] DecompressData( byte[] bytes )
        {
            using ( var memoryStream = new MemoryStream( bytes ) )
            {
                using ( var cStreamReader = new C1ZStreamReader( memoryStream ) )
                {
                using ( var cBinaryReader = new BinaryReader( cStreamReader ) )
                {
                    // The prefix written by CompressData. The cast to int limits the payload to
                    // int.MaxValue bytes.
                    Int64 iDataSize = cBinaryReader.ReadInt64();
                    byte[] data = cBinaryReader.ReadBytes( (int)iDataSize );

                    return data.ToArray();
                }
            }
        }
    }

        /// <summary>
        /// Takes a string of data and compresses it.
        /// </summary>
        /// <param name="str">The string to compress</param>
        /// <returns>A byte array of compressed data</returns>
        public static byte[] CompressString( string str )
        {
            var memoryStream = new MemoryStream();
            // There is no length prefix here, so only ExpandString can read this output back, not
            // DecompressData.
            var cStreamWriter = new StreamWriter( new C1ZStreamWriter( memoryStream ) );
            cStreamWriter.Write( str );
            cStreamWriter.Flush();
            return memoryStream.ToArray();
        }


        /// <summary>
        /// Takes a byte array of compressed data and de-compresses it  to a string.
        /// </summary>
        /// <param name="buffer">Byte array containing compressed data to be de-compressed</param>
        /// <returns>A string containing the de-compressed data</returns>
        public static string ExpandString( byte[] buffer )
        {         
            StreamReader cStreamReader = new StreamReader(new C1ZStreamReader(new MemoryStream(buffer)));
            return cStreamReader.ReadToEnd();
        }

        /// <summary>
        /// Swaps the first &lt;compressed&gt;…&lt;/compressed&gt; element for the expanded text of
        /// its Base64 body. Input without the opening tag is returned unchanged.
        /// </summary>
        public static string DecompressXML( string szIncomingXML )
        {
            string szOutgoingXML;

            try
            {
                int iStart = szIncomingXML.IndexOf( "<compressed>" );
                if ( iStart == -1 )
                {
                    szOutgoingXML = szIncomingXML;
                    return ( szOutgoingXML );
                }

                int iEnd = szIncomingXML.IndexOf( "</compressed>" );

                // 12 is the length of "<compressed>" and 13 the length of "</compressed>". E.g.
                // iStart 5, iEnd 25: remove 33 characters from 5, with the payload being the 8
                // characters from 17.
                string szRemoveThis = szIncomingXML.Substring( iStart, ( iEnd - iStart ) + 13 );
                string szCompressedData = szIncomingXML.Substring( iStart + 12, ( iEnd - iStart ) - 12 );

                string szCompressedXML = ExpandString(Convert.FromBase64String( szCompressedData ) );


                // string.Replace swaps every occurrence of the whole element, tags included.
                szOutgoingXML = szIncomingXML.Replace(szRemoveThis,szCompressedXML);
            }

            catch ( Exception ex )
            {
                // A missing end tag, bad Base64 or corrupt data all come out as a plain Exception
                // that carries only the inner message.
                throw new Exception("Data stream decomresspion error:" + ex.Message);
            }

            return ( szOutgoingXML );
        }
    }
}
