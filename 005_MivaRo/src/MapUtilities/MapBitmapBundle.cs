/*
 * Pairs a marker bitmap with its anchor point and an animation flag.
 */
using System.Drawing;

namespace MivaRo.MapUtilities
{
    public class MapBitmapBundle
    {
        public Bitmap bitmap { get; set; }
        public Point anchor { get; set; }
        public bool toAnimate { get; set; }
        
    }
}
