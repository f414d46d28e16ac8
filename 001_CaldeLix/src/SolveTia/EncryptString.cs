/*
 * Wraps one EncryptStringAES instance, passing each string straight to its Encrypt or Decrypt and
 * returning that result unchanged.
 */
namespace SolveTia
{
    public class EncryptString
    {
        private EncryptStringAES m_objEncryptStringAEX = new EncryptStringAES();
      
        
        public string Encrypt(string strText)
        {
            return m_objEncryptStringAEX.Encrypt(strText);
        }
        public string Decrypt(string strText)
        {
            return m_objEncryptStringAEX.Decrypt(strText);
        }
    }
}
