// Stands in for DevExpress.XtraCharts: chart control, series, points, labels and diagrams (plain stand-in).
// Exports write a blank image or page; nothing is drawn.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraCharts.Printing
{
    public enum PrintSizeMode { None, Stretch, Zoom }
}

namespace DevExpress.XtraCharts
{
    using DevExpress.XtraCharts.Printing;

    public enum ViewType { Bar, StackedBar, FullStackedBar, SideBySideStackedBar, Point, Bubble, Line, StepLine, Spline, ScatterLine, Area, StackedArea, SplineArea, Pie, Doughnut, Funnel, Bar3D, Pie3D, Line3D }
    public enum ScaleType { Qualitative, Numerical, DateTime, Auto }
    public enum ResolveOverlappingMode { None, Default, HideOverlapped, JustifyAroundPoint, JustifyAllAroundPoint }
    public enum PaneSizeMode { UseWeight, UseSizeInPixels }

    public class SeriesLabelBase : ISupportInitialize
    {
        public string TextPattern { get; set; }
        public ResolveOverlappingMode ResolveOverlappingMode { get; set; }
        public DefaultBoolean LineVisibility { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class SideBySideBarSeriesLabel : SeriesLabelBase { }

    public class SeriesPoint
    {
        public SeriesPoint() { }
        public SeriesPoint(object argument, params object[] values) { Argument = argument; Values = values; }
        public object Argument { get; set; }
        public object[] Values { get; set; }
    }

    public class SeriesPointCollection : List<SeriesPoint> { }

    public class Series : ISupportInitialize
    {
        public Series() { }
        public Series(string name, ViewType viewType) { Name = name; ViewType = viewType; }
        public string Name { get; set; }
        public ViewType ViewType { get; set; }
        public SeriesLabelBase Label { get; set; } = new SideBySideBarSeriesLabel();
        public DefaultBoolean LabelsVisibility { get; set; }
        public string LegendTextPattern { get; set; }
        public bool ShowInLegend { get; set; } = true;
        public ScaleType ArgumentScaleType { get; set; }
        public ScaleType ValueScaleType { get; set; }
        public string ArgumentDataMember { get; set; }
        public List<string> ValueDataMembers { get; } = new List<string>();
        public object DataSource { get; set; }
        public SeriesPointCollection Points { get; } = new SeriesPointCollection();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class SeriesCollection : List<Series> { }

    public class SeriesTemplate
    {
        public SeriesLabelBase Label { get; set; }
    }

    public class Diagram : ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class AxisRange
    {
        public bool Auto { get; set; } = true;
        public bool AutoSideMargins { get; set; } = true;
    }

    public class AxisLabel
    {
        public int Angle { get; set; }
    }

    public class Axis
    {
        public AxisRange VisualRange { get; } = new AxisRange();
        public AxisRange WholeRange { get; } = new AxisRange();
        public AxisLabel Label { get; } = new AxisLabel();
        public string VisibleInPanesSerializable { get; set; }
    }

    public class ScrollingOptions
    {
        public bool UseKeyboard { get; set; }
        public bool UseMouse { get; set; }
        public bool UseScrollBars { get; set; }
    }

    public class XYDiagram : Diagram
    {
        public Axis AxisX { get; } = new Axis();
        public Axis AxisY { get; } = new Axis();
        public bool EnableAxisXScrolling { get; set; }
        public bool EnableAxisYScrolling { get; set; }
        public bool EnableAxisXZooming { get; set; }
        public bool EnableAxisYZooming { get; set; }
        public ScrollingOptions ScrollingOptions { get; } = new ScrollingOptions();
    }

    public class SimpleDiagram3D : Diagram { }

    public class ChartOptionsPrint
    {
        public PrintSizeMode SizeMode { get; set; }
    }

    public class ChartTitle
    {
        public string Text { get; set; }
        public Font Font { get; set; }
    }

    public class ChartTitleCollection : List<ChartTitle> { }

    public class ChartControl : Control, ISupportInitialize
    {
        public ChartTitleCollection Titles { get; } = new ChartTitleCollection();
        public Diagram Diagram { get; set; } = new XYDiagram();
        public SeriesCollection Series { get; } = new SeriesCollection();
        public SeriesTemplate SeriesTemplate { get; } = new SeriesTemplate();
        public string PaletteName { get; set; }
        public ChartOptionsPrint OptionsPrint { get; } = new ChartOptionsPrint();

        public Series[] SeriesSerializable
        {
            get => Series.ToArray();
            set { Series.Clear(); if (value != null) Series.AddRange(value); }
        }

        public void BeginInit() { }
        public void EndInit() { }

        private Bitmap Blank()
        {
            var bmp = new Bitmap(Math.Max(Width, 1), Math.Max(Height, 1));
            using (var graphics = Graphics.FromImage(bmp)) graphics.Clear(Color.White);
            return bmp;
        }

        public void ExportToImage(string filePath, ImageFormat format) { using (var image = Blank()) image.Save(filePath, format); }
        public void ExportToImage(Stream stream, ImageFormat format) { using (var image = Blank()) image.Save(stream, format); }
        public void ExportToPdf(string filePath) => StandIns.PlainPdf.Write(filePath);
        public void ExportToHtml(string filePath) => File.WriteAllText(filePath, "<html><body></body></html>");
        public void ExportToXls(string filePath) => File.WriteAllBytes(filePath, new byte[0]);
        public void ExportToXlsx(string filePath) => File.WriteAllBytes(filePath, new byte[0]);
    }
}

namespace DevExpress.XtraCharts.Wizard
{
    public enum DataPageTab { SeriesBinding, Binding, RowColumn, Points, Series }

    public class WizardDataPage
    {
        public List<DataPageTab> HiddenPageTabs { get; } = new List<DataPageTab>();
    }

    public class ChartWizard
    {
        public ChartWizard(ChartControl chart) { Chart = chart; }
        public ChartControl Chart { get; }
        public WizardDataPage DataPage { get; } = new WizardDataPage();
        public Size Size { get; set; }
        public DialogResult ShowDialog() => DialogResult.Cancel;
    }
}
