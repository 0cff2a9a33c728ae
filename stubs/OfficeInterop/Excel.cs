// Stand-in for Microsoft.Office.Interop.Excel: Excel is a host program that can't run here.
// It keeps the cells it is given and SaveAs writes every sheet to the file as plain text:
// a line "[sheet name]", then one line per row with tab-separated cells, sheet after sheet.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlSheetType { xlWorksheet = -4167 }
    public enum XlFileFormat { xlWorkbookNormal = -4143, xlOpenXMLWorkbook = 51 }
    public enum XlSaveAsAccessMode { xlNoChange = 1 }

    // Excel's Application object answers to .Application too; C# lets that name come from a base.
    public class _Application
    {
        public Application Application { get { return (Application)this; } }
    }

    public class Application : _Application
    {
        public Application() { Workbooks = new Workbooks(); }
        public Workbooks Workbooks { get; private set; }
        public bool DisplayAlerts { get; set; } = true;
        /// <summary>
        /// Does nothing in this stub, whereas Excel's Quit closes the running application.
        /// </summary>
        public void Quit() { }
    }

    public class Workbooks
    {
        public Workbook Add()
        {
            var book = new Workbook();
            book.Sheets.Add(Type.Missing, Type.Missing, 1, XlSheetType.xlWorksheet);
            return book;
        }

        // Reads a file written by SaveAs; a missing file fails as Excel does.
        public Workbook Open(string path)
        {
            if (!File.Exists(path)) throw new FileNotFoundException("Excel cannot find the file", path);
            var book = new Workbook();
            Worksheet sheet = null;
            int row = 0;
            foreach (var line in File.ReadAllLines(path))
            {
                if (line.StartsWith("[") && line.EndsWith("]"))
                {
                    sheet = (Worksheet)book.Sheets.Add(Type.Missing, book.Sheets.Count == 0 ? Type.Missing : book.Sheets[book.Sheets.Count], 1, XlSheetType.xlWorksheet);
                    sheet.Name = line.Substring(1, line.Length - 2);
                    row = 0;
                }
                else if (sheet != null)
                {
                    row++;
                    var cells = line.Split('\t');
                    for (int c = 0; c < cells.Length; c++) sheet.SetCell(row, c + 1, cells[c]);
                }
            }
            if (book.Sheets.Count == 0) book.Sheets.Add(Type.Missing, Type.Missing, 1, XlSheetType.xlWorksheet);
            return book;
        }
    }

    public class Workbook
    {
        public Workbook() { Sheets = new Sheets(); }
        public Sheets Sheets { get; private set; }

        /// <summary>
        /// Every argument but Filename is ignored in this stub, while Excel uses them, for example
        /// to pick the file format.
        /// </summary>
        public void SaveAs(object Filename, object FileFormat, object Password, object WriteResPassword,
            object ReadOnlyRecommended, object CreateBackup, XlSaveAsAccessMode AccessMode)
        {
            var text = new StringBuilder();
            for (int i = 1; i <= Sheets.Count; i++)
            {
                var sheet = (Worksheet)Sheets[i];
                text.Append('[').Append(sheet.Name).Append("]\n");
                for (int r = 1; r <= sheet.LastRow; r++)
                {
                    var cells = new List<string>();
                    for (int c = 1; c <= sheet.LastColumn; c++) cells.Add(Convert.ToString(sheet.GetCell(r, c)));
                    text.Append(string.Join("\t", cells)).Append('\n');
                }
            }
            File.WriteAllText(Convert.ToString(Filename), text.ToString());
        }

        /// <summary>
        /// Ignores SaveChanges and does nothing here, while Excel closes the workbook and saves or
        /// discards changes as asked.
        /// </summary>
        public void Close(object SaveChanges) { }
    }

    public class Sheets
    {
        private readonly List<Worksheet> list = new List<Worksheet>();
        public int Count { get { return list.Count; } }

        // 1-based; past the end fails as Excel does.
        public object this[object Index]
        {
            get
            {
                // Only numbers work here, since a sheet name fails in Convert.ToInt32, while Excel
                // also accepts a name.
                int i = Convert.ToInt32(Index);
                if (i < 1 || i > list.Count) throw new IndexOutOfRangeException("Invalid index.");
                return list[i - 1];
            }
        }

        // Puts the new sheet before Before, or after After, or first when neither is given.
        public object Add(object Before, object After, object Count, object Type)
        {
            var sheet = new Worksheet { Name = "Sheet" + (list.Count + 1) };
            if (Before is Worksheet) list.Insert(list.IndexOf((Worksheet)Before), sheet);
            else if (After is Worksheet) list.Insert(list.IndexOf((Worksheet)After) + 1, sheet);
            else list.Insert(0, sheet);
            return sheet;
        }
    }

    public class Worksheet
    {
        private readonly Dictionary<long, object> cells = new Dictionary<long, object>();
        public string Name { get; set; }
        internal int LastRow { get; private set; }
        internal int LastColumn { get; private set; }

        internal void SetCell(int row, int col, object value)
        {
            cells[(long)row << 16 | (uint)col] = value;
            LastRow = Math.Max(LastRow, row);
            LastColumn = Math.Max(LastColumn, col);
        }

        internal object GetCell(int row, int col)
        {
            object value;
            return cells.TryGetValue((long)row << 16 | (uint)col, out value) ? value : null;
        }

        public Range get_Range(object Cell1, object Cell2 = null)
        {
            var parts = Convert.ToString(Cell1).Split(':');
            int r1, c1, r2, c2;
            Range.Parse(parts[0], out r1, out c1);
            if (parts.Length > 1) Range.Parse(parts[1], out r2, out c2); else { r2 = r1; c2 = c1; }
            return new Range(this, r1, c1, r2, c2);
        }

        // All rows of the sheet; Rows[n] is row n.
        public Range Rows { get { return new Range(this, 1, 1, 1048576, 16384); } }
    }

    public class Range
    {
        private readonly Worksheet sheet;
        private readonly int row1, col1, row2, col2;

        internal Range(Worksheet sheet, int row1, int col1, int row2, int col2)
        {
            this.sheet = sheet; this.row1 = row1; this.col1 = col1; this.row2 = row2; this.col2 = col2;
            // Each Range gets a fresh Font, so a Bold set here is neither kept nor written, unlike
            // formatting in Excel.
            Font = new Font();
        }

        public Font Font { get; private set; }

        // The row at the given 1-based offset in this range.
        public object this[object RowIndex]
        {
            get { int r = row1 + Convert.ToInt32(RowIndex) - 1; return new Range(sheet, r, col1, r, col2); }
        }

        // Takes a 2-D array whose dimensions match the range, as Excel does.
        public object Value2
        {
            // Returns only the top-left cell, whereas Excel gives a 2-D array for a multi-cell
            // range.
            get { return sheet.GetCell(row1, col1); }
            set
            {
                var array = value as object[,];
                // A single value lands in the top-left cell only, while Excel writes it into every
                // cell of the range.
                if (array == null) { sheet.SetCell(row1, col1, value); return; }
                if (array.GetLength(0) != row2 - row1 + 1 || array.GetLength(1) != col2 - col1 + 1)
                    throw new ArgumentException("The array does not fit the range.");
                for (int r = 0; r < array.GetLength(0); r++)
                    for (int c = 0; c < array.GetLength(1); c++)
                        sheet.SetCell(row1 + r, col1 + c, array[r, c]);
            }
        }

        internal static void Parse(string address, out int row, out int col)
        {
            col = 0; int i = 0;
            while (i < address.Length && char.IsLetter(address[i])) col = col * 26 + (char.ToUpper(address[i++]) - 'A' + 1);
            row = int.Parse(address.Substring(i));
        }
    }

    public class Font
    {
        public object Bold { get; set; }
    }
}
