// Stand-in for ComponentOne C1.C1Excel: an Excel workbook read and written by NPOI
// (.xls as BIFF8, .xlsx as Office Open XML).
using System.Collections.Generic;
using System.IO;
using System.Linq;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;

namespace C1.C1Excel
{
    public class C1XLBook
    {
        internal IWorkbook Book;

        public C1XLBook()
        {
            Book = new HSSFWorkbook();
            Book.CreateSheet("Sheet1");
        }

        public XLSheetCollection Sheets => new XLSheetCollection(this);

        public void Load(string fileName)
        {
            using (var fs = File.OpenRead(fileName)) Book = WorkbookFactory.Create(fs);
        }

        /// <summary>Writes the book in the format it was made or loaded in.</summary>
        public void Save(string fileName)
        {
            var bytes = new MemoryStream();
            Book.Write(bytes, true);
            File.WriteAllBytes(fileName, bytes.ToArray());
        }
    }

    public class XLSheetCollection
    {
        readonly C1XLBook book;
        internal XLSheetCollection(C1XLBook book) { this.book = book; }
        public XLSheet this[int index] => new XLSheet(book.Book.GetSheetAt(index));
    }

    public class XLSheet
    {
        internal readonly ISheet Sheet;
        internal XLSheet(ISheet sheet) { Sheet = sheet; }

        /// <summary>One entry per row up to the last one used.</summary>
        public object Rows => Enumerable.Range(0, Sheet.PhysicalNumberOfRows == 0 ? 0 : Sheet.LastRowNum + 1).ToList();

        /// <summary>One entry per column up to the last one used in any row.</summary>
        public object Columns
        {
            get
            {
                int n = 0;
                for (int r = 0; r <= Sheet.LastRowNum; r++)
                    n = System.Math.Max(n, (int)(Sheet.GetRow(r)?.LastCellNum ?? 0));
                return Enumerable.Range(0, n).ToList();
            }
        }

        /// <summary>The cell, or null where none was written.</summary>
        public XLCell GetCell(int row, int col)
        {
            var cell = row < 0 || col < 0 ? null : Sheet.GetRow(row)?.GetCell(col);
            return cell == null ? null : new XLCell(cell);
        }

        internal void SetValue(int row, int col, object value)
        {
            var r = Sheet.GetRow(row) ?? Sheet.CreateRow(row);
            var cell = r.GetCell(col) ?? r.CreateCell(col);
            if (value is double || value is int || value is decimal || value is float || value is long || value is short)
                cell.SetCellValue(System.Convert.ToDouble(value));
            else if (value is bool b) cell.SetCellValue(b);
            else cell.SetCellValue(System.Convert.ToString(value));
        }
    }

    public class XLCell
    {
        readonly ICell cell;
        internal XLCell(ICell cell) { this.cell = cell; }

        /// <summary>The link target; Nothing removes the link.</summary>
        public string Hyperlink
        {
            get => cell.Hyperlink?.Address;
            set
            {
                if (string.IsNullOrEmpty(value)) { cell.RemoveHyperlink(); return; }
                var link = cell.Sheet.Workbook.GetCreationHelper().CreateHyperlink(HyperlinkType.Url);
                link.Address = value;
                cell.Hyperlink = link;
            }
        }
    }
}
