// Stands in for GrapeCity ActiveReports: SectionReport, its page settings, fields, style sheet and document.
// A plain stand-in: Run lays out nothing; the document it leaves holds no pages.
using System;
using System.Collections.Generic;
using System.ComponentModel;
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

        public void Run(bool syncDocument)
        {
            ReportStart?.Invoke(this, EventArgs.Empty);
            DataInitialize?.Invoke(this, EventArgs.Empty);
            ReportEnd?.Invoke(this, EventArgs.Empty);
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

    public class FieldCollection : List<Field>
    {
        public Field Add(string name)
        {
            var f = new Field(name);
            Add(f);
            return f;
        }

        public Field this[string name] => Find(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase));

        public bool Contains(string name) => this[name] != null;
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
