// Stands in for Microsoft.Office.Interop.Excel (Excel itself). A plain stand-in: workbooks and sheets
// live in memory and cells keep the values written to them; nothing is opened from or saved to disk.
// Application carries the Excel.Application ProgID, so CreateObject("Excel.Application") finds it.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlCellType { xlCellTypeConstants = 2, xlCellTypeBlanks = 4, xlCellTypeLastCell = 11, xlCellTypeVisible = 12, xlCellTypeFormulas = -4123 }
    public enum XlFileFormat { xlWorkbookNormal = -4143, xlCSV = 6, xlExcel8 = 56, xlOpenXMLWorkbook = 51, xlWorkbookDefault = 51 }
    public enum XlSaveAsAccessMode { xlNoChange = 1, xlShared = 2, xlExclusive = 3 }
    public enum XlSheetVisibility { xlSheetVisible = -1, xlSheetHidden = 0, xlSheetVeryHidden = 2 }

    // Excel's _Application interface: its Application member names the application itself.
    public abstract class _Application
    {
        public Application Application => (Application)this;
    }

    [ProgId("Excel.Application")]
    [ComVisible(true)]
    public class Application : _Application
    {
        public Application() { Workbooks = new Workbooks(this); }
        public Workbooks Workbooks { get; }
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; } = true;
        public bool ScreenUpdating { get; set; } = true;
        public int Hwnd => 0;
        public Range ActiveCell => Workbooks.Count > 0 ? Workbooks[1].Worksheets[1].Cells[1, 1] : null;
        public Range Columns => Workbooks.Count > 0 ? Workbooks[1].Worksheets[1].Columns : null;
        public void Quit() { }
    }

    public class Workbooks
    {
        private readonly List<Workbook> items = new List<Workbook>();
        internal Workbooks(Application application) { Application = application; }
        public Application Application { get; }
        public int Count => items.Count;
        public Workbook this[object index] => items[Convert.ToInt32(index) - 1];

        public Workbook Add(object template = null)
        {
            var book = new Workbook(Application);
            book.Worksheets.Add();
            items.Add(book);
            return book;
        }

        public Workbook Open(string fileName, object updateLinks = null, object readOnly = null, object format = null, object password = null,
            object writeResPassword = null, object ignoreReadOnlyRecommended = null, object origin = null, object delimiter = null,
            object editable = null, object notify = null, object converter = null, object addToMru = null, object local = null, object corruptLoad = null)
        {
            var book = Add();
            book.FullName = fileName;
            return book;
        }
    }

    public class Workbook
    {
        internal Workbook(Application application)
        {
            Application = application;
            Worksheets = new Sheets(this);
        }

        public Application Application { get; }
        public Sheets Worksheets { get; }
        public Sheets Sheets => Worksheets;
        public string FullName { get; set; }

        public void SaveAs(object filename = null, object fileFormat = null, object password = null, object writeResPassword = null,
            object readOnlyRecommended = null, object createBackup = null, XlSaveAsAccessMode accessMode = XlSaveAsAccessMode.xlNoChange,
            object conflictResolution = null, object addToMru = null, object textCodepage = null, object textVisualLayout = null, object local = null)
        {
            FullName = Convert.ToString(filename);
        }

        public void Save() { }
        public void Close(object saveChanges = null, object filename = null, object routeWorkbook = null) { }
        public void Activate() { }
    }

    public class Sheets : IEnumerable<Worksheet>
    {
        private readonly List<Worksheet> items = new List<Worksheet>();
        internal Sheets(Workbook parent) { Parent = parent; }
        public Workbook Parent { get; }
        public int Count => items.Count;

        public Worksheet this[object index]
        {
            get
            {
                if (index is string name) return items.Find(s => s.Name == name);
                return items[Convert.ToInt32(index) - 1];
            }
        }


        public Worksheet Add(object before = null, object after = null, object count = null, object type = null)
        {
            var sheet = new Worksheet(this) { Name = "Plan" + (items.Count + 1) };
            items.Insert(0, sheet);
            return sheet;
        }

        internal void Remove(Worksheet sheet) => items.Remove(sheet);
        internal int IndexOf(Worksheet sheet) => items.IndexOf(sheet) + 1;

        public IEnumerator<Worksheet> GetEnumerator() => items.GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public class Worksheet
    {
        internal readonly Dictionary<(int, int), object> Values = new Dictionary<(int, int), object>();
        private readonly Sheets parent;

        internal Worksheet(Sheets parent)
        {
            this.parent = parent;
            Cells = new Range(this, 1, 1, int.MaxValue, int.MaxValue);
        }

        public string Name { get; set; }
        public int Index => parent.IndexOf(this);
        public XlSheetVisibility Visible { get; set; } = XlSheetVisibility.xlSheetVisible;
        public Range Cells { get; }
        public Range Columns => Cells;
        public Range Rows => Cells;

        public Range UsedRange
        {
            get
            {
                int rows = 0, cols = 0;
                foreach (var k in Values.Keys) { rows = Math.Max(rows, k.Item1); cols = Math.Max(cols, k.Item2); }
                return new Range(this, 1, 1, rows, cols);
            }
        }

        public Range Range(object cell1, object cell2 = null) => cell1 as Range ?? Cells.RangeOf(Convert.ToString(cell1));

        public void SaveAs(object filename = null, object fileFormat = null, object password = null, object writeResPassword = null,
            object readOnlyRecommended = null, object createBackup = null, object addToMru = null, object textCodepage = null,
            object textVisualLayout = null, object local = null) => parent.Parent.SaveAs(filename, fileFormat);

        public void Activate() { }
        public void Select() { }
        public void Delete() => parent.Remove(this);
    }

    public class Font
    {
        public bool Bold { get; set; }
        public string Name { get; set; }
        public object Size { get; set; }
    }

    public class Comment
    {
        public string Text { get; set; }
        public Shape Shape { get; } = new Shape();
    }

    public class Shape
    {
        public TextFrame TextFrame { get; } = new TextFrame();
    }

    public class TextFrame
    {
        public bool AutoMargins { get; set; }
    }

    public class Range
    {
        private readonly Worksheet sheet;

        internal Range(Worksheet sheet, int row, int column, int rowCount, int columnCount)
        {
            this.sheet = sheet;
            Row = row;
            Column = column;
            RowCount = rowCount;
            ColumnCount = columnCount;
        }

        // A value on its way into a cell: VB writes Cells(r, c) = text through the default property.
        private readonly object looseValue;
        private Range(object value) { looseValue = value; }
        public static implicit operator Range(string value) => new Range(value);

        private int RowCount { get; }
        private int ColumnCount { get; }

        public Worksheet Worksheet => sheet;
        public int Row { get; }
        public int Column { get; }
        public int Count => RowCount == int.MaxValue ? int.MaxValue : RowCount * ColumnCount;
        public Range Rows => new Range(sheet, Row, Column, RowCount, 1);
        public Range Columns => new Range(sheet, Row, Column, 1, ColumnCount);
        public Range EntireColumn => new Range(sheet, 1, Column, int.MaxValue, 1);
        public Range Cells => this;
        public Font Font { get; } = new Font();
        public object NumberFormat { get; set; }
        public object ColumnWidth { get; set; }
        public object WrapText { get; set; }
        public object Formula { get; set; }
        public Comment Comment { get; private set; }

        public Range this[object row, object column = null]
        {
            get
            {
                if (column == null && row is string address) return RangeOf(address);
                return new Range(sheet, Row + Convert.ToInt32(row) - 1, Column + Convert.ToInt32(column ?? 1) - 1, 1, 1);
            }
            set { this[row, column].Value = value?.Value; }
        }

        public object Value
        {
            get => sheet == null ? looseValue : sheet.Values.TryGetValue((Row, Column), out var v) ? v : null;
            set { if (value == null) sheet.Values.Remove((Row, Column)); else sheet.Values[(Row, Column)] = value; }
        }

        public object Value2 { get => Value; set => Value = value; }
        public string Text => Convert.ToString(Value);

        public string Address
        {
            get
            {
                string col = string.Empty;
                for (int c = Column; c > 0; c = (c - 1) / 26) col = (char)('A' + (c - 1) % 26) + col;
                return "$" + col + "$" + Row;
            }
        }

        internal Range RangeOf(string address)
        {
            string first = address.Split(':')[0].Replace("$", string.Empty);
            int col = 0, i = 0;
            for (; i < first.Length && char.IsLetter(first[i]); i++) col = col * 26 + char.ToUpperInvariant(first[i]) - 'A' + 1;
            int row = i < first.Length ? int.Parse(first.Substring(i)) : 1;
            return new Range(sheet, row, Math.Max(col, 1), 1, 1);
        }

        public Range SpecialCells(XlCellType type, object value = null)
        {
            var used = sheet.UsedRange;
            return type == XlCellType.xlCellTypeLastCell ? new Range(sheet, Math.Max(used.RowCount, 1), Math.Max(used.ColumnCount, 1), 1, 1) : used;
        }

        public Comment AddComment(object text = null)
        {
            Comment = new Comment { Text = Convert.ToString(text) };
            return Comment;
        }

        /// <summary>Writes the rows of an ADO recordset from this cell on, field by field; returns the rows copied.</summary>
        public int CopyFromRecordset(object data, object maxRows = null, object maxColumns = null)
        {
            int rows = 0;
            int limit = maxRows == null ? int.MaxValue : Convert.ToInt32(maxRows);
            object fields = Member(data, "Fields");
            int count = Convert.ToInt32(Member(fields, "Count"));
            if (maxColumns != null) count = Math.Min(count, Convert.ToInt32(maxColumns));
            while (rows < limit && !Convert.ToBoolean(Member(data, "EOF")))
            {
                for (int c = 0; c < count; c++)
                {
                    object field = fields.GetType().GetProperty("Item", new[] { typeof(object) })?.GetValue(fields, new object[] { c })
                        ?? fields.GetType().GetMethod("get_Item").Invoke(fields, new object[] { c });
                    object value = Member(field, "Value");
                    new Range(sheet, Row + rows, Column + c, 1, 1).Value = value is DBNull ? null : value;
                }
                data.GetType().GetMethod("MoveNext", Type.EmptyTypes).Invoke(data, null);
                rows++;
            }
            return rows;
        }

        private static object Member(object target, string name) => target.GetType().GetProperty(name).GetValue(target, null);

        public object AutoFit() => true;
        public object Activate() => true;
        public object Select() => true;
    }
}
