// Stand-in for the TX Text Control word-processing control (TXTextControl): its enumerations.
namespace TXTextControl
{
    public enum StreamType { RichTextFormat = 1, PlainText = 2, HTMLFormat = 3, MSWord = 4 }
    public enum StringStreamType { RichTextFormat = 1, PlainText = 2, HTMLFormat = 3 }
    public enum BinaryStreamType { InternalUnicodeFormat = 1 }
    public enum BorderStyle { None = 0, Fixed3D = 1 }
    public enum FontUnderlineStyle { None = 0, Single = 1 }
    /// <summary>Lines drawn around a paragraph.</summary>
    public enum Frame { None = 0, LeftLine = 1, RightLine = 2, TopLine = 4, BottomLine = 8, BoxFrame = 15 }
    public enum FrameStyle { SingleLine = 1, DoubleLine = 2 }
    /// <summary>Paragraph alignment; the RichTextBox under the stand-in has no justified text, so Justify shows left-aligned.</summary>
    public enum HorizontalAlignment { Left = 1, Right = 2, Center = 3, Justify = 4 }
    public enum HeaderFooterType { Header = 1, Footer = 2, FirstPageHeader = 4, FirstPageFooter = 8 }
    public enum ImageSaveMode { SaveAsFileReference = 0, SaveAsData = 1 }
    public enum ListType { None = 0, Bulleted = 1, Numbered = 2 }
    public enum TableAddPosition { Before = 0, After = 1 }
    public enum ViewMode { PageView = 0, NormalWP = 1, DraftView = 2 }
}
