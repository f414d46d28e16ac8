/*
 * Builds map marker images by loading a pin or info-window bitmap from embedded resources, drawing
 * caption text onto it with GDI+, and wrapping it in a MapBitmapBundle. Drawing is done in place
 * on the loaded bitmap through a Graphics object, after which the method sets the anchor point and
 * animation flag. Captions are kept inside the image either by a layout rectangle with ellipsis
 * trimming or by shortening the string until it fits. The methods share no state beyond the
 * font-size constants.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
namespace MivaRo.MapUtilities
{
    public static class MarkerIconFactory
    {
        /// <summary>
        /// Caption font sizes in points: main captions use the normal size, and second lines use
        /// the small size.
        /// </summary>
        private const float CAPTIONLARGE = 8.0F;
        private const float CAPTIONNORMAL = 8.0F;
        private const float CAPTIONSMALL = 6.5F;
        
        // the bitmap pin icon from resources
        // the name of the entity
        public static MapBitmapBundle CreateMarkerIcon(string name)
        {
            // The bundle returned below holds this same bitmap after the caption has been drawn
            // onto it.
            Bitmap bitmapPin = SolveTia.EmbeddedResource.BitmapController.GetBitmap("Resources.techpinsinglesmall.png");
            using (Graphics g = Graphics.FromImage(bitmapPin))
            {
                Font captionFont = new Font(FontFamily.GenericSansSerif, CAPTIONNORMAL);
                g.SmoothingMode = SmoothingMode.AntiAlias;
                   // The text area starts 25 pixels from the left and stops 10 pixels above the
                   // bottom, so a 100 by 40 bitmap gives a 75 by 30 area. NoWrap keeps the name on
                   // one line, and EllipsisCharacter cuts an overlong name with an ellipsis.
                   g.DrawString(name, captionFont, Brushes.Black, new RectangleF(25f, 0.0F, bitmapPin.Width - 25f, bitmapPin.Height - 10f), new StringFormat()
                   {
                       Alignment = StringAlignment.Center,
                       Trimming = StringTrimming.EllipsisCharacter,
                       LineAlignment = StringAlignment.Center,
                       FormatFlags = StringFormatFlags.NoWrap
                   });

                g.Flush();
            }
        
            MapBitmapBundle bundle = new MapBitmapBundle();
            bundle.bitmap = bitmapPin;
            // The anchor is placed on the bottom edge, 10 pixels in from the left.
            bundle.anchor = new Point() { X = 10, Y = bitmapPin.Height};
            bundle.toAnimate = false;
            
            return bundle;
        }
        
        
        
        /// <summary>
        /// Draws the name on the top line and, when a time is given, the time in a smaller font
        /// directly beneath it.
        /// </summary>
        public static MapBitmapBundle CreateMarkerIcon(string name, string time)
        {
            Bitmap bitmapPin = SolveTia.EmbeddedResource.BitmapController.GetBitmap("Resources.techpindoublesmall.png");
            using (Graphics g = Graphics.FromImage(bitmapPin))
            {
                
                Font captionFont = new Font(FontFamily.GenericSansSerif, CAPTIONNORMAL);
                g.SmoothingMode = SmoothingMode.AntiAlias;
                // No LineAlignment is set, so the name is top-aligned and begins 4 pixels down.
                g.DrawString(name, captionFont, Brushes.Black, new RectangleF(25f, 4f, bitmapPin.Width - 25f, bitmapPin.Height),
                         new StringFormat()
                         {
                             Alignment = StringAlignment.Center,
                             Trimming = StringTrimming.EllipsisCharacter,

                             FormatFlags = StringFormatFlags.NoWrap
                         });
                if (!string.IsNullOrEmpty(time))
                {
                    Font captionFont2 = new Font(FontFamily.GenericSansSerif, CAPTIONSMALL);
                    // The time's top is 4 plus the measured height of the name in the normal font.
                    // If the name measures 13 pixels high, the time starts at y = 17. A null or
                    // empty time skips this step, leaving only the name.
                    g.DrawString(time, captionFont2, Brushes.Black, new RectangleF(25f, 4f + g.MeasureString(name, captionFont).Height, bitmapPin.Width - 25f, bitmapPin.Height),
                             new StringFormat()
                             {
                                 Alignment = StringAlignment.Center,
                                 Trimming = StringTrimming.EllipsisCharacter,

                                 FormatFlags = StringFormatFlags.NoWrap
                             });
                }

                
                g.Flush();
            }

            MapBitmapBundle bundle = new MapBitmapBundle();
            bundle.bitmap = bitmapPin;
            bundle.anchor = new Point() { X = 10, Y = bitmapPin.Height };
            bundle.toAnimate = false;
            return bundle;
        }

        // the bitmap pin icon from resources
        // the name of the hardware item
        public static MapBitmapBundle CreateRedMarkerIcon(string name)
        {
            Bitmap bitmapPin = SolveTia.EmbeddedResource.BitmapController.GetBitmap("Resources.unreachablepin.png");
            using (Graphics g = Graphics.FromImage(bitmapPin))
            {
                Font captionFont = new Font(FontFamily.GenericSansSerif, CAPTIONNORMAL);
                StringFormat printFormat = new StringFormat();
                printFormat.Alignment = StringAlignment.Center;
                printFormat.LineAlignment = StringAlignment.Center;
                // With centred alignment, the point (x, y) becomes the centre of the text:
                // horizontally the middle of the bitmap, and vertically 8 pixels down, reusing the
                // font-size value.
                float x = bitmapPin.Width / 2.0f;
                float y = CAPTIONNORMAL;
                float targetWidth = bitmapPin.Width - 5;
                float measured = g.MeasureString(name, captionFont).Width;
                // Drops the last character until the name's width is no more than the bitmap width
                // minus 5. For a 60-pixel bitmap, the name shrinks until it measures 55 or less.
                // No ellipsis is added.
                while (measured > targetWidth)
                {
                    name = name.Substring(0, name.Length - 1);
                    measured = g.MeasureString(name, captionFont).Width;
                }

                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.DrawString(name, captionFont, Brushes.Black, x, y, printFormat);
                g.Flush();
            }

            MapBitmapBundle bundle = new MapBitmapBundle();
            bundle.bitmap = bitmapPin;
            bundle.anchor = new Point() { X = 10, Y = bitmapPin.Height}; ;
            bundle.toAnimate = false;
            return bundle;
        }

        /// <summary>
        /// Returns the house pin without text. The Graphics object is only flushed and never drawn
        /// on.
        /// </summary>
        public static MapBitmapBundle CreateHouseMarkerIcon()
        {
            Bitmap bitmapPin = SolveTia.EmbeddedResource.BitmapController.GetBitmap("Resources.housepinsmall.png");
            using (Graphics g = Graphics.FromImage(bitmapPin))
            {
                g.Flush();
            }

            MapBitmapBundle bundle = new MapBitmapBundle();
            bundle.bitmap = bitmapPin;
            // The anchor is the centre of the image.
            bundle.anchor = new Point() { X = bitmapPin.Width / 2, Y = bitmapPin.Height / 2 }; ;
            bundle.toAnimate = false;
            return bundle;
        }

        /// <summary>
        /// Draws the time into the area right of the first 25 pixels, centred both ways and trimmed
        /// with an ellipsis.
        /// </summary>
        public static MapBitmapBundle CreateHouseMarkerIcon(string time)
        {
            Bitmap bitmapPin = SolveTia.EmbeddedResource.BitmapController.GetBitmap("Resources.housepinsinglesmall.png");
            using (Graphics g = Graphics.FromImage(bitmapPin))
            {
                Font captionFont = new Font(FontFamily.GenericSansSerif, CAPTIONNORMAL);
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.DrawString(time, captionFont, Brushes.Black, new RectangleF(25f, 0.0F, bitmapPin.Width - 25f, bitmapPin.Height),
                         new StringFormat()
                         {
                             Alignment = StringAlignment.Center,
                             Trimming = StringTrimming.EllipsisCharacter,
                             LineAlignment = StringAlignment.Center,
                             FormatFlags = StringFormatFlags.NoWrap
                         });

                g.Flush();
            }

            MapBitmapBundle bundle = new MapBitmapBundle();
            bundle.bitmap = bitmapPin;
            // The anchor is 10 pixels from the left, halfway down the image.
            bundle.anchor = new Point() { X = 10, Y = bitmapPin.Height / 2 }; ;
            // This is the only factory method that marks its icon for animation.
            bundle.toAnimate = true;
            return bundle;
        }
        
        /// <summary>
        /// Writes the duration at (30, 4) and, if a distance is given, the distance below it in the
        /// small font. Both are drawn at a point with no layout rectangle, so neither string is
        /// trimmed to the image.
        /// </summary>
        public static MapBitmapBundle CreateRouteInfoIcon(string duration, string distance)
        {
            Bitmap infoIcon = SolveTia.EmbeddedResource.BitmapController.GetBitmap("Resources.directionsinfowindow.png");
            using (Graphics g = Graphics.FromImage(infoIcon))
            {
                Font captionFont = new Font(FontFamily.GenericSansSerif, CAPTIONNORMAL);
                float x = 30;
                float y = 4;
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.DrawString(duration, captionFont, Brushes.Black, x, y);
                if (!string.IsNullOrEmpty(distance))
                {
                    // Moves down by the duration's measured height. A 13-pixel line puts the
                    // distance at y = 17.
                    y += g.MeasureString(duration, captionFont).Height;
                    Font captionFont2 = new Font(FontFamily.GenericSansSerif, CAPTIONSMALL);
                    g.DrawString(distance, captionFont2, Brushes.Black, x, y);
                }

                g.Flush();
            }

            MapBitmapBundle bundle = new MapBitmapBundle();
            bundle.bitmap = infoIcon;
            // The anchor is the middle of the left edge.
            bundle.anchor = new Point() { X = 0, Y = infoIcon.Height / 2 };
            bundle.toAnimate = false;
            return bundle;
        }
    }
}
