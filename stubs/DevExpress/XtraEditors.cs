// Stands in for DevExpress.XtraEditors: editor controls and the repository items grids use as cell editors.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public enum FilterEditorViewMode { Visual, Text, VisualAndText, TextAndVisual }

    public class PanelControl : Panel { }

    public class ProgressBarControl : ProgressBar
    {
        public Repository.RepositoryItemProgressBar Properties { get; } = new Repository.RepositoryItemProgressBar();

        // The position, kept within the Minimum and Maximum of Properties.
        public object EditValue
        {
            get => Value;
            set
            {
                Minimum = Properties.Minimum;
                Maximum = Properties.Maximum;
                Value = Math.Max(Minimum, Math.Min(Maximum, Convert.ToInt32(value ?? 0)));
            }
        }
    }

    // Holds the text it is given; drawing a bar code is left to the caller's own code.
    public class BarCodeControl : Control
    {
        public DevExpress.XtraPrinting.BarCode.BarCodeGeneratorBase Symbology { get; set; }
        public bool ShowText { get; set; } = true;
        public bool AutoModule { get; set; }
        public Controls.BorderStyles BorderStyle { get; set; }

        public Image ExportToImage(System.Drawing.Imaging.ImageFormat format, int dpi)
        {
            var bmp = (Bitmap)ExportToImage();
            bmp.SetResolution(dpi, dpi);
            return bmp;
        }

        public Image ExportToImage()
        {
            var bmp = new Bitmap(Math.Max(Width, 1), Math.Max(Height, 1));
            using (var graphics = Graphics.FromImage(bmp)) graphics.Clear(Color.White);
            return bmp;
        }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum ButtonPredefines { Glyph, Close, Right, Left, Up, Down, Ellipsis, Combo, OK, Plus, Minus, Redo, Undo, Delete, Search, Clear, Separator, DropDown }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
    public enum ProgressViewStyle { Solid, Broken }

    public class EditorButtonImageOptions
    {
        public Image Image { get; set; }
    }

    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft,
            EditorButtonImageOptions imageOptions, DevExpress.Utils.KeyShortcut shortcut, string toolTip)
        {
            Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft;
            if (imageOptions != null) ImageOptions.Image = imageOptions.Image;
            Shortcut = shortcut; ToolTip = toolTip;
        }
        public int Width { get; set; } = -1;
        public bool Enabled { get; set; } = true;
        public bool IsLeft { get; set; }
        public DevExpress.Utils.KeyShortcut Shortcut { get; set; }
        public string ToolTip { get; set; }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        public EditorButtonImageOptions ImageOptions { get; } = new EditorButtonImageOptions();
    }

    public class EditorButtonCollection : List<EditorButton> { }
}

namespace DevExpress.XtraEditors.Repository
{
    using DevExpress.XtraEditors.Controls;

    public class RepositoryItem : Component
    {
        public event EventHandler Click;
        public event EventHandler EditValueChanged;

        public string Name { get; set; }
        public bool AutoHeight { get; set; } = true;
        public bool ReadOnly { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public BorderStyles BorderStyle { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();

        protected void OnClick(EventArgs e) => Click?.Invoke(this, e);
        protected void OnEditValueChanged(EventArgs e) => EditValueChanged?.Invoke(this, e);
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
    }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public BorderStyles ButtonsStyle { get; set; }
        public Image ContextImage { get; set; }
        public TextEditStyles TextEditStyle { get; set; }
    }

    public class RepositoryItemPopupBase : RepositoryItemButtonEdit { }

    public class RepositoryItemComboBox : RepositoryItemPopupBase
    {
        public ComboBox.ObjectCollection Items => combo.Items;
        private readonly ComboBox combo = new ComboBox();
    }

    public class RepositoryItemPopupContainerEdit : RepositoryItemPopupBase { }

    public class RepositoryItemFontEdit : RepositoryItemPopupBase { }

    public class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        public RepositoryItemDateEdit CalendarTimeProperties => calendar ?? (calendar = new RepositoryItemDateEdit(true));
        private RepositoryItemDateEdit calendar;
        public RepositoryItemDateEdit() { }
        private RepositoryItemDateEdit(bool inner) { }
    }

    public class RepositoryItemMemoEdit : RepositoryItemTextEdit { }

    public class RepositoryItemHyperLinkEdit : RepositoryItemButtonEdit
    {
        public string Caption { get; set; }
        public EditorButtonImageOptions ContextImageOptions { get; } = new EditorButtonImageOptions();
    }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        public string Caption { get; set; }
        public HorzAlignment GlyphAlignment { get; set; }
    }

    public class RepositoryItemProgressBar : RepositoryItem
    {
        public ProgressViewStyle ProgressViewStyle { get; set; }
        public bool ShowTitle { get; set; }
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 100;
        public int Step { get; set; } = 10;
    }

    public class RepositoryItemCollection : List<RepositoryItem> { }
}
