using System;
using System.Xml;

namespace CaldeLix
{
    /// <summary>
    /// 
    /// This class provides support for Alternate Part that are sent to the mobile 
    /// device.  The user can add new Alternate Part, and manipulate existing items 
    /// as well.
    /// </summary>
    public class clsMobileAltPartDB : clsMobileDB
    {

        public clsMobileAltPartDB()
        {
            // The path is resolved against the process's current directory.
            m_szFilename = ".\\AltPart.xml";
            m_szXMLRootItemName = "AltPart";
        }


        /// <summary>
        /// AddNode skips blank and "0" values, so a new &lt;I&gt; may lack P or A. Changes stay in
        /// memory until Save.
        /// </summary>
        public bool AddAltPart(string szPart, string szAltPart)
        {
            m_szErrorDescription = "";
            try
            {
                XmlNode objAltPart = m_objXMLDocument[m_szXMLRootItemName];

                //create the <AltPart> node if one does not already exist
                if (objAltPart == null)
                {
                    objAltPart = m_objXMLDocument.CreateNode(XmlNodeType.Element, m_szXMLRootItemName, "");
                    m_objXMLDocument.AppendChild(objAltPart);
                }

                //Create the new <I> node and assign it to the Node
                //variable
                XmlNode objNode = m_objXMLDocument.CreateNode(XmlNodeType.Element, "I", "");
                //Now add individual items to the new node
                AddNode(objNode, "P", szPart);
                AddNode(objNode, "A", szAltPart);

                objAltPart.AppendChild(objNode);
            }
            catch (Exception ex)
            {
                m_szErrorDescription = ex.Message;
                return false;
            }

            return true;
        }



        /// <summary>
        /// Reverse lookup: compares s with each A, ignoring case, and returns the P of the first
        /// match. Returns "" when nothing matches, when the root is missing, or when the match has
        /// no P.
        /// </summary>
        public string GetAlternatePart(string s)
        {
            string szPart = "";

            //Try searching the database here
            try
            {
                XmlNodeList objKids = m_objXMLDocument[m_szXMLRootItemName].ChildNodes;

                //search all alternate partss for the sent key
                foreach (XmlNode x in objKids)
                {
                    if (x["A"] != null && x["A"].InnerText.ToUpper() == s.ToUpper())
                    {
                        szPart = x["P"].InnerText;
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
            }
            //return message
            return szPart;
        }


    }
}
