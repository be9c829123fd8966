// Stands in for DevExpress.XtraRichEdit.API.Native (the rich edit document model), DevExpress.XtraRichEdit.Commands,
// DevExpress.Utils.Commands and DevExpress.Office.Utils. The document is the text of a WinForms RichTextBox: text, RTF,
// search, replace and character/paragraph formats act on it; positions and ranges follow the edits made through the
// model. Tables are laid as text (cells split by tabs, rows ended by line breaks) and keep their cell ranges; borders,
// heights and shading are only held. Bookmarks are kept by name. Fields are held but not computed (no pagination).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace DevExpress.XtraRichEdit.API.Native
{
    [Flags]
    public enum SearchOptions { None = 0, CaseSensitive = 1, WholeWord = 2 }
    public enum SearchDirection { Forward, Backward }
    public enum ParagraphAlignment { Left, Right, Center, Justify }
    public enum TableBorderLineStyle { None, Single, Double, Dotted, Dashed, Thick }
    public enum TableLayoutType { Fixed, Autofit }
    public enum HeaderFooterType { First, Odd, Even, Primary = Odd }
    public enum AutoFitBehaviorType { AutoFitToContents, AutoFitToWindow, FixedColumnWidth }
    public enum HeightType { Auto, AtLeast, Exact }
    public enum TableCellVerticalAlignment { Top, Center, Bottom }

    public class DocumentPosition
    {
        internal DocumentPosition(SubDocument owner, int offset, bool stickRight) { Owner = owner; Offset = offset; StickRight = stickRight; }
        internal SubDocument Owner;
        internal int Offset;
        // An end position moves with text inserted at it; a start position stays before such text.
        internal readonly bool StickRight;
        public int ToInt() => Offset;
        public override string ToString() => Offset.ToString();
        public SubDocument BeginUpdateDocument() => Owner;
        public void EndUpdateDocument(SubDocument document) { }
    }

    public class DocumentRange
    {
        internal DocumentRange(SubDocument owner, int start, int length)
        {
            Start = owner.Track(start, false);
            End = owner.Track(start + Math.Max(length, 0), true);
        }
        public DocumentPosition Start { get; }
        public DocumentPosition End { get; internal set; }
        public int Length => End.Offset - Start.Offset;
        public SubDocument BeginUpdateDocument() => Start.Owner;
        public void EndUpdateDocument(SubDocument document) { }
    }

    public interface ISearchResult
    {
        DocumentRange CurrentResult { get; }
        bool FindNext();
    }

    public class CharacterProperties
    {
        internal CharacterProperties(DocumentRange range) { Range = range; }
        internal readonly DocumentRange Range;
        public string FontName { get; set; }
        public float? FontSize { get; set; }
        public bool? Bold { get; set; }
        public bool? Italic { get; set; }
        public Color? ForeColor { get; set; }
    }

    public class ParagraphProperties
    {
        internal ParagraphProperties(DocumentRange range) { Range = range; }
        internal readonly DocumentRange Range;
        public ParagraphAlignment? Alignment { get; set; }
    }

    public class SubDocument
    {
        internal SubDocument(RichTextBox box) { Box = box; }
        internal readonly RichTextBox Box;
        private readonly List<WeakReference<DocumentPosition>> anchors = new List<WeakReference<DocumentPosition>>();
        private TableCollection tables;
        private BookmarkCollection bookmarks;
        private FieldCollection fields;

        internal DocumentPosition Track(int offset, bool stickRight)
        {
            var position = new DocumentPosition(this, Math.Max(0, Math.Min(offset, Box.TextLength)), stickRight);
            anchors.Add(new WeakReference<DocumentPosition>(position));
            return position;
        }

        // Moves the positions after an edit at offset: count > 0 characters inserted, count < 0 deleted.
        private void Shift(int offset, int count, bool moveAtOffset)
        {
            anchors.RemoveAll(w => !w.TryGetTarget(out _));
            foreach (var anchor in anchors)
            {
                if (!anchor.TryGetTarget(out var position)) continue;
                if (count >= 0)
                {
                    if (position.Offset > offset || (position.Offset == offset && (position.StickRight || moveAtOffset))) position.Offset += count;
                }
                else if (position.Offset > offset - count) position.Offset += count;
                else if (position.Offset > offset) position.Offset = offset;
            }
        }

        internal DocumentRange InsertCore(int offset, string text, string rtf, bool moveAtOffset)
        {
            offset = Math.Max(0, Math.Min(offset, Box.TextLength));
            int before = Box.TextLength;
            Box.Select(offset, 0);
            if (rtf != null) Box.SelectedRtf = rtf; else Box.SelectedText = text ?? string.Empty;
            int count = Box.TextLength - before;
            Shift(offset, count, moveAtOffset);
            return new DocumentRange(this, offset, count);
        }

        private void DeleteCore(int offset, int length)
        {
            if (length <= 0) return;
            Box.Select(offset, length);
            Box.SelectedText = string.Empty;
            Shift(offset, -length, false);
        }

        public DocumentRange Range => new DocumentRange(this, 0, Box.TextLength);
        public TableCollection Tables => tables ?? (tables = new TableCollection(this));
        public BookmarkCollection Bookmarks => bookmarks ?? (bookmarks = new BookmarkCollection(this));
        public FieldCollection Fields => fields ?? (fields = new FieldCollection(this));

        public DocumentPosition CreatePosition(int start) => Track(start, false);
        public DocumentRange CreateRange(int start, int length) => new DocumentRange(this, start, length);
        public DocumentRange CreateRange(DocumentPosition start, int length) => new DocumentRange(this, start.Offset, length);

        public DocumentRange InsertText(DocumentPosition pos, string text) => InsertCore(pos.Offset, text, null, false);
        public DocumentRange InsertRtfText(DocumentPosition pos, string rtfText) => InsertCore(pos.Offset, null, rtfText, false);
        public DocumentRange AppendText(string text) => InsertCore(Box.TextLength, text, null, false);
        public DocumentRange AppendRtfText(string rtfText) => InsertCore(Box.TextLength, null, rtfText, false);
        public void Delete(DocumentRange range) => DeleteCore(range.Start.Offset, range.Length);

        public string GetText(DocumentRange range)
        {
            int start = Math.Min(range.Start.Offset, Box.TextLength);
            return Box.Text.Substring(start, Math.Max(0, Math.Min(range.Length, Box.TextLength - start)));
        }

        public string GetRtfText(DocumentRange range)
        {
            Box.Select(range.Start.Offset, range.Length);
            return Box.SelectedRtf;
        }

        public void BeginUpdate() => Box.SuspendLayout();
        public void EndUpdate() => Box.ResumeLayout();

        private static Regex ToRegex(string text, SearchOptions options)
        {
            string pattern = Regex.Escape(text ?? string.Empty);
            if ((options & SearchOptions.WholeWord) != 0) pattern = @"\b" + pattern + @"\b";
            return new Regex(pattern, (options & SearchOptions.CaseSensitive) != 0 ? RegexOptions.None : RegexOptions.IgnoreCase);
        }

        private List<DocumentRange> Matches(Regex regex, int start, int length)
        {
            var found = new List<DocumentRange>();
            if (regex.ToString().Length == 0) return found;
            string text = Box.Text;
            foreach (Match match in regex.Matches(text.Substring(start, Math.Min(length, text.Length - start))))
                if (match.Length > 0) found.Add(new DocumentRange(this, start + match.Index, match.Length));
            return found;
        }

        public DocumentRange[] FindAll(string text, SearchOptions options, DocumentRange range) =>
            Matches(ToRegex(text, options), range.Start.Offset, range.Length).ToArray();

        public DocumentRange[] FindAll(Regex regex) => Matches(regex, 0, Box.TextLength).ToArray();

        public ISearchResult StartSearch(Regex regex) => new SearchResult(this, () => Matches(regex, 0, Box.TextLength), false);

        public ISearchResult StartSearch(string text, SearchOptions options, SearchDirection direction) =>
            new SearchResult(this, () => Matches(ToRegex(text, options), 0, Box.TextLength), direction == SearchDirection.Backward);

        private int ReplaceMatches(Regex regex, Func<Match, string> replacement)
        {
            var matches = new List<Match>();
            foreach (Match m in regex.Matches(Box.Text)) if (m.Length > 0) matches.Add(m);
            for (int i = matches.Count - 1; i >= 0; i--)
            {
                DeleteCore(matches[i].Index, matches[i].Length);
                InsertCore(matches[i].Index, replacement(matches[i]), null, false);
            }
            return matches.Count;
        }

        public int ReplaceAll(string text, string replaceWith, SearchOptions options) => ReplaceMatches(ToRegex(text, options), m => replaceWith);
        public int ReplaceAll(Regex regex, string replaceWith) => ReplaceMatches(regex, m => m.Result(replaceWith ?? string.Empty));

        public CharacterProperties BeginUpdateCharacters(DocumentRange range) => new CharacterProperties(range);

        public void EndUpdateCharacters(CharacterProperties properties)
        {
            Box.Select(properties.Range.Start.Offset, properties.Range.Length);
            Font current = Box.SelectionFont ?? Box.Font;
            FontStyle style = current.Style;
            if (properties.Bold.HasValue) style = properties.Bold.Value ? style | FontStyle.Bold : style & ~FontStyle.Bold;
            if (properties.Italic.HasValue) style = properties.Italic.Value ? style | FontStyle.Italic : style & ~FontStyle.Italic;
            Box.SelectionFont = new Font(properties.FontName ?? current.FontFamily.Name, properties.FontSize ?? current.Size, style);
            if (properties.ForeColor.HasValue) Box.SelectionColor = properties.ForeColor.Value;
        }

        public ParagraphProperties BeginUpdateParagraphs(DocumentRange range) => new ParagraphProperties(range);

        public void EndUpdateParagraphs(ParagraphProperties properties)
        {
            if (!properties.Alignment.HasValue) return;
            Box.Select(properties.Range.Start.Offset, properties.Range.Length);
            switch (properties.Alignment.Value)
            {
                case ParagraphAlignment.Center: Box.SelectionAlignment = HorizontalAlignment.Center; break;
                case ParagraphAlignment.Right: Box.SelectionAlignment = HorizontalAlignment.Right; break;
                default: Box.SelectionAlignment = HorizontalAlignment.Left; break;
            }
        }

        private sealed class SearchResult : ISearchResult
        {
            private readonly SubDocument owner;
            private readonly Func<List<DocumentRange>> find;
            private readonly bool backward;
            private List<DocumentRange> results;
            private int index = -1;

            internal SearchResult(SubDocument owner, Func<List<DocumentRange>> find, bool backward) { this.owner = owner; this.find = find; this.backward = backward; }

            public DocumentRange CurrentResult { get; private set; }

            public bool FindNext()
            {
                if (results == null) { results = find(); if (backward) results.Reverse(); }
                index++;
                CurrentResult = index < results.Count ? results[index] : null;
                return CurrentResult != null;
            }
        }
    }

    public class Document : SubDocument
    {
        internal Document(RichEditControl control) : base(control) { Control = control; }
        private readonly RichEditControl Control;
        private SectionCollection sections;

        public SectionCollection Sections => sections ?? (sections = new SectionCollection());

        public DocumentPosition CaretPosition
        {
            get => CreatePosition(Box.SelectionStart);
            set { Box.SelectionStart = value.Offset; Box.SelectionLength = 0; }
        }

        public string Text { get => Box.Text; set => Box.Text = value; }
        public string RtfText { get => Control.RtfText; set => Control.RtfText = value; }
        public string HtmlText { get => Control.HtmlText; set => Control.HtmlText = value; }

        public void LoadDocument(Stream stream, DocumentFormat format) => Control.LoadDocument(stream, format);
        public void SaveDocument(Stream stream, DocumentFormat format) => Control.SaveDocument(stream, format);
    }

    public class Section
    {
        private readonly Dictionary<HeaderFooterType, SubDocument> headers = new Dictionary<HeaderFooterType, SubDocument>();
        private readonly Dictionary<HeaderFooterType, SubDocument> footers = new Dictionary<HeaderFooterType, SubDocument>();

        private static SubDocument Part(Dictionary<HeaderFooterType, SubDocument> parts, HeaderFooterType type)
        {
            if (!parts.TryGetValue(type, out var part)) parts[type] = part = new SubDocument(new RichTextBox());
            return part;
        }

        public SubDocument BeginUpdateHeader(HeaderFooterType type) => Part(headers, type);
        public SubDocument BeginUpdateHeader() => BeginUpdateHeader(HeaderFooterType.Primary);
        public void EndUpdateHeader(SubDocument document) { }
        public SubDocument BeginUpdateFooter(HeaderFooterType type) => Part(footers, type);
        public SubDocument BeginUpdateFooter() => BeginUpdateFooter(HeaderFooterType.Primary);
        public void EndUpdateFooter(SubDocument document) { }
    }

    // The document is one section.
    public class SectionCollection : List<Section>
    {
        internal SectionCollection() { Add(new Section()); }
    }

    public class Bookmark
    {
        internal Bookmark(string name, DocumentRange range) { Name = name; Range = range; }
        public string Name { get; }
        public DocumentRange Range { get; }
    }

    public class BookmarkCollection : List<Bookmark>
    {
        private readonly SubDocument owner;
        internal BookmarkCollection(SubDocument owner) { this.owner = owner; }

        public Bookmark Create(DocumentPosition start, int length, string name) => Create(owner.CreateRange(start, length), name);

        public Bookmark Create(DocumentRange range, string name)
        {
            RemoveAll(b => b.Name == name);
            var bookmark = new Bookmark(name, range);
            Add(bookmark);
            return bookmark;
        }

        // Nothing when no bookmark has that name.
        public Bookmark this[string name] => Find(b => string.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase));
    }

    public class Field
    {
        internal Field(string code, DocumentRange range) { Code = code; Range = range; }
        public string Code { get; }
        public DocumentRange Range { get; }
    }

    public class FieldCollection : List<Field>
    {
        private readonly SubDocument owner;
        internal FieldCollection(SubDocument owner) { this.owner = owner; }

        public Field Create(DocumentPosition start, string code)
        {
            var field = new Field(code, owner.CreateRange(start, 0));
            Add(field);
            return field;
        }

        // Field results need the page layout, which this document does not have.
        public void Update() { }
    }

    public class TableBorder
    {
        public TableBorderLineStyle LineStyle { get; set; } = TableBorderLineStyle.Single;
        public Color LineColor { get; set; } = Color.Black;
        public float LineThickness { get; set; } = 0.5F;
    }

    public class TableBorders
    {
        public TableBorder Top { get; } = new TableBorder();
        public TableBorder Bottom { get; } = new TableBorder();
        public TableBorder Left { get; } = new TableBorder();
        public TableBorder Right { get; } = new TableBorder();
        public TableBorder InsideHorizontalBorder { get; } = new TableBorder();
        public TableBorder InsideVerticalBorder { get; } = new TableBorder();
    }

    public class TableCell
    {
        internal TableCell(TableRow row, DocumentRange range) { Row = row; Range = range; }
        public TableRow Row { get; }
        public Table Table => Row.Table;
        public DocumentRange Range { get; }
        public Color BackgroundColor { get; set; } = Color.Empty;
        public TableCellVerticalAlignment VerticalAlignment { get; set; }
        public bool WordWrap { get; set; } = true;
    }

    public class TableCellCollection : List<TableCell> { }

    public class TableRow
    {
        internal TableRow(Table table) { Table = table; }
        public Table Table { get; }
        public TableCellCollection Cells { get; } = new TableCellCollection();
        public TableCell FirstCell => Cells[0];
        public TableCell LastCell => Cells[Cells.Count - 1];
        public float Height { get; set; }
        public HeightType HeightType { get; set; }
        public DocumentRange Range => Table.Owner.CreateRange(FirstCell.Range.Start.Offset, LastCell.Range.End.Offset - FirstCell.Range.Start.Offset);
    }

    public class TableRowCollection : List<TableRow>
    {
        private readonly Table table;
        internal TableRowCollection(Table table) { this.table = table; }
        public TableRow First => this[0];
        public TableRow Last => this[Count - 1];

        // A new empty row under row index, with as many cells as that row.
        public TableRow InsertAfter(int index)
        {
            var row = table.LayRow(this[index].LastCell.Range.End.Offset + 1, this[index].Cells.Count);
            Insert(index + 1, row);
            return row;
        }

        public TableRow InsertBefore(int index)
        {
            var row = table.LayRow(this[index].FirstCell.Range.Start.Offset, this[index].Cells.Count);
            Insert(index, row);
            return row;
        }
    }

    public class Table
    {
        internal Table(SubDocument owner, int offset, int rows, int columns)
        {
            Owner = owner;
            Rows = new TableRowCollection(this);
            for (int r = 0; r < rows; r++)
            {
                var row = LayRow(offset, columns);
                Rows.Add(row);
                offset = row.LastCell.Range.End.Offset + 1;
            }
        }

        internal readonly SubDocument Owner;

        // Writes one empty row (tabs between its cells, a line break after the last) at offset.
        internal TableRow LayRow(int offset, int columns)
        {
            var row = new TableRow(this);
            Owner.InsertCore(offset, new string('\t', Math.Max(columns - 1, 0)) + "\n", null, true);
            for (int c = 0; c < columns; c++) row.Cells.Add(new TableCell(row, Owner.CreateRange(offset + c, 0)));
            return row;
        }

        public TableRowCollection Rows { get; }
        public TableRow FirstRow => Rows[0];
        public TableRow LastRow => Rows[Rows.Count - 1];
        public TableCell this[int row, int column] => Rows[row].Cells[column];
        public TableCell Cell(int row, int column) => this[row, column];
        public TableLayoutType TableLayout { get; set; }
        public TableBorders Borders { get; } = new TableBorders();
        public float LeftPadding { get; set; }
        public float RightPadding { get; set; }
        public DocumentRange Range => Owner.CreateRange(FirstRow.Range.Start.Offset, LastRow.Range.End.Offset - FirstRow.Range.Start.Offset);

        // Joins the cells of one row from first to last into first: the separators between them go, the text stays.
        public TableCell MergeCells(TableCell first, TableCell last)
        {
            var cells = first.Row.Cells;
            int from = cells.IndexOf(first), to = cells.IndexOf(last);
            for (int i = to; i > from; i--)
            {
                var separator = Owner.CreateRange(cells[i - 1].Range.End.Offset, 1);
                Owner.Delete(separator);
            }
            first.Range.End = last.Range.End;
            cells.RemoveRange(from + 1, to - from);
            return first;
        }
    }

    public class TableCollection : List<Table>
    {
        private readonly SubDocument owner;
        internal TableCollection(SubDocument owner) { this.owner = owner; }

        public Table Create(DocumentPosition pos, int rowCount, int columnCount, AutoFitBehaviorType autoFitBehavior)
        {
            var table = new Table(owner, pos.Offset, rowCount, columnCount);
            Add(table);
            return table;
        }

        public Table Create(DocumentPosition pos, int rowCount, int columnCount) => Create(pos, rowCount, columnCount, AutoFitBehaviorType.AutoFitToContents);

        // The cell that holds pos, or Nothing.
        public TableCell GetTableCell(DocumentPosition pos)
        {
            foreach (var table in this)
                foreach (var row in table.Rows)
                    foreach (var cell in row.Cells)
                        if (cell.Range.Start.Offset <= pos.Offset && pos.Offset <= cell.Range.End.Offset) return cell;
            return null;
        }
    }
}

namespace DevExpress.Utils.Commands
{
    public abstract class Command
    {
        public abstract void Execute();
    }
}

namespace DevExpress.XtraRichEdit.Commands
{
    // Inserts its break at the caret of the control's document.
    public abstract class BreakCommand : DevExpress.Utils.Commands.Command
    {
        protected BreakCommand(RichEditControl control, string text) { Control = control; this.text = text; }
        private readonly string text;
        public RichEditControl Control { get; }
        public override void Execute()
        {
            var document = Control.Document;
            document.CaretPosition = document.InsertText(document.CaretPosition, text).End;
        }
    }

    public class InsertPageBreakCommand : BreakCommand
    {
        public InsertPageBreakCommand(RichEditControl control) : base(control, "\f") { }
    }

    public class InsertLineBreakCommand : BreakCommand
    {
        public InsertLineBreakCommand(RichEditControl control) : base(control, "\n") { }
    }
}

namespace DevExpress.Office.Utils
{
    public static class Units
    {
        // Document units are 1/300 inch.
        public static float InchesToDocumentsF(float value) => value * 300F;
        public static int InchesToDocuments(int value) => value * 300;
        public static float DocumentsToInchesF(float value) => value / 300F;
    }
}
