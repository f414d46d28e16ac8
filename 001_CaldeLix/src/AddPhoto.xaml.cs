/*
 * Lets the user pick a picture file, pads it onto a white square canvas for preview, and uploads
 * it as a named JPEG attachment to the current dispatch through the middle tier server. The
 * selected image is kept in two shared globals: a WPF BitmapImage for display and a GDI+ Bitmap
 * for encoding. Because of this, the preview survives the page being loaded again. Saving checks
 * the name and sends the base64 upload, and its completion handler then sends a second request
 * that reloads the dispatch's attached document list before navigating back. The wait overlay
 * stays up across this exchange, and each handler hides it only on the paths that do not go on to
 * the next step.
 */
using System;
using System.Linq;
using System.IO;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Navigation;
using System.Windows.Media.Imaging;
using System.Xml.Linq;

using Microsoft.Win32;
using System.Drawing;
using System.Drawing.Imaging;
using System.ServiceModel;
using SolveTia;


namespace CaldeLix
{
    public partial class AddPhoto : Page
    {
        bool m_bAbort = false;
        /// <summary>
        /// Client for the middle tier. Before each request it is replaced with a freshly configured
        /// instance, so each instance carries only the completion handler for its own step.
        /// </summary>
        clsMobileCommunications m_objCommClient = new clsMobileCommunications();

        public AddPhoto()
        {
            InitializeComponent();
        }


        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "add photo";

            // Restores the preview of an image picked earlier, since the selection is held in the
            // shared properties rather than on the page.
            if(VelviTix.clsGlobals.Properties.CurrentImage != null)
                imgPreview.Source = VelviTix.clsGlobals.Properties.CurrentImage;

            // Starts the page with the content fully visible and the activity indicator hidden.
            EndWait();
        }
        

        /// <summary>
        /// Start the wait control
        /// </summary>
        private void StartWait()
        {
            // Clears any earlier abort before a new request. The content is dimmed rather than
            // hidden, so the form stays in view under the activity indicator.
            m_bAbort = false;
            svContent.Opacity = 0.1;
            objActivity.Visibility = Visibility.Visible;
        }


        /// <summary>
        /// End the wait control
        /// </summary>
        private void EndWait()
        {
            svContent.Opacity = 1.0;
            objActivity.Visibility = Visibility.Collapsed;
        }


        private void txtName_GotFocus(object sender, RoutedEventArgs e)
        {
            txtName.SelectAll();
        }


        private void txtName_LostFocus(object sender, RoutedEventArgs e)
        {
            // Normalises the name when the user leaves the box. btnSave_Click applies the same
            // trim and proper-casing again, so the saved name does not depend on focus having
            // moved.
            txtName.Text = VelviTix.clsGlobals.ProperCase(txtName.Text.Trim());
        }


        private void btnAttachPhoto_Click(object sender, RoutedEventArgs e)
        {
            OpenFileDialog objDialog = new OpenFileDialog();

            objDialog.DefaultExt = ".jpg";
            // Only BMP, JPG and GIF files are offered.
            objDialog.Filter = "Images (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF";
            objDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures);

            if (objDialog.ShowDialog() == true)
            {
                try
                {
                    // GetImage also stores the GDI+ bitmap globally. If it throws, for example on
                    // an unreadable file, the catch below reports it and CurrentImage keeps its
                    // earlier value.
                    VelviTix.clsGlobals.Properties.CurrentImage = GetImage(objDialog.FileName);

                    imgPreview.Source = VelviTix.clsGlobals.Properties.CurrentImage;
                    imgPreview.Visibility = Visibility.Visible;

                    EntryPanel.Visibility = Visibility.Visible;

                    if (string.IsNullOrEmpty(txtName.Text.Trim()))
                        txtName.Text = "Attached Image " + DateTime.Now.ToString();

                    btnSave.Visibility = Visibility.Visible;
                }
                catch
                {
                    MessageBox.Show("Unable to open selected image", "Image error");
                }
            }
        }


        /// <summary>
        /// Get the bitmap image
        /// </summary>
        /// <param name="szFilename"></param>
        BitmapImage GetImage(string szFilename)
        {
            System.Drawing.Image objImage = System.Drawing.Image.FromFile(szFilename);
            // With a ratio of 1 the canvas becomes a square whose side is the larger of width and
            // height. A 400x300 image gives a 400x400 canvas, and a 300x400 image also gives
            // 400x400 once the height branch sets both sides.
            double dRatio = 1;
            int iWide = objImage.Width;
            int iHigh = (int)(iWide * dRatio);

            if (objImage.Height > iHigh)
            {
                iHigh = objImage.Height;
                iWide = (int)(iHigh / dRatio);
                if (objImage.Width > iWide)
                {
                    int iDiff = objImage.Width - iWide;
                    iWide = objImage.Width;
                    iHigh += iDiff;
                }
            }
            Bitmap objBitmap = new Bitmap(iWide, iHigh);
            Graphics objGraphic = Graphics.FromImage(objBitmap);
            // The white fill shows as bars wherever the image does not cover the square.
            objGraphic.Clear(System.Drawing.Color.White);

            // calculate location to center image
            int iTop = 0;
            int iLeft = 0;
            // Centres the image on the canvas. For 400x300 on 400x400, top is (400-300)/2 = 50 and
            // left is 0.
            iTop = (iHigh - objImage.Height) / 2;
            iLeft = (iWide - objImage.Width) / 2;

            // Draw the image
            objGraphic.DrawImage(objImage, new Rectangle(iLeft, iTop, objImage.Width, objImage.Height),
                new Rectangle(0, 0, objImage.Width, objImage.Height), GraphicsUnit.Pixel);

            BitmapImage objReturn = new BitmapImage();
            
            objReturn.BeginInit();

            MemoryStream objMemory = new MemoryStream();
            // The padded bitmap is encoded as JPEG into memory and rewound, so the BitmapImage
            // reads the stream from its start during EndInit.
            objBitmap.Save(objMemory, ImageFormat.Jpeg);
            objMemory.Seek(0, SeekOrigin.Begin);
            objReturn.StreamSource = objMemory;

            objReturn.EndInit();

            // The GDI+ bitmap is kept because btnSave_Click encodes it again to build the upload.
            VelviTix.clsGlobals.Properties.CurrentImageBitmap = objBitmap;

            return objReturn;
        }


        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            // Hides the overlay and raises the abort flag, which StartWait resets before the next
            // request.
            m_bAbort = true;
            EndWait();
        }


        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            // The name is trimmed and proper-cased before the checks, so the empty check and the
            // duplicate check both see the final form.
            txtName.Text = VelviTix.clsGlobals.ProperCase(txtName.Text.Trim());

            if (string.IsNullOrEmpty(txtName.Text))
            {
                MessageBox.Show("You must enter an image name", "Entry Error", MessageBoxButton.OK);
                txtName.Focus();
                return;
            }

            if (VelviTix.clsGlobals.Properties.CurrentImage == null)
            {
                MessageBox.Show("You must select an image", "Entry Error", MessageBoxButton.OK);
                return;
            }
                        
            // Names are compared case-insensitively against the dispatch's existing attachments.
            // After a successful upload, the list refresh keeps this list current.
            foreach (AttachedDocumentEntry objAttachment in VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AttachedDocuments)
            {
                if (objAttachment.Name.ToUpper().Trim() == txtName.Text.ToUpper())
                {
                    MessageBox.Show("There is already a document with this name.  Please enter another name.", "Entry Error", MessageBoxButton.OK);
                    txtName.Focus();
                    return;
                }
            }

            StartWait();

            try
            {
                // Each upload uses a new client filled with the current server and login details
                // from the shared properties.
                m_objCommClient = new clsMobileCommunications();
                m_objCommClient.ServerID = VelviTix.clsGlobals.Properties.ServerID;
                m_objCommClient.UserName = VelviTix.clsGlobals.Properties.User;
                m_objCommClient.Password = VelviTix.clsGlobals.Properties.Password;
                m_objCommClient.TechID = VelviTix.clsGlobals.Properties.TechID;

                // convert image to base64 string
                MemoryStream objMemory = new MemoryStream();
                VelviTix.clsGlobals.Properties.CurrentImageBitmap.Save(objMemory, ImageFormat.Jpeg);
                // The image is sent as JPEG bytes in base64 text. The reply is routed to
                // m_objCommClient_TransactionComplete.
                string szBase64 = Convert.ToBase64String(objMemory.ToArray());

                // callback
                m_objCommClient.TransactionComplete += m_objCommClient_TransactionComplete;

                // web client request
                m_objCommClient.Transaction(modMiddleTierServer.AttachImageReq(VelviTix.clsGlobals.Properties.User,
                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Dispatch, txtName.Text, szBase64, false), "AttachImageResponse");

            }
            catch (System.Exception ex)
            {
                // Only failures raised while building or sending the request land here.
                // Server-side errors arrive in the completion handler instead.
                EndWait();
                txtError.Visibility = Visibility.Visible;
                txtError.Text = ex.Message;
            }
        }


        /// <summary>
        /// Response from the middle tier server - image attachment upload
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void m_objCommClient_TransactionComplete(object sender, MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            string szError = "";

            try
            {
                if (e.Error == null)
                {
                    // Only the first Result element of the reply is used. If there is none, the
                    // error stays empty, so the overlay is hidden without any message.
                    IEnumerable<string> r =
                       (from results in XElement.Load(new StringReader(e.Result.Xml)).Descendants("Result")
                        select (string)results.Value);

                    if (r.Count() > 0)
                    {
                        string szResult = r.ElementAt(0);

                        // On success the shared image is cleared, so a later visit starts without
                        // a preview. The attachment list is then reloaded from the server rather
                        // than edited locally.
                        if (szResult == "Success")
                        {
                            // clear
                            VelviTix.clsGlobals.Properties.CurrentImage = null;

                            #region REAPPLY ATTACHMENT LIST REQUEST (REFRESH)

                            try
                            {
                                // A new client is set up for the list request, with its reply
                                // routed to m_objCommClient_TransactionComplete2.
                                m_objCommClient = new clsMobileCommunications();
                                m_objCommClient.ServerID = VelviTix.clsGlobals.Properties.ServerID;
                                m_objCommClient.UserName = VelviTix.clsGlobals.Properties.User;
                                m_objCommClient.Password = VelviTix.clsGlobals.Properties.Password;
                                m_objCommClient.TechID = VelviTix.clsGlobals.Properties.TechID;

                                m_objCommClient.TransactionComplete += m_objCommClient_TransactionComplete2;

                                m_objCommClient.Transaction(modMiddleTierServer.AttachedDocumentsListRequest(VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.CustNo,
                                    VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.LocNo, VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.Dispatch, false),
                                    "AttachedDocumentsListResponse");
                            }
                            catch (System.Exception ex)
                            {
                                szError = ex.Message;
                            }

                            #endregion

                            // Returning here leaves the overlay up while the list request is
                            // outstanding, and m_objCommClient_TransactionComplete2 then settles
                            // it.
                            return;
                        }
                        else
                            szError = szResult;
                    }
                }
                else
                    szError = e.Error.Message;
            }
            catch (System.Exception ex)
            {
                szError = ex.Message;
            }

            // Reached on every failure path, and also when the reply held no Result.
            EndWait();

            if (!string.IsNullOrEmpty(szError))
                MessageBox.Show(szError, "Error Sending Photo", MessageBoxButton.OK);
        }


        /// <summary>
        /// Attachment list request response from server
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void m_objCommClient_TransactionComplete2(object sender, MiddleTierWebService.TransactionCompletedEventArgs e)
        {
            string szError = "";

            try
            {
                if (e.Error == null)
                {
                    // The reply is parsed once into objXML, because both the Result status and the
                    // AttachedDocument entries are read from it.
                    XElement objXML = XElement.Load(new StringReader(e.Result.Xml));

                    IEnumerable<string> r =
                       (from results in objXML.Descendants("Result")
                        select (string)results.Value);

                    if (r.Count() > 0)
                    {
                        string szResult = r.ElementAt(0);

                        // The local list is cleared and rebuilt in the order of the reply, so it
                        // mirrors the server's list, which now includes the new upload.
                        if (szResult == "Success")
                        {
                            // clear existing
                            VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AttachedDocuments.Clear();

                            // load contents
                            foreach (XElement objSubElement in objXML.Descendants("AttachedDocument"))
                            {
                                AttachedDocumentEntry objEntry = new AttachedDocumentEntry();

                                objEntry.ID = clsXML.XElementToString(objSubElement.Element("ID"));
                                objEntry.Name = clsXML.XElementToString(objSubElement.Element("Name"));

                                // add to list
                                VelviTix.clsGlobals.CurrentDispatches.CurrentDispatchObject.AttachedDocuments.Add(objEntry);
                            }

                            // On success the page returns to the previous one without hiding the
                            // overlay.
                            NavigationService.GoBack();

                            return;
                        }
                        else
                            szError = szResult;
                    }
                }
                else
                    szError = e.Error.Message;
            }
            catch (System.Exception ex)
            {
                szError = ex.Message;
            }

            // Reached when the reply carries an error or a non-success Result, when no Result was
            // returned, or when parsing throws.
            EndWait();

            if (!string.IsNullOrEmpty(szError))
                MessageBox.Show(szError, "Retrieving document list", MessageBoxButton.OK);
        }
    }
}
