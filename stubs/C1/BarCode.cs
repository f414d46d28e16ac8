// Stand-in for ComponentOne C1.Win.C1BarCode: draws a Code 39 (full ASCII) symbol, and a QR code
// whose modules come from the QRCoder package.
using System;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace C1.Win.C1BarCode
{
    /// <summary>
    /// This stub defines only the full ASCII Code 39 type, while the ComponentOne enum lists many
    /// symbologies such as Code 128 and EAN-13. Any other CodeType value is drawn here as plain
    /// Code 39 of the uppercased text.
    /// </summary>
    public enum CodeTypeEnum { Code39Extended = 1 }

    public class C1BarCode : Control
    {
        const string Chars = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%*";
        // Nine elements a character (bar, space, bar ...), 1 = wide; the Code 39 table.
        static readonly string[] Patterns = {
            "000110100", "100100001", "001100001", "101100000", "000110001", "100110000", "001110000", "000100101",
            "100100100", "001100100", "100001001", "001001001", "101001000", "000011001", "100011000", "001011000",
            "000001101", "100001100", "001001100", "000011100", "100000011", "001000011", "101000010", "000010011",
            "100010010", "001010010", "000000111", "100000110", "001000110", "000010110", "110000001", "011000001",
            "111000000", "010010001", "110010000", "011010000", "010000101", "110000100", "011000100", "010101000",
            "010100010", "010001010", "000101010", "010010100" };

        public CodeTypeEnum CodeType { get; set; }
        public bool ShowText { get; set; } = true;
        public int BarHeight { get; set; } = 50;
        public int BarNarrow { get; set; } = 1;
        public int BarWide { get; set; } = 3;

        /// <summary>The symbol for Text, with a quiet zone of ten narrow bars on each side.</summary>
        public Image Image
        {
            get
            {
                string data = "*" + (CodeType == CodeTypeEnum.Code39Extended ? Extend(Text) : Text.ToUpperInvariant()) + "*";
                int quiet = 10 * BarNarrow, width = 2 * quiet;
                foreach (char c in data) width += Width39(c) + BarNarrow;
                int textHeight = ShowText ? Font.Height : 0;
                var bmp = new Bitmap(width, BarHeight + textHeight);
                using (var g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.White);
                    int x = quiet;
                    foreach (char c in data)
                    {
                        string p = Patterns[Chars.IndexOf(c) < 0 ? Chars.IndexOf('-') : Chars.IndexOf(c)];
                        for (int i = 0; i < 9; i++)
                        {
                            int w = p[i] == '1' ? BarWide : BarNarrow;
                            if (i % 2 == 0) g.FillRectangle(Brushes.Black, x, 0, w, BarHeight);
                            x += w;
                        }
                        x += BarNarrow;
                    }
                    if (ShowText) TextRenderer.DrawText(g, Text, Font, new Rectangle(0, BarHeight, width, textHeight), Color.Black);
                }
                return bmp;
            }
        }

        int Width39(char c)
        {
            string p = Patterns[Math.Max(0, Chars.IndexOf(c))];
            int w = 0;
            foreach (char e in p) w += e == '1' ? BarWide : BarNarrow;
            return w;
        }

        /// <summary>Full ASCII: characters outside the Code 39 set become two-character pairs.</summary>
        static string Extend(string text)
        {
            var sb = new StringBuilder();
            foreach (char ch in text)
            {
                int c = ch;
                if ((c >= '0' && c <= '9') || (c >= 'A' && c <= 'Z') || c == ' ' || c == '-' || c == '.') sb.Append(ch);
                else if (c == 0) sb.Append("%U");
                else if (c <= 26) sb.Append('$').Append((char)('A' + c - 1));
                else if (c <= 31) sb.Append('%').Append((char)('A' + c - 27));
                else if (c <= 47) sb.Append('/').Append((char)('A' + c - 33));
                else if (c == ':') sb.Append("/Z");
                else if (c <= 63) sb.Append('%').Append((char)('F' + c - 59));
                else if (c == '@') sb.Append("%V");
                else if (c <= 95) sb.Append('%').Append((char)('K' + c - 91));
                else if (c == '`') sb.Append("%W");
                else if (c <= 122) sb.Append('+').Append((char)('A' + c - 97));
                else if (c <= 127) sb.Append('%').Append((char)('P' + c - 123));
            }
            return sb.ToString();
        }
    }

    public class C1QRCode : Control
    {
        /// <summary>Pixels a module.</summary>
        public int SymbolSize { get; set; } = 1;

        /// <summary>The QR symbol for Text, with a quiet zone of four modules.</summary>
        public Image Image
        {
            get
            {
                using (var gen = new QRCoder.QRCodeGenerator())
                using (var data = gen.CreateQrCode(Text ?? "", QRCoder.QRCodeGenerator.ECCLevel.M))
                {
                    var m = data.ModuleMatrix;
                    int size = Math.Max(1, SymbolSize), n = m.Count;
                    var bmp = new Bitmap(n * size, n * size);
                    using (var g = Graphics.FromImage(bmp))
                    {
                        g.Clear(Color.White);
                        for (int y = 0; y < n; y++)
                            for (int x = 0; x < n; x++)
                                if (m[y][x]) g.FillRectangle(Brushes.Black, x * size, y * size, size, size);
                    }
                    return bmp;
                }
            }
        }
    }
}
