using System.Security;

namespace SolveTia
{
    /// <summary>XML text helpers; VB callers import the class to call XMLCode unqualified.</summary>
    public static class XMLFunc
    {
        /// <summary>Escapes &amp;, &lt;, &gt;, quotes and apostrophes for element text.</summary>
        public static string XMLCode(string text)
        {
            return text == null ? "" : SecurityElement.Escape(text);
        }
    }
}
