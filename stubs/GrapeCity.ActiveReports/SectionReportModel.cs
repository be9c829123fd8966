// Stands in for GrapeCity ActiveReports' SectionReportModel: report sections and the controls placed on them.
// Controls only hold the layout and data settings the designer files give them.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;

namespace GrapeCity.ActiveReports.SectionReportModel
{
    public enum SummaryType { None, GrandTotal, PageTotal, SubTotal, PageCount }
    public enum SummaryRunning { None, Group, All }
    public enum SummaryFunc { Sum, Avg, Count, Min, Max }
    public enum SizeModes { Clip, Stretch, Zoom }
    public enum PictureAlignment { TopLeft, TopRight, Center, BottomLeft, BottomRight }
    public enum RepeatStyle { None, OnPage, OnColumn, OnPageIncludeNoDetail, All }
    public enum GroupKeepTogether { None, FirstDetail, All }
    public enum LineStyle { Solid, Dash, Dot, DashDot, DashDotDot, Transparent }

    public abstract class ARControl : Component, ISupportInitialize
    {
        public string Name { get; set; }
        public float Left { get; set; }
        public float Top { get; set; }
        public float Width { get; set; }
        public float Height { get; set; }
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public string DataField { get; set; }
        public string HyperLink { get; set; }

        public PointF Location
        {
            get => new PointF(Left, Top);
            set { Left = value.X; Top = value.Y; }
        }

        public SizeF Size
        {
            get => new SizeF(Width, Height);
            set { Width = value.Width; Height = value.Height; }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public abstract class TextControl : ARControl
    {
        public string Text { get; set; }
        public string Style { get; set; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
        public Font Font { get; set; }
        public object Value { get; set; }
        public bool RightToLeft { get; set; }
    }

    public class Label : TextControl { }

    public class TextBox : TextControl
    {
        public string OutputFormat { get; set; }
        public SummaryType SummaryType { get; set; }
        public SummaryRunning SummaryRunning { get; set; }
        public SummaryFunc SummaryFunc { get; set; }
        public string SummaryGroup { get; set; }
        public bool CountNullValues { get; set; }
        public string DistinctField { get; set; }
        public System.Globalization.CultureInfo CurrencyCulture { get; set; }
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        // The sub-total the report's run has summed so far.
        internal double Sum;
    }

    public class Line : ARControl
    {
        public float X1 { get; set; }
        public float X2 { get; set; }
        public float Y1 { get; set; }
        public float Y2 { get; set; }
        public float LineWeight { get; set; } = 1f;
        public Color LineColor { get; set; }
        public LineStyle LineStyle { get; set; }
        public bool AnchorBottom { get; set; }
    }

    public class Picture : ARControl
    {
        public Image Image { get; set; }
        public object ImageData { get; set; }
        public Color LineColor { get; set; }
        public float LineWeight { get; set; }
        public PictureAlignment PictureAlignment { get; set; }
        public SizeModes SizeMode { get; set; }
    }

    public class SubReport : ARControl
    {
        public SectionReport Report { get; set; }
        public string ReportName { get; set; }
        public bool CloseBorder { get; set; }
    }

    public class RichTextBox : ARControl
    {
        public string RTF { get; set; }
        public string Text { get; set; }
        public Font Font { get; set; }
        public bool AutoReplaceFields { get; set; }
    }

    public class ControlCollection : List<ARControl>
    {
        public ARControl this[string name] => Find(c => c.Name == name);
    }

    public abstract class Section : Component
    {
        public event EventHandler Format;
        public event EventHandler BeforePrint;
        public event EventHandler AfterPrint;

        public ControlCollection Controls { get; } = new ControlCollection();
        public string Name { get; set; }
        public float Height { get; set; }
        public bool Visible { get; set; } = true;
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public Color BackColor { get; set; }

        internal void OnFormat() => Format?.Invoke(this, EventArgs.Empty);
        internal void OnBeforePrint() => BeforePrint?.Invoke(this, EventArgs.Empty);
        internal void OnAfterPrint() => AfterPrint?.Invoke(this, EventArgs.Empty);
    }

    public class Detail : Section
    {
        public bool KeepTogether { get; set; }
    }

    public class GroupHeader : Section
    {
        public string DataField { get; set; }
        public bool KeepTogether { get; set; }
        public GroupKeepTogether GroupKeepTogether { get; set; }
        public RepeatStyle RepeatStyle { get; set; }
    }

    public class GroupFooter : Section
    {
        public bool KeepTogether { get; set; }
    }

    public class PageHeader : Section { }

    public class PageFooter : Section { }
}
