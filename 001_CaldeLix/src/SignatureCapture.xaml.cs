/*
 * Page for drawing a signature with the mouse and storing it as text on the current quote or
 * dispatch. Page_Loaded picks the target string (the quote's AuthSigCap when entering a quote,
 * otherwise the dispatch's SigCap or AuthSigCap depending on SigCaptureAutherizing) and redraws it
 * with StringToInkPresenter. cmdSave_Click writes InkPresenterToString back to the same target,
 * saves dispatches when the target is not a quote, and navigates back. The mouse handlers build
 * strokes point by point through m_objCurrentStroke.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Input;
using System.Windows.Media;
using VelviTix;
using CaldeLix;

namespace CaldeLix
{
    public partial class SignatureCapture : Page
    {
        /// <summary>
        /// Non-null only between mouse-down and mouse-up or leaving the panel; MouseMove adds
        /// points only while it is set.
        /// </summary>
        private Stroke m_objCurrentStroke = null;
        /// <summary>
        /// Both scales are 1.0, so stored coordinates equal canvas coordinates apart from rounding
        /// to whole numbers.
        /// </summary>
        private const double SCALE_X = 1.0;
        private const double SCALE_Y = 1.0;

        #region Setup

        public SignatureCapture()
        {
            InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "signature capture";
            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Summary;
            if (clsGlobals.State.EnteringQuote)
            {
                StringToInkPresenter(clsGlobals.State.CurrentMobileQuote.AuthSigCap);
            }
            else
            {
                if (clsGlobals.State.SigCaptureAutherizing == false)
                    StringToInkPresenter(clsGlobals.CurrentDispatches.CurrentDispatchObject.SigCap);
                else
                    StringToInkPresenter(clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthSigCap);
            }
        }

        /// <summary>
        /// Writes "[width,height]|" from ContentPanel, then for each stroke a "-1,-1|" marker
        /// followed by "x,y|" per point. For example, one stroke through (10.4,20.6) and (11,21) on
        /// a 300x100 panel becomes "[300,100]|-1,-1|10,21|11,21|", since Convert.ToInt16 rounds to
        /// the nearest whole number. An empty canvas returns "".
        /// </summary>
        private string InkPresenterToString()
        {
            if (inkTest.Strokes.Count == 0)
            {
                return ("");
            }

            System.Text.StringBuilder objSig = new System.Text.StringBuilder();
            objSig.Append("[");
            objSig.Append(ContentPanel.Width.ToString());
            objSig.Append(",");
            objSig.Append(ContentPanel.Height.ToString());
            objSig.Append("]|");

            foreach (System.Windows.Ink.Stroke objStroke in inkTest.Strokes)
            {
                objSig.Append("-1,-1|");
                foreach (System.Windows.Input.StylusPoint objPoint in objStroke.StylusPoints)
                {
                    int nX = System.Convert.ToInt16(objPoint.X / SCALE_X);
                    int nY = System.Convert.ToInt16(objPoint.Y / SCALE_Y);
                    objSig.Append(nX.ToString() + "," + nY.ToString() + "|");
                }
            }

            return (objSig.ToString());
        }

        /// <summary>
        /// Splits on '|': the piece containing "[" is skipped, "-1,-1" ends the current stroke, and
        /// any other piece becomes a point. The first point of a stroke goes into its collection
        /// and is then added again, as on mouse-down. Pieces that fail to convert, such as the
        /// empty one after the final '|', are dropped by the catch. The stored width and height are
        /// not used when redrawing.
        /// </summary>
        private void StringToInkPresenter(string szSource)
        {
            inkTest.Strokes.Clear();
            System.Windows.Ink.Stroke objStroke = null;
            string[] astrPoints = szSource.Split('|');

            foreach (string szPoint in astrPoints)
            {
                try
                {
                    if (szPoint.Contains("[") == false)
                    {
                        if (szPoint == "-1,-1")
                        {
                            objStroke = null;
                        }
                        else
                        {
                            string[] astrXY = szPoint.Split(',');
                            int x = (int)(System.Convert.ToInt16(astrXY[0]) * SCALE_X);
                            int y = (int)(System.Convert.ToInt16(astrXY[1]) * SCALE_Y);
                            if (objStroke == null)
                            {
                                StylusPointCollection objCol = new StylusPointCollection();
                                objCol.Add(new StylusPoint(x, y));
                                objStroke = new System.Windows.Ink.Stroke(objCol);
                                objStroke.DrawingAttributes.Color = Colors.Blue;
                                inkTest.Strokes.Add(objStroke);
                            }
                            objStroke.StylusPoints.Add(new StylusPoint(x, y));
                        }
                    }
                }
                catch
                {

                }
            }
        }

        #endregion

        #region EventHandlers

        /// <summary>
        /// Capturing the mouse on ContentPanel keeps move events coming while the button is held.
        /// The start point is added twice, so the stroke already has two points before any
        /// movement.
        /// </summary>
        private void InkPresenter_MouseLeftButtonDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            ContentPanel.CaptureMouse();
            StylusPointCollection points = new StylusPointCollection();
            points.Add(GetStylusPoint(e.GetPosition(inkTest)));
            this.m_objCurrentStroke = new Stroke(points);
            this.m_objCurrentStroke.StylusPoints.Add(GetStylusPoint(e.GetPosition(inkTest)));
            this.m_objCurrentStroke.DrawingAttributes.Color = Colors.Blue;
            inkTest.Strokes.Add(this.m_objCurrentStroke);
        }

        private void InkPresenter_MouseLeftButtonUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            this.m_objCurrentStroke = null;
            ContentPanel.ReleaseMouseCapture();
        }

        /// <summary>
        /// Leaving the panel ends the stroke the same way as releasing the button; moving back in
        /// does not resume it.
        /// </summary>
        private void ContentPanel_MouseLeave(object sender, MouseEventArgs e)
        {
            this.m_objCurrentStroke = null;
            ContentPanel.ReleaseMouseCapture();
        }

        private void InkPresenter_MouseMove(object sender, MouseEventArgs e)
        {
            if (this.m_objCurrentStroke != null)
            {
                this.m_objCurrentStroke.StylusPoints.Add(GetStylusPoint(e.GetPosition(inkTest)));
            }
        }

        private StylusPoint GetStylusPoint(Point position)
        {
            return new StylusPoint(position.X, position.Y);
        }

        #endregion

        #region Button Handling

        /// <summary>
        /// Clears only the canvas; the stored signature changes when Save is pressed, and saving an
        /// empty canvas stores "".
        /// </summary>
        private void cmdClear_Click(object sender, RoutedEventArgs e)
        {
            inkTest.Strokes.Clear();
        }

        /// <summary>
        /// Writes to the same target Page_Loaded read from. A quote signature is not followed by
        /// SaveDispatches, and a failed dispatch save shows the error but still navigates back.
        /// GoBackPastSigCapContract is set before GoBack.
        /// </summary>
        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            if (clsGlobals.State.EnteringQuote)
            {
                clsGlobals.State.CurrentMobileQuote.AuthSigCap = InkPresenterToString();
            }
            else
            {
                if (clsGlobals.State.SigCaptureAutherizing == false)
                    clsGlobals.CurrentDispatches.CurrentDispatchObject.SigCap = InkPresenterToString();
                else
                    clsGlobals.CurrentDispatches.CurrentDispatchObject.AuthSigCap = InkPresenterToString();

                if (!clsGlobals.SaveDispatches())
                    MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
            }
            clsGlobals.State.GoBackPastSigCapContract = true;
            NavigationService.GoBack();
        }

        #endregion

    }
}
