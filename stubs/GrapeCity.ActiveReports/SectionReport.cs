// Stands in for GrapeCity ActiveReports: SectionReport, its page settings, fields, style sheet and document.
// A plain stand-in: Run lays out nothing; the document it leaves holds the text of the sections it printed, one a line.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace GrapeCity.ActiveReports
{
    public class SectionReport : Component, ISupportInitialize
    {
        public class FetchEventArgs : EventArgs
        {
            public bool EOF { get; set; }
        }

        public delegate void FetchEventHandler(object sender, FetchEventArgs eArgs);

        public event FetchEventHandler FetchData;
        public event EventHandler DataInitialize;
        public event EventHandler ReportStart;
        public event EventHandler ReportEnd;

        public SectionCollection Sections { get; } = new SectionCollection();
        public StyleSheet StyleSheet { get; } = new StyleSheet();
        public PageSettings PageSettings { get; } = new PageSettings();
        public FieldCollection Fields { get; } = new FieldCollection();
        public SectionDocument Document { get; } = new SectionDocument();
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public bool MasterReport { get; set; }
        public float PrintWidth { get; set; }
        public string ScriptLanguage { get; set; }
        public string Name { get; set; }
        // Any value the caller hands the report for its own event code.
        public object UserData { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        public void Run() { Run(false); }

        // Prints the page header, then per row of the data source its fields (the first row's bound before ReportStart), the
        // group footers and headers whose group's field changed, and the detail; then the open groups' footers and the page
        // footer (one page).
        // A sub-total box sums its field over the rows since its group's header (over all rows if it runs on all).
        public void Run(bool syncDocument)
        {
            Document.Lines.Clear();
            // The data source's fields are bound, holding its first row, before ReportStart, whose code may read them and
            // change them for that row.
            var rows = Rows();
            if (rows.Count > 0)
                foreach (var value in rows[0])
                    Fields.Add(value.Key).Value = value.Value;
            ReportStart?.Invoke(this, EventArgs.Empty);
            DataInitialize?.Invoke(this, EventArgs.Empty);
            var totals = new List<TextBox>();
            foreach (var section in Sections)
                foreach (var control in section.Controls)
                    if (control is TextBox box && box.SummaryType == SummaryType.SubTotal) { box.Sum = 0; totals.Add(box); }
            var detail = Sections.FindIndex(s => s is Detail);
            var headers = Sections.GetRange(0, Math.Max(detail, 0)).FindAll(s => s is GroupHeader).ConvertAll(s => (GroupHeader)s);
            var footers = Sections.FindAll(s => s is GroupFooter);
            footers.Reverse();
            Sections.FindAll(s => s is PageHeader).ForEach(Print);
            object[] keys = null;
            foreach (var row in rows)
            {
                if (row != rows[0])
                    foreach (var value in row)
                        if (Fields.Contains(value.Key)) Fields[value.Key].Value = value.Value;
                var fetch = new FetchEventArgs();
                FetchData?.Invoke(this, fetch);
                if (fetch.EOF) break;
                var next = headers.ConvertAll(h => string.IsNullOrEmpty(h.DataField) ? null : Fields[h.DataField].Value).ToArray();
                int changed = 0;
                if (keys != null)
                {
                    while (changed < headers.Count && Equals(keys[changed], next[changed])) changed++;
                    for (int g = headers.Count - 1; g >= changed; g--) if (g < footers.Count) Print(footers[g]);
                }
                for (int g = changed; g < headers.Count; g++)
                {
                    totals.ForEach(b => { if (b.SummaryRunning != SummaryRunning.All && b.SummaryGroup == headers[g].Name) b.Sum = 0; });
                    Print(headers[g]);
                }
                totals.ForEach(b => b.Sum += double.TryParse(Convert.ToString(Fields[b.DataField ?? ""].Value), out var d) ? d : 0);
                keys = next;
                if (detail >= 0) Print(Sections[detail]);
            }
            if (keys != null)
                for (int g = headers.Count - 1; g >= 0; g--) if (g < footers.Count) Print(footers[g]);
            Sections.FindAll(s => s is PageFooter).ForEach(Print);
            ReportEnd?.Invoke(this, EventArgs.Empty);
        }

        // The data source's rows as column name and value: a DataTable or DataView (through its rows' views), an
        // array of DataRows, or any list of objects (through their properties).
        private List<Dictionary<string, object>> Rows()
        {
            var rows = new List<Dictionary<string, object>>();
            var list = DataSource is IListSource source ? source.GetList() : DataSource as IEnumerable;
            if (list == null) return rows;
            foreach (var item in list)
            {
                var row = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                if (item is DataRow dataRow)
                    foreach (DataColumn column in dataRow.Table.Columns) row[column.ColumnName] = dataRow[column];
                else
                    foreach (PropertyDescriptor property in TypeDescriptor.GetProperties(item)) row[property.Name] = property.GetValue(item);
                rows.Add(row);
            }
            return rows;
        }

        // A section's bound controls take their fields' values, then its Format runs; if it is still visible,
        // BeforePrint runs and its visible controls' text goes to the document (a sub-report's run in its place).
        private void Print(Section section)
        {
            foreach (var control in section.Controls)
            {
                var box = control as TextBox;
                var summary = box?.SummaryType ?? SummaryType.None;
                if (!(control is TextControl text) || string.IsNullOrEmpty(text.DataField) || !Fields.Contains(text.DataField)
                    || (summary != SummaryType.None && summary != SummaryType.SubTotal)) continue;
                text.Value = summary == SummaryType.SubTotal ? box.Sum : Fields[text.DataField].Value;
                text.Text = text.Value is IFormattable formattable && !string.IsNullOrEmpty(box?.OutputFormat)
                    ? formattable.ToString(box.OutputFormat, null) : Convert.ToString(text.Value);
            }
            section.OnFormat();
            if (!section.Visible) return;
            section.OnBeforePrint();
            foreach (var control in section.Controls)
            {
                if (!control.Visible) continue;
                if (control is TextControl text && !string.IsNullOrEmpty(text.Text)) Document.Lines.Add(text.Text);
                if (control is SubReport sub && sub.Report != null)
                {
                    sub.Report.Run();
                    Document.Lines.AddRange(sub.Report.Document.Lines);
                }
            }
            section.OnAfterPrint();
        }
    }

    public class SectionCollection : List<Section>
    {
        public Section this[string name] => Find(s => s.Name == name);
    }

    public class Field
    {
        public Field(string name) { Name = name; }
        public string Name { get; }
        public object Value { get; set; }
    }

    // A report may set its calculated fields in ReportStart, before its DataInitialize adds them: a name not held gives
    // a new field of that name, and adding a name held gives the field held.
    public class FieldCollection : List<Field>
    {
        public Field Add(string name)
        {
            var field = Held(name);
            if (field == null) Add(field = new Field(name));
            return field;
        }

        public Field this[string name] => Add(name);

        public bool Contains(string name) => Held(name) != null;

        private Field Held(string name) => Find(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase));
    }

    public class StyleSheet : List<DDCssLib.StyleSheetRule> { }

    public class Margins
    {
        public float Top { get; set; }
        public float Left { get; set; }
        public float Right { get; set; }
        public float Bottom { get; set; }
    }

    public class PageSettings
    {
        public Margins Margins { get; } = new Margins();
        public PageOrientation Orientation { get; set; }
        public bool DefaultPaperSize { get; set; } = true;
        public System.Drawing.Printing.PaperKind PaperKind { get; set; }
        public float PaperHeight { get; set; }
        public float PaperWidth { get; set; }
    }
}

namespace GrapeCity.ActiveReports.Document
{
    public class Printer
    {
        public string PrinterName { get; set; }
    }

    public class SectionDocument
    {
        public Printer Printer { get; } = new Printer();
        // The text the report's last run printed, one a line.
        internal List<string> Lines { get; } = new List<string>();
    }
}

namespace GrapeCity.ActiveReports.Document.Section
{
    public enum PageOrientation { Default, Portrait, Landscape }
}

namespace DDCssLib
{
    public class StyleSheetRule
    {
        public StyleSheetRule(string styleText, string name) : this(styleText, name, null) { }

        public StyleSheetRule(string styleText, string name, string parentName)
        {
            StyleText = styleText;
            Name = name;
            ParentName = parentName;
        }

        public string StyleText { get; set; }
        public string Name { get; set; }
        public string ParentName { get; set; }
    }
}
