using System;
using System.IO;
using System.Xml;
using System.Xml.XPath;

namespace CaldeLix
{

    /// <summary>
    /// 
    /// This is a general purpose class for mobile client data manipulation.
    /// 
    /// There are a set of API's for reading data, based on 
    /// Item, ItemNumeric, ItemInteger, etc. and basic 
    /// data access functions like MoveFirst, MoveLast, MoverNext, etc. 
    /// similar to some other RENBEDOR database layers.
    /// 
    /// Derived classes can be implement to satisfy each kind of data
    /// used by the mobile device client.
    /// 
    /// </summary>
    public class clsMobileDB
    {

        // File name
        public string Filename
        {
            get
            {
                return m_szFilename;
            }
            set
            {
                m_szFilename = value;
            }
        }


        // Returns the last error description
        public string ErrorDescription
        {
            get
            {
                return m_szErrorDescription;
            }
        }


        public bool FileLoaded
        {
            get
            {
                return m_bLoaded;
            }
        }

        #region Data Access

        protected XmlDocument m_objXMLDocument = new XmlDocument();
        /// <summary>
        /// The cursor for every Item and SetItem call. While it is null, reads return defaults and
        /// writes do nothing.
        /// </summary>
        protected XmlNode m_objCurrentNode;
        protected XmlNode m_objCurrentNodeSaved;

        // internal representation of the file name.
        protected string m_szFilename = "RENBEDOR.xml";
        protected string m_szErrorDescription = "";
        protected bool m_bLoaded = false;
        /// <summary>
        /// Derived classes set this and m_szFilename in their constructors. CreateDocument,
        /// MoveFirst and MoveLast find the root element by this name.
        /// </summary>
        protected string m_szXMLRootItemName = "";

        #region Data Item Access

        public virtual void Dispose()
        {
            // After this the object cannot be reused; later calls that touch the document fail or
            // return defaults.
            m_objXMLDocument = null;
        }


        /// <summary>
        /// Item Method
        ///
        /// Returns the value of the Element in the current XML document.  
        /// If these is an error or the
        /// Item value cannot be interpreted as the desired type then an
        /// empty value is returned.
        /// </summary>
        /// <returns>value as string</returns>
        protected string Item(string szName)
        {
            try
            {
                if (m_objCurrentNode == null)
                {
                    return "";
                }
                else if (m_objCurrentNode[szName] == null)
                {
                    return "";
                }
                else
                {
                    return m_objCurrentNode[szName].InnerText;
                }
            }
            catch (Exception)
            {
                return "";
            }
        }


        /// <summary>
        /// Item Method
        ///
        /// Sets the value of the element in the current XML document to an item specified by szName
        /// 
        /// </summary>
        protected void SetItem(string value, string szName)
        {
            // On a missing element, a blank or "0" value adds nothing because AddNode skips it,
            // and Item then reads "". An existing element is overwritten with any value,
            // untrimmed.
            if (m_objCurrentNode == null)
            {
                return;
            }
            else if (m_objCurrentNode[szName] == null)
            {
                AddNode(m_objCurrentNode, szName, value);
            }
            else
            {
                m_objCurrentNode[szName].InnerText = value;
            }
        }


        /// <summary>
        /// ItemNumeric Method
        ///
        /// Returns the value of the Element in the current 
        /// XML document as a double.  If these is an 
        /// error or the
        /// Item value cannot be interpreted as a double
        /// then a zero value is returned.
        /// </summary>
        /// <returns>value as double</returns>
        protected double ItemNumeric(string szName)
        {
            try
            {
                if (m_objCurrentNode == null)
                {
                    return 0;
                }
                else if (m_objCurrentNode[szName] == null)
                {
                    return 0;
                }
                else
                {
                    // Parses with the current culture, as SetItemNumeric writes with it, so values
                    // round-trip only under the same culture.
                    return Convert.ToDouble(m_objCurrentNode[szName].InnerText);
                }
            }
            catch (Exception)
            {
                return 0;
            }
        }


        /// <summary>
        /// ItemNumeric Method
        ///
        /// Sets the data current document to specified numeric data item specified by szName.
        /// If the item does not exist, it is created.
        /// 
        /// </summary>
        protected void SetItemNumeric(double value, string szName)
        {
            if (m_objCurrentNode == null)
            {
                return;
            }
            else if (m_objCurrentNode[szName] == null)
            {
                AddNode(m_objCurrentNode, szName, value);
            }
            else
            {
                m_objCurrentNode[szName].InnerText = value.ToString();
            }
        }


        /// <summary>
        /// ItemInteger Method
        ///
        /// Returns the value of the element in the current 
        /// XML document as an integer.  If these is an 
        /// error or the
        /// Item value cannot be interpreted as an integer
        /// then a zero value is returned.
        /// </summary>
        /// <returns>value as integer</returns>
        protected int ItemInteger(string szName)
        {
            try
            {
                if (m_objCurrentNode == null)
                {
                    return 0;
                }
                else if (m_objCurrentNode[szName] == null)
                {
                    return 0;
                }
                else
                {
                    // int.Parse rejects decimals, so "1.0" reads as 0.
                    return int.Parse(m_objCurrentNode[szName].InnerText);
                }
            }
            catch (Exception)
            {
                return 0;
            }
        }



        /// <summary>
        /// ItemInteger Method
        ///
        /// Sets the data current document to specified integer data.
        /// If the item does not exist, it is created.
        /// </summary>
        protected void SetItemInteger(int value, string szName)
        {
            if (m_objCurrentNode == null)
            {
                return;
            }
            else if (m_objCurrentNode[szName] == null)
            {
                AddNode(m_objCurrentNode, szName, value);
            }
            else
            {
                m_objCurrentNode[szName].InnerText = value.ToString();
            }
        }


        /// <summary>
        /// ItemBoolean Method
        ///
        /// Returns T if the element value is T
        /// otherwise F is returned.
        /// </summary>
        /// <param name="szName"></param>
        /// <returns>value as boolean</returns>
        protected bool ItemBoolean(string szName)
        {
            // "T" and "0" read as true. "-1", "F", a missing element and any other text, such as
            // "true", read as false. Writes use "T" and "F".
            try
            {
                //check if null at all
                if (m_objCurrentNode == null)
                {
                    return false;
                }

                //check if item null
                else if (m_objCurrentNode[szName] == null)
                {
                    return false;
                }
                else if (m_objCurrentNode[szName].InnerText == "-1")
                {
                    //some old devices encoded booleans in this odd way
                    return false;
                }
                else if (m_objCurrentNode[szName].InnerText == "0")
                {
                    //XOR with the above...
                    return true;
                }
                else
                {
                    //return true if the item's text is "T", false otherwise
                    return Convert.ToBoolean(
                        m_objCurrentNode[szName].InnerText == "T" ? 1 : 0
                    );
                }
            }
            catch (Exception)
            {
                return false;
            }
        }


        /// <summary>
        /// ItemBoolean Method
        ///
        /// Sets the data current document to specified Boolean data.
        /// If the item does not exist, it is created.
        /// </summary>
        /// <returns></returns>
        protected void SetItemBoolean(bool value, string szName)
        {
            if (m_objCurrentNode == null)
            {
                return;
            }
            else if (m_objCurrentNode[szName] == null)
            {
                // False on a missing element adds nothing; it still reads back as false.
                AddNode(m_objCurrentNode, szName, value);
            }
            else
            {
                m_objCurrentNode[szName].InnerText = (value ? "T" : "F").ToString();
            }
        }




        /// <summary>
        /// CurrentNode Property
        /// 
        /// Provide accessor functions for tracking the current XML 
        /// node under consideration for reading or writing from
        /// the current database.
        /// </summary>

        protected XmlNode CurrentNode
        {
            get
            {
                return m_objCurrentNode;
            }
            set
            {
                m_objCurrentNode = value;
            }
        }



        //This function loads the XML file whose full name is in the class FileName
        //property
        public bool Load()
        {
            m_szErrorDescription = "";
            m_bLoaded = false;

            // A missing file gives an empty in-memory root and returns true, with FileLoaded still
            // false. Only a load error returns false.
            if (File.Exists(m_szFilename))
            {
                try
                {
                    m_objXMLDocument.Load(m_szFilename);
                    m_bLoaded = true;
                }
                catch (Exception ex)
                {
                    m_szErrorDescription = ex.Message;
                    return false;
                }
            }
            else
            {
                //file doesn't exist to be loaded, initialize a blank one
                CreateDocument();
            }

            //Initialize the current node.
            m_objCurrentNode = m_objXMLDocument.FirstChild;

            return true;
        }


        protected virtual void CreateDocument()
        {
            m_objCurrentNode = m_objXMLDocument[m_szXMLRootItemName];
            if (m_objCurrentNode == null)
            {
                m_objCurrentNode = 
                    m_objXMLDocument.CreateNode(
                        XmlNodeType.Element,
                        m_szXMLRootItemName,
                        ""
                    );
                m_objXMLDocument.AppendChild(m_objCurrentNode);
            }
        }


        //Writes the database to the file
        public bool Save()
        {
            m_szErrorDescription = "";

            // An empty document, for example after Clear, deletes the file instead of writing it.
            // Delete errors are dropped, so this branch always returns true.
            if (m_objXMLDocument.ChildNodes.Count == 0)
            {
                //Since there are no child nodes in this document,
                //to be safe, delete the physical file (if it exists)
                try
                {
                    File.Delete(m_szFilename);
                }
                catch 
                { }
                return true;
            }

            try
            {
                m_objXMLDocument.Save(m_szFilename);
            }
            catch (Exception ex)
            {
                m_szErrorDescription = ex.Message;
                return false;
            }

            return true;
        }



        //Clears the current xml memory
        public virtual void Clear()
        {
            // This removes the root as well. MoveFirst then returns false until a root is created
            // again.
            m_objXMLDocument.RemoveAll();
            m_objCurrentNode = null;
            m_objCurrentNodeSaved = null;
        }


        //This sub is called by the save routines for the various output classes to automate the process 
        //of building tag-based data.
        protected void AddNode(XmlNode nodeParent, string szName, string szValue)
        {
            // Stores trimmed text and skips null, blank, "0", "0.00" and "0.00000"; " 5 " is
            // stored as "5". Other zero spellings, such as "0.0", are stored.
            if (szValue == null)
            {
                return;
            }
            else
            {
                szValue = szValue.Trim();
                if (
                    szValue == "" || szValue == "0"
                    || szValue == "0.00" || szValue == "0.00000"
                )
                {
                    return;
                }
            }

            XmlNode objNode = m_objXMLDocument.CreateNode(XmlNodeType.Element, szName, "");
            objNode.InnerText = szValue;
            nodeParent.AppendChild(objNode);
        }


        protected void AddNode(XmlNode nodeParent, string szName, double dblValue)
        {
            // Zero is never stored; a missing element reads back as 0 anyway.
            if (dblValue == 0)
            {
                return;
            }

            XmlNode objNode = m_objXMLDocument.CreateNode(XmlNodeType.Element, szName, "");
            objNode.InnerText = dblValue.ToString();
            nodeParent.AppendChild(objNode);
        }


        protected void AddNode(XmlNode nodeParent, string szName, bool bValue)
        {
            // Only true is written, as "T"; a missing element reads as false.
            if (!bValue)
            {
                return;
            }

            XmlNode objNode = 
                m_objXMLDocument.CreateNode(XmlNodeType.Element, szName, "");
            objNode.InnerText = "T";
            nodeParent.AppendChild(objNode);
        }

        #endregion


        public bool MoveFirst()
        {
            // The cursor is null whenever this returns false, including when the root element is
            // missing.
            m_objCurrentNode = null;
            try
            {
                m_objCurrentNode = m_objXMLDocument[m_szXMLRootItemName].FirstChild;
            }
            catch (Exception)
            {
                return false;
            }

            if (m_objCurrentNode == null)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        public bool MoveLast()
        {
            m_objCurrentNode = null;
            try
            {
                m_objCurrentNode = m_objXMLDocument[m_szXMLRootItemName].LastChild;
            }
            catch (Exception)
            {
                return false;
            }

            if (m_objCurrentNode == null)
            {
                return false;
            }
            else
            {
                return true;
            }
        }


        public bool MoveNext()
        {

            // A null cursor is caught and returns false. Stepping past the last child leaves the
            // cursor null, so call SaveCurrentNode first if the position must outlive the loop.
            try
            {
                m_objCurrentNode = m_objCurrentNode.NextSibling;
            }
            catch (Exception)
            {
                return false;
            }
            if (m_objCurrentNode == null)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        public bool MovePrevious()
        {

            try
            {
                m_objCurrentNode = m_objCurrentNode.PreviousSibling;
            }
            catch (Exception)
            {
                return false;
            }

            if (m_objCurrentNode == null)
            {
                return false;
            }
            else
            {
                return true;
            }
        }


        public bool Delete()
        {
            try
            {
                // Removes the cursor from the document's first child, so it must be a direct child
                // of that node. The cursor then still points at the detached node, whose
                // NextSibling is null; read the next sibling before deleting while iterating.
                m_objXMLDocument.FirstChild.RemoveChild(m_objCurrentNode);
            }
            catch (Exception ex)
            {
                m_szErrorDescription = ex.Message;
                return false;
            }
            return true;
        }


        public void SaveCurrentNode()
        {
            // A single slot: a second save overwrites the first.
            m_objCurrentNodeSaved = m_objCurrentNode;
        }



        public void RestoreCurrentNode()
        {
            m_objCurrentNode = m_objCurrentNodeSaved;
        }



        //Replaces backslashes with spaces
        protected string RemoveBackslashes(string s)
        {
            return s.Replace("\\", " ");
        }


        #endregion Data Access

    }
}
