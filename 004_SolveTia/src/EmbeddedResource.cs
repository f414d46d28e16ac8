using System.Drawing;
using System.IO;

namespace SolveTia
{
    /// <summary>Images embedded in this assembly.</summary>
    public class EmbeddedResource
    {
        public class BitmapController
        {
            /// <summary>
            /// The bitmap of the embedded resource whose name ends with resourceName (e.g.
            /// "Resources.housepinsmall.png"); null when the assembly holds no such resource.
            /// </summary>
            public static Bitmap GetBitmap(string resourceName)
            {
                var asm = typeof(EmbeddedResource).Assembly;
                foreach (string name in asm.GetManifestResourceNames())
                {
                    if (name == resourceName || name.EndsWith("." + resourceName))
                    {
                        using (Stream s = asm.GetManifestResourceStream(name))
                            return new Bitmap(new Bitmap(s));
                    }
                }
                return null;
            }
        }
    }
}
