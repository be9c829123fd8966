// Stands in for DevExpress.XtraReports (XtraReport, bands, XR controls, bindings, parameters).
// A plain stand-in: controls hold the settings the designer files give them; nothing is laid out.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using DevExpress.Utils;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrinting.BarCode;

namespace DevExpress.XtraReports.Parameters
{
    public class Parameter : Component
    {
        public string Name { get; set; }
        public string Description { get; set; }
        public Type Type { get; set; } = typeof(string);
        public object Value { get; set; }
        public string ValueInfo { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class ParameterCollection : List<Parameter>
    {
        public Parameter this[string name] => Find(p => p.Name == name);
    }
}

namespace DevExpress.XtraReports.UI
{
    using DevExpress.XtraReports.Parameters;

    public enum SummaryRunning { None, Group, Page, Report }
    public enum SummaryFunc { Sum, Avg, Count, Min, Max, RecordNumber }
    public enum XRColumnSortOrder { None, Ascending, Descending }
    public enum PageBreak { None, BeforeBand, AfterBand, BeforeBandExceptFirstEntry, AfterBandExceptLastEntry }
    public enum MultiColumnMode { None, UseColumnCount, UseColumnWidth }
    public enum HorizontalAnchorStyles { None, Left, Right, Both }
    public enum VerticalAnchorStyles { None, Top, Bottom, Both }
    public enum PageInfo { None, Number, NumberOfTotal, DateTime, UserName, Total }
    public enum FieldType { None, String, DateTime, TimeSpan, Byte, Int16, Int32, Float, Double, Decimal, Boolean, Guid }

    public class StyleFlagsPriority
    {
        public bool UseFont { get; set; } = true;
        public bool UseBorders { get; set; } = true;
        public bool UseBorderColor { get; set; } = true;
        public bool UseBorderWidth { get; set; } = true;
        public bool UseTextAlignment { get; set; } = true;
        public bool UsePadding { get; set; } = true;
        public bool UseForeColor { get; set; } = true;
        public bool UseBackColor { get; set; } = true;
    }

    public class XRBinding
    {
        public XRBinding(string propertyName, object dataSource, string dataMember) : this(propertyName, dataSource, dataMember, null) { }

        public XRBinding(string propertyName, object dataSource, string dataMember, string formatString)
        {
            PropertyName = propertyName;
            DataSource = dataSource;
            DataMember = dataMember;
            FormatString = formatString;
        }

        public XRBinding(string propertyName, object dataSource, string dataMember, bool formattingEnabled,
            DataSourceUpdateMode updateMode, object nullValue, string formatString) : this(propertyName, dataSource, dataMember, formatString) { }

        public string PropertyName { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public string FormatString { get; set; }
    }

    public enum DataSourceUpdateMode { OnValidation, OnPropertyChanged, Never }

    public class XRBindingCollection : List<XRBinding>
    {
        public void Add(string propertyName, object dataSource, string dataMember) => Add(new XRBinding(propertyName, dataSource, dataMember));
        public XRBinding this[string propertyName] => Find(b => b.PropertyName == propertyName);
    }

    public class XRControlCollection : List<XRControl>
    {
        private readonly XRControl owner;
        internal XRControlCollection(XRControl owner) { this.owner = owner; }

        public new void Add(XRControl control) { control.Parent = owner; base.Add(control); }

        public new void AddRange(IEnumerable<XRControl> controls)
        {
            foreach (var c in controls) Add(c);
        }

        public XRControl this[string name] => Find(c => c.Name == name);

        public void SetChildIndex(XRControl control, int index)
        {
            if (Remove(control)) Insert(Math.Min(Math.Max(index, 0), Count), control);
        }
    }

    public class XRControl : Component
    {
        public XRControl() { Controls = new XRControlCollection(this); }

        public event PrintEventHandler BeforePrint;
        public event EventHandler AfterPrint;

        public string Name { get; set; }
        public string Text { get; set; }
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public float LeftF { get; set; }
        public float TopF { get; set; }
        public float WidthF { get; set; }
        public float HeightF { get; set; }

        public PointFloat LocationFloat
        {
            get => new PointFloat(LeftF, TopF);
            set { LeftF = value.X; TopF = value.Y; }
        }

        public SizeF SizeF
        {
            get => new SizeF(WidthF, HeightF);
            set { WidthF = value.Width; HeightF = value.Height; }
        }

        public Font Font { get; set; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
        public Color BorderColor { get; set; }
        public float BorderWidth { get; set; }
        public BorderSide Borders { get; set; }
        public PaddingInfo Padding { get; set; }
        public PaddingInfo SnapLineMargin { get; set; }
        public PaddingInfo SnapLinePadding { get; set; }
        public TextAlignment TextAlignment { get; set; }
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool WordWrap { get; set; } = true;
        public bool Multiline { get; set; }
        public bool KeepTogether { get; set; }
        public HorizontalAnchorStyles AnchorHorizontal { get; set; }
        public VerticalAnchorStyles AnchorVertical { get; set; }
        public StyleFlagsPriority StylePriority { get; } = new StyleFlagsPriority();
        public XRBindingCollection DataBindings { get; } = new XRBindingCollection();
        public XRControlCollection Controls { get; }
        public XRControl Parent { get; internal set; }

        public void SendToBack()
        {
            if (Parent == null) return;
            Parent.Controls.Remove(this);
            Parent.Controls.Insert(0, this);
        }

        public void BringToFront()
        {
            if (Parent == null) return;
            Parent.Controls.Remove(this);
            Parent.Controls.Add(this);
        }

        protected virtual void OnBeforePrint(PrintEventArgs e) => BeforePrint?.Invoke(this, e);
        protected virtual void OnAfterPrint(EventArgs e) => AfterPrint?.Invoke(this, e);
    }

    public class TextFormatEventArgs : EventArgs
    {
        public TextFormatEventArgs(string text, object value) { Text = text; Value = value; }
        public string Text { get; set; }
        public object Value { get; set; }
    }

    public delegate void TextFormatEventHandler(object sender, TextFormatEventArgs e);

    public class XRSummary
    {
        public SummaryRunning Running { get; set; }
        public SummaryFunc Func { get; set; }
        public string FormatString { get; set; }
        public bool IgnoreNullValues { get; set; }
    }

    public class XRLabel : XRControl
    {
        public event TextFormatEventHandler SummaryCalculated;

        public string NullValueText { get; set; }
        public XRSummary Summary { get; set; }
        public string TextFormatString { get; set; }
    }

    public class XRTableCell : XRLabel
    {
        public double Weight { get; set; } = 1d;
    }

    public class XRTableCellCollection : List<XRTableCell> { }

    public class XRTableRow : XRControl
    {
        public double Weight { get; set; } = 1d;
        public XRTableCellCollection Cells { get; } = new XRTableCellCollection();
        public XRTable Table { get; internal set; }
    }

    public class XRTableRowCollection : List<XRTableRow>
    {
        private readonly XRTable table;
        internal XRTableRowCollection(XRTable table) { this.table = table; }

        public new void Add(XRTableRow row) { row.Table = table; base.Add(row); }

        public new void AddRange(IEnumerable<XRTableRow> rows)
        {
            foreach (var r in rows) Add(r);
        }
    }

    public class XRTable : XRControl, ISupportInitialize
    {
        public XRTable() { Rows = new XRTableRowCollection(this); }
        public XRTableRowCollection Rows { get; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class XRLine : XRControl
    {
        public int LineWidth { get; set; } = 1;
        public System.Drawing.Drawing2D.DashStyle LineStyle { get; set; }
    }

    public class XRPanel : XRControl { }

    public class XRPageBreak : XRControl { }

    public class XRPageInfo : XRLabel
    {
        public string Format { get; set; }
        public PageInfo PageInfo { get; set; } = PageInfo.Number;
    }

    public class XRPictureBox : XRControl
    {
        public Image Image { get; set; }
        public string ImageUrl { get; set; }
        public ImageSizeMode Sizing { get; set; }
        public ImageAlignment ImageAlignment { get; set; }
    }

    public class XRBarCode : XRLabel
    {
        public BarCodeGeneratorBase Symbology { get; set; }
        public bool ShowText { get; set; } = true;
        public bool AutoModule { get; set; }
        public float Module { get; set; } = 2f;
        public TextAlignment Alignment { get; set; }
    }

    public class ParameterBinding
    {
        public ParameterBinding(string parameterName, object dataSource, string dataMember)
        {
            ParameterName = parameterName;
            DataSource = dataSource;
            DataMember = dataMember;
        }

        public ParameterBinding(string parameterName, Parameter parameter, string dataMember) : this(parameterName, (object)parameter, dataMember) { }

        public string ParameterName { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
    }

    public class ParameterBindingCollection : List<ParameterBinding> { }

    public class XRSubreport : XRControl
    {
        public XtraReport ReportSource { get; set; }
        public string ReportSourceUrl { get; set; }
        public ParameterBindingCollection ParameterBindings { get; } = new ParameterBindingCollection();
    }

    public class GroupField
    {
        public GroupField() { }
        public GroupField(string fieldName) : this(fieldName, XRColumnSortOrder.Ascending) { }
        public GroupField(string fieldName, XRColumnSortOrder sortOrder) { FieldName = fieldName; SortOrder = sortOrder; }
        public string FieldName { get; set; }
        public XRColumnSortOrder SortOrder { get; set; }
    }

    public class GroupFieldCollection : List<GroupField> { }

    public class CalculatedField : Component
    {
        public CalculatedField() { }
        public CalculatedField(string dataMember, string name) { DataMember = dataMember; Name = name; }
        public string Name { get; set; }
        public string DisplayName { get; set; }
        public string DataMember { get; set; }
        public object DataSource { get; set; }
        public string Expression { get; set; }
        public FieldType FieldType { get; set; }
    }

    public class CalculatedFieldCollection : List<CalculatedField> { }

    public class Formatting
    {
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
        public bool? Visible { get; set; }
    }

    public class FormattingRule : Component
    {
        public string Name { get; set; }
        public string Condition { get; set; }
        public string DataMember { get; set; }
        public object DataSource { get; set; }
        public Formatting Formatting { get; } = new Formatting();
    }

    public class FormattingRuleCollection : List<FormattingRule> { }

    public class MultiColumn
    {
        public MultiColumnMode Mode { get; set; }
        public int ColumnCount { get; set; }
        public float ColumnWidth { get; set; }
    }

    public class Band : XRControl
    {
        public bool Expanded { get; set; } = true;
        public PageBreak PageBreak { get; set; }
    }

    public class BandCollection : List<Band>
    {
        public Band this[string name] => Find(b => b.Name == name);
    }

    public class DetailBand : Band
    {
        public MultiColumn MultiColumn { get; } = new MultiColumn();
        public GroupFieldCollection SortFields { get; } = new GroupFieldCollection();
    }

    public class GroupHeaderBand : Band
    {
        public GroupFieldCollection GroupFields { get; } = new GroupFieldCollection();
        public int Level { get; set; }
    }

    public class GroupFooterBand : Band
    {
        public int Level { get; set; }
        public bool PrintAtBottom { get; set; }
    }

    public class ReportHeaderBand : Band { }

    public class ReportFooterBand : Band
    {
        public bool PrintAtBottom { get; set; }
    }

    public class PageHeaderBand : Band { }

    public class PageFooterBand : Band { }

    public class TopMarginBand : Band { }

    public class BottomMarginBand : Band { }

    public class XtraReportBase : Band
    {
        public BandCollection Bands { get; } = new BandCollection();
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public object DataAdapter { get; set; }
        public string FilterString { get; set; }
        public int RowCount { get; set; }
    }

    public class DetailReportBand : XtraReportBase
    {
        public int Level { get; set; }
    }

    public class XRWatermark
    {
        public string Text { get; set; }
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
        public DevExpress.XtraPrinting.Drawing.DirectionMode TextDirection { get; set; }
        public string PageRange { get; set; }
        public bool ShowBehind { get; set; } = true;
        public int TextTransparency { get; set; }
    }

    public class XtraReport : XtraReportBase, ISupportInitialize
    {
        public XRWatermark Watermark { get; } = new XRWatermark();
        public ParameterCollection Parameters { get; } = new ParameterCollection();
        public CalculatedFieldCollection CalculatedFields { get; } = new CalculatedFieldCollection();
        public FormattingRuleCollection FormattingRuleSheet { get; } = new FormattingRuleCollection();
        public FormattingRuleCollection FormattingRules { get; } = new FormattingRuleCollection();
        public List<IComponent> ComponentStorage { get; } = new List<IComponent>();
        public ExportOptions ExportOptions { get; } = new ExportOptions();
        public Margins Margins { get; set; } = new Margins(100, 100, 100, 100);
        public PaperKind PaperKind { get; set; } = PaperKind.Letter;
        public int PageHeight { get; set; } = 1100;
        public int PageWidth { get; set; } = 850;
        public bool Landscape { get; set; }
        public string Version { get; set; }
        public XtraReport MasterReport { get; set; }
        public string DisplayName { get; set; }

        // Nothing is laid out here, so no row is ever being printed.
        public object GetCurrentRow() => null;

        public void BeginInit() { }
        public void EndInit() { }

        public void CreateDocument() { }

        // The page holds the text of the report's controls, one a line (as the designer or the report's
        // code set it: no field is bound).
        public void ExportToPdf(Stream stream) => StandIns.PlainPdf.Write(stream, Texts(Bands));

        public void ExportToPdf(string path)
        {
            using (var fs = File.Create(path)) ExportToPdf(fs);
        }

        private static IEnumerable<string> Texts(IEnumerable<XRControl> controls)
        {
            foreach (var control in controls)
            {
                if (!string.IsNullOrEmpty(control.Text)) yield return control.Text;
                foreach (var text in Texts(control.Controls)) yield return text;
                if (control is XtraReportBase detail)
                    foreach (var text in Texts(detail.Bands)) yield return text;
            }
        }
    }
}
