// Stands in for DevExpress.XtraGrid.Views.Layout: the card (layout) view, its fields, cards, options and events.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Layout.Events;
using DevExpress.XtraLayout;

namespace DevExpress.XtraGrid.Views.Layout
{
    public enum LayoutViewMode { SingleRecord, Row, Column, MultiRow, MultiColumn, Carousel }
    public enum CardsAlignment { Near, Center, Far }
    public enum FieldTextAlignMode { AlignGlobal, AlignInGroups, AutoSize, CustomSize }
    public enum SortFilterButtonShowMode { Default, Nowhere, SortButton, FilterButton, SortAndFilterButtons }

    public class OptionsField
    {
        public SortFilterButtonShowMode SortFilterButtonShowMode { get; set; }
    }

    public class LayoutViewField : BaseLayoutItem
    {
        public int EditorPreferredWidth { get; set; }
        public ContentAlignment ImageAlignment { get; set; }
        public int ImageToTextDistance { get; set; }
        public bool TrimClientAreaToControl { get; set; } = true;
        public bool ContentVisible { get; set; } = true;
    }

    public class LayoutViewCard : LayoutControlGroup { }

    public class LayoutViewAppearances
    {
        public AppearanceObject Card { get; } = new AppearanceObject();
        public AppearanceObject CardCaption { get; } = new AppearanceObject();
        public AppearanceObject FieldCaption { get; } = new AppearanceObject();
        public AppearanceObject FieldEditingValue { get; } = new AppearanceObject();
        public AppearanceObject FieldValue { get; } = new AppearanceObject();
        public AppearanceObject FilterCloseButton { get; } = new AppearanceObject();
        public AppearanceObject FilterPanel { get; } = new AppearanceObject();
        public AppearanceObject FocusedCardCaption { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject HideSelectionCardCaption { get; } = new AppearanceObject();
        public AppearanceObject SelectedCardCaption { get; } = new AppearanceObject();
        public AppearanceObject SelectionFrame { get; } = new AppearanceObject();
        public AppearanceObject SeparatorLine { get; } = new AppearanceObject();
        public AppearanceObject ViewBackground { get; } = new AppearanceObject();
        public AppearanceObject ViewCaption { get; } = new AppearanceObject();

        public void Reset()
        {
            foreach (var appearance in new[] { Card, CardCaption, FieldCaption, FieldEditingValue, FieldValue, FilterCloseButton, FilterPanel,
                FocusedCardCaption, HeaderPanel, HideSelectionCardCaption, SelectedCardCaption, SelectionFrame, SeparatorLine, ViewBackground, ViewCaption })
                appearance.Reset();
        }
    }

    public class LayoutViewOptionsBehavior
    {
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
        public ScrollVisibility ScrollVisibility { get; set; }
    }

    public class LayoutViewOptionsCustomization
    {
        public bool AllowSort { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
    }

    public class LayoutViewOptionsFilter
    {
        public ColumnFilterPopupMode ColumnFilterPopupMode { get; set; }
        public DevExpress.XtraEditors.FilterEditorViewMode DefaultFilterEditorView { get; set; }
        public bool ShowAllTableValuesInFilterPopup { get; set; }
        public bool UseNewCustomFilterDialog { get; set; }
    }

    public class LayoutViewOptionsFind
    {
        public bool AllowFindPanel { get; set; } = true;
        public bool AlwaysVisible { get; set; }
        public bool ClearFindOnClose { get; set; } = true;
        public int FindDelay { get; set; } = 1000;
        public bool HighlightFindResults { get; set; } = true;
        public bool ShowClearButton { get; set; } = true;
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowFindButton { get; set; } = true;
    }

    public class LayoutViewOptionsItemText
    {
        public FieldTextAlignMode AlignMode { get; set; }
        public int TextToControlDistance { get; set; }
    }

    public class LayoutViewOptionsLayoutColumns
    {
        public bool AddNewColumns { get; set; } = true;
        public bool RemoveOldColumns { get; set; } = true;
    }

    public class LayoutViewOptionsLayout
    {
        public LayoutViewOptionsLayoutColumns Columns { get; } = new LayoutViewOptionsLayoutColumns();
    }

    public class LayoutViewOptionsSingleRecordMode
    {
        public CardsAlignment CardAlignment { get; set; }
    }

    public class LayoutViewOptionsMultiRecordMode
    {
        public bool StretchCardToViewHeight { get; set; }
        public bool StretchCardToViewWidth { get; set; }
    }

    public enum ShowFilterPanelMode { Default, ShowAlways, Never }

    public class LayoutViewOptionsView
    {
        public CardsAlignment ContentAlignment { get; set; }
        public int DefaultColumnCount { get; set; }
        public int PartialCardWrapThreshold { get; set; }
        public ShowButtonModeEnum ShowButtonMode { get; set; }
        public bool ShowCardCaption { get; set; } = true;
        public bool ShowCardExpandButton { get; set; } = true;
        public bool ShowCardLines { get; set; } = true;
        public bool ShowFieldHints { get; set; } = true;
        public bool ShowHeaderPanel { get; set; } = true;
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public LayoutViewMode ViewMode { get; set; }
    }

    public class LayoutViewAppearancePrint
    {
        public AppearanceObject Card { get; } = new AppearanceObject();
    }

    public class LayoutView : ColumnView
    {
        public LayoutView() { }
        public LayoutView(GridControl grid) { GridControl = grid; }

        public event EventHandler<LayoutViewCardStyleEventArgs> CustomCardStyle;
        public event EventHandler<RowCellCustomDrawEventArgs> CustomDrawCardFieldCaption;
        public event EventHandler<RowCellCustomDrawEventArgs> CustomDrawCardFieldValue;
        public event EventHandler<CustomDrawEventArgs> CustomDrawEmptyForeground;
        public event EventHandler<LayoutViewFieldValueStyleEventArgs> CustomFieldValueStyle;
        public event EventHandler<FieldValueClickEventArgs> FieldValueClick;
        public event EventHandler<RowCellAlignmentEventArgs> RowCellDefaultAlignment;

        public LayoutViewAppearances Appearance { get; } = new LayoutViewAppearances();
        public LayoutViewAppearancePrint AppearancePrint { get; } = new LayoutViewAppearancePrint();
        public int CardHorzInterval { get; set; }
        public int CardVertInterval { get; set; }
        public Size CardMinSize { get; set; }
        public List<BaseLayoutItem> HiddenItems { get; } = new List<BaseLayoutItem>();
        public LayoutViewOptionsBehavior OptionsBehavior { get; } = new LayoutViewOptionsBehavior();
        public LayoutViewOptionsCustomization OptionsCustomization { get; } = new LayoutViewOptionsCustomization();
        public LayoutViewOptionsFilter OptionsFilter { get; } = new LayoutViewOptionsFilter();
        public LayoutViewOptionsFind OptionsFind { get; } = new LayoutViewOptionsFind();
        public LayoutViewOptionsItemText OptionsItemText { get; } = new LayoutViewOptionsItemText();
        public LayoutViewOptionsLayout OptionsLayout { get; } = new LayoutViewOptionsLayout();
        public LayoutViewOptionsSingleRecordMode OptionsSingleRecordMode { get; } = new LayoutViewOptionsSingleRecordMode();
        public LayoutViewOptionsMultiRecordMode OptionsMultiRecordMode { get; } = new LayoutViewOptionsMultiRecordMode();
        public LayoutViewOptionsView OptionsView { get; } = new LayoutViewOptionsView();
        public LayoutViewCard TemplateCard { get; set; }

        protected void OnFieldValueClick(FieldValueClickEventArgs e) => FieldValueClick?.Invoke(this, e);
        protected void OnCustomCardStyle(LayoutViewCardStyleEventArgs e) => CustomCardStyle?.Invoke(this, e);
        protected void OnCustomFieldValueStyle(LayoutViewFieldValueStyleEventArgs e) => CustomFieldValueStyle?.Invoke(this, e);
        protected void OnCustomDrawCardFieldCaption(RowCellCustomDrawEventArgs e) => CustomDrawCardFieldCaption?.Invoke(this, e);
        protected void OnCustomDrawCardFieldValue(RowCellCustomDrawEventArgs e) => CustomDrawCardFieldValue?.Invoke(this, e);
        protected void OnCustomDrawEmptyForeground(CustomDrawEventArgs e) => CustomDrawEmptyForeground?.Invoke(this, e);
        protected void OnRowCellDefaultAlignment(RowCellAlignmentEventArgs e) => RowCellDefaultAlignment?.Invoke(this, e);
    }
}

namespace DevExpress.XtraGrid.Views.Layout.Events
{
    [Flags]
    public enum GridState { Normal = 0, Selected = 1, Focused = 2 }

    public class FieldValueClickEventArgs : EventArgs
    {
        public int RowHandle { get; set; }
        public GridColumn Column { get; set; }
        public MouseButtons Button { get; set; }
        public int X { get; set; }
        public int Y { get; set; }
        public object Value { get; set; }
        public bool Handled { get; set; }
    }

    public class LayoutViewFieldValueStyleEventArgs : EventArgs
    {
        public int RowHandle { get; set; }
        public GridColumn Column { get; set; }
        public AppearanceObject Appearance { get; set; } = new AppearanceObject();
    }

    public class LayoutViewCardStyleEventArgs : EventArgs
    {
        public int RowHandle { get; set; }
        public GridState State { get; set; }
        public AppearanceObject Appearance { get; set; } = new AppearanceObject();
    }
}
