using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace SolveTia.EncryptionUtils
{
    /// <summary>
    /// Encrypts the stored merchant credentials (AES-128, Base64 text). The key and IV are the
    /// product's own and are not part of this source: supply them here.
    /// </summary>
    public class EncryptionEx
    {
        // Placeholder: supply the 16-byte key
        private static readonly byte[] m_Key = new byte[16];
        // Placeholder: supply the 16-byte initialization vector
        private static readonly byte[] m_IV = new byte[16];

        private static SymmetricAlgorithm NewAes()
        {
            var aes = Aes.Create();
            aes.Key = m_Key;
            aes.IV = m_IV;
            return aes;
        }

        public static string Encrypt(string text)
        {
            if (string.IsNullOrEmpty(text)) return "";
            using (var aes = NewAes())
            using (var enc = aes.CreateEncryptor())
            {
                byte[] data = Encoding.UTF8.GetBytes(text);
                return Convert.ToBase64String(enc.TransformFinalBlock(data, 0, data.Length));
            }
        }

        /// <summary>
        /// An empty value gives ""; a value that is not cipher text (stored before encryption was
        /// used) is returned as it is.
        /// </summary>
        public static string Decrypt(string text)
        {
            if (string.IsNullOrEmpty(text)) return "";
            try
            {
                using (var aes = NewAes())
                using (var dec = aes.CreateDecryptor())
                {
                    byte[] data = Convert.FromBase64String(text);
                    return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 0, data.Length));
                }
            }
            catch (FormatException) { return text; }
            catch (CryptographicException) { return text; }
        }
    }

    /// <summary>The older settings cipher; only reading is left. Same rules as EncryptionEx.</summary>
    public class Encryption
    {
        public static string Decrypt(string text)
        {
            return EncryptionEx.Decrypt(text);
        }
    }
}
