// Stands in for DevExpress.XtraRichEdit: the rich edit control, built on the WinForms RichTextBox,
// and the toolbar controller. Text, RTF and file load/save go through the RichTextBox; PDF export writes a blank page.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraBars;

namespace DevExpress.XtraRichEdit
{
    public enum DocumentFormat { Undefined, PlainText, Rtf, Html, OpenXml, Mht, WordML, OpenDocument, Doc, ePub }
    public enum RichEditRulerVisibility { Auto, Visible, Hidden }

    public class RulerOptions
    {
        public RichEditRulerVisibility Visibility { get; set; }
    }

    public class RichEditControlOptions
    {
        public RulerOptions HorizontalRuler { get; } = new RulerOptions();
        public RulerOptions VerticalRuler { get; } = new RulerOptions();
    }

    public class RichEditControl : RichTextBox
    {
        public event EventHandler ContentChanged;

        public RichEditControl()
        {
            TextChanged += (s, e) => ContentChanged?.Invoke(this, e);
        }

        private DevExpress.XtraRichEdit.API.Native.Document document;
        public DevExpress.XtraRichEdit.API.Native.Document Document => document ?? (document = new DevExpress.XtraRichEdit.API.Native.Document(this));

        public RichEditControlOptions Options { get; } = new RichEditControlOptions();
        public object MenuManager { get; set; }

        public string RtfText
        {
            get => Rtf;
            set => Rtf = value;
        }

        public string HtmlText
        {
            get => Text;
            set => Text = value;
        }

        // The format follows the file's extension.
        public void LoadDocument(string fileName)
        {
            string ext = Path.GetExtension(fileName).ToLowerInvariant();
            LoadDocument(fileName, ext == ".rtf" ? DocumentFormat.Rtf : ext == ".docx" ? DocumentFormat.OpenXml : ext == ".doc" ? DocumentFormat.Doc : DocumentFormat.PlainText);
        }

        // Painting is not held back.
        public void BeginUpdate() { }
        public void EndUpdate() { }

        public void LoadDocument(string fileName, DocumentFormat format)
        {
            if (format == DocumentFormat.Rtf) LoadFile(fileName, RichTextBoxStreamType.RichText);
            else Text = File.ReadAllText(fileName);
        }

        public void LoadDocument(Stream stream, DocumentFormat format)
        {
            if (format == DocumentFormat.Rtf) LoadFile(stream, RichTextBoxStreamType.RichText);
            else using (var reader = new StreamReader(stream)) Text = reader.ReadToEnd();
        }

        public void SaveDocument(string fileName, DocumentFormat format)
        {
            if (format == DocumentFormat.Rtf) SaveFile(fileName, RichTextBoxStreamType.RichText);
            else File.WriteAllText(fileName, Text);
        }

        public void SaveDocument(Stream stream, DocumentFormat format)
        {
            if (format == DocumentFormat.Rtf) SaveFile(stream, RichTextBoxStreamType.RichText);
            else { var bytes = System.Text.Encoding.UTF8.GetBytes(Text); stream.Write(bytes, 0, bytes.Length); }
        }

        public void ExportToPdf(string fileName) => StandIns.PlainPdf.Write(fileName);
        public void ExportToPdf(Stream stream) => StandIns.PlainPdf.Write(stream);

        public void ShowPrintDialog() { }
    }
}

namespace DevExpress.XtraRichEdit.UI
{
    public class RichEditBar : Bar
    {
        public RichEditControl Control { get; set; }
    }

    public class RichEditBarController : Component, ISupportInitialize
    {
        public RichEditControl Control { get; set; }
        public List<BarItem> BarItems { get; } = new List<BarItem>();
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraRichEdit.Design
{
    public class RepositoryItemRichEditFontSizeEdit : DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    {
        public RichEditControl Control { get; set; }
    }

    public class RepositoryItemRichEditStyleEdit : DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    {
        public RichEditControl Control { get; set; }
    }
}

namespace DevExpress.XtraRichEdit.Forms.Design
{
    public class RepositoryItemBorderLineStyle : DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    {
        public RichEditControl Control { get; set; }
    }

    public class RepositoryItemBorderLineWeight : DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    {
        public RichEditControl Control { get; set; }
    }
}
