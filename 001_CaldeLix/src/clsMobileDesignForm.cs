/*
 * Loads a saved print form design for the mobile client from the forms XML store into the
 * DesignForm base. Load looks up the form by name and copies its settings onto the base. It then
 * writes the form's base64 layout data to a temporary file in the working folder and passes that
 * file to LoadForm. Any failure is recorded in LoadError and turns into a false return instead of
 * an exception.
 */
using System;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using ObnoFen;
using VelviTix;
namespace CaldeLix
{
    class clsMobileDesignForm : DesignForm
    {
        /// <summary>
        /// Set to empty at the start of each Load and filled only on a failure path, so it is empty
        /// after a true return.
        /// </summary>
        private string m_szError = "";

        public string LoadError
        {
            get
            {
                return m_szError;
            }
        }


        public override bool Load()
        {
            //Loads a design for the portable client
            m_szError = "";
            bool flag = false;
            clsMobileFormsDB objForms = new clsMobileFormsDB();
            objForms.Filename = clsGlobals.DataDirectory + "\\" + "Forms.xml";
            objForms.Load();
            // Step marker copied into error messages as "area N"; for example, bad base64 throws
            // from FromBase64String while num is 6, giving "Error loading form in area 6: ...".
            short num = 0;
            string str = "";
            try
            {
                num = 1;
                try
                {
                    num = 3;
                    if (objForms.Find(base.FormName))
                    {
                        base.FormType = (DesignForm.DesignFormTypeEnum)objForms.FormType;
                        // First turns CRLF and lone CR into LF, then every LF into CRLF, so
                        // "a\rb\nc" becomes "a\r\nb\r\nc" without doubling existing CRLF pairs.
                        base.Memo = objForms.MemoText.Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", "\r\n");
                        base.InvoiceType = (DesignForm.DesignInvoiceTypeEnum)objForms.InvType;
                        base.DefaultForm = objForms.Def;
                        base.Inactive = objForms.Inactive;
                        base.PackingList = objForms.PackList;
                        base.DefaultPostingDispatch = objForms.DispatchPostInv;
                        base.BatchName = objForms.Batch;
                        base.Email = objForms.EmailAddress;
                        base.Contact = objForms.Contact;
                        try
                        {
                            base.TotalDescription = objForms.TotalDesc;
                            // An empty total description falls back to "TOTAL".
                            if (base.TotalDescription.Length == 0)
                            {
                                base.TotalDescription = "TOTAL";
                            }
                        }
                        catch
                        {
                            base.TotalDescription = "TOTAL";
                        }
                        num = 4;
                        str = base.WorkingFolder + "\\" + "Form.TMP";
                        num = 5;
                        try
                        {
                            // File.Delete does not treat a missing file as an error, so this catch
                            // is reached when an existing temp file cannot be removed.
                            File.Delete(str);
                        }
                        catch 
                        {
                            m_szError = "The file " + str + " could not be deleted.";
                            throw new ApplicationException(m_szError);
                        }
                        num = 6;
                        File.WriteAllBytes(str, Convert.FromBase64String(objForms.InvData));
                        
                        num = 7;
                        FileInfo info = new FileInfo(str);
                        // A zero-length decoded payload means the stored layout is unusable, so it
                        // is rejected before LoadForm reads the file.
                        if (info.Length == 0L)
                        {
                            m_szError = "The " + base.FormName + " form has been corrupted and cannot be printed.  Please contact Contoso Field Software technical support for assistance.";
                            throw new ApplicationException(m_szError);
                        }
                        num = 8;
                        base.OutputType = modDesignInvoice.DesignOutputType.DesignOutputPageBuild;
                        num = 9;
                        base.LoadForm(ref str);
                        flag = true;
                    }
                    else
                    {
                        m_szError = "Error: Unable to find form.  Make sure your device is provisioned";
                        throw new ApplicationException(m_szError);
                    }
                }
                catch (Exception exception)
                {
                    m_szError = "Error loading form in area " + num.ToString() + ": " + exception.Message;
                    // This rethrow lands in the outer catch, so the final LoadError contains this
                    // message nested inside a second "area N" prefix.
                    throw new ApplicationException(m_szError);
                }
            }
            catch (Exception exception2)
            {
                m_szError = "Error loading form in area " + num.ToString() + ": " + exception2.Message;
                // The forms store is disposed only on this failure path; the success path just
                // drops the reference.
                objForms.Dispose();
                objForms = null;
                flag = false;
            }
            objForms = null;
            return flag;
        }
    }
}
