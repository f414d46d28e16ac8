/*
 * Builds marker icons for "Tech" with and without a time, and checks that the anchor is at x 10 on
 * the bitmap's bottom edge. It also checks that the time adds drawn rows more than three rows
 * below the lowest row of the name-only icon.
 */
using System.Drawing;
using MivaRo.MapUtilities;
using Xunit;

namespace MivaRo.Tests
{
    public class MarkerIconFactoryTests
    {
        /// <summary>The lowest row that holds a drawn pixel (the placeholder pin is blank), or -1.</summary>
        private static int LowestInkedRow(Bitmap bitmap)
        {
            // The scan runs from the bottom row upward, so the first row with any pixel of nonzero
            // alpha is the lowest drawn row; a fully transparent bitmap falls through to -1.
            for (int y = bitmap.Height - 1; y >= 0; y--)
                for (int x = 0; x < bitmap.Width; x++)
                    if (bitmap.GetPixel(x, y).A > 0) return y;
            return -1;
        }

        [Fact]
        public void TheTechPinGetsTheNameAndUnderItTheTimeWhenOneIsGiven()
        {
            MapBitmapBundle withTime = MarkerIconFactory.CreateMarkerIcon("Tech", "9:00");
            MapBitmapBundle withoutTime = MarkerIconFactory.CreateMarkerIcon("Tech", "");

            Assert.Equal(new Point(10, withTime.bitmap.Height), withTime.anchor);
            int nameBottom = LowestInkedRow(withoutTime.bitmap);
            Assert.True(nameBottom > 0);
            Assert.True(LowestInkedRow(withTime.bitmap) > nameBottom + 3);
        }
    }
}
