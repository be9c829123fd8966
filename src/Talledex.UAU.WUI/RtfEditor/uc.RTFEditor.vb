Imports DevExpress.Utils

Namespace RtfEditor

    Partial Public Class UcRTFEditor
        Inherits UserControl

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcRTFEditor))
            Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
            Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
            Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
            Me.RTFControl = New DevExpress.XtraRichEdit.RichEditControl()
            Me.BarManager1 = New DevExpress.XtraBars.BarManager()
            Me.ClipboardBar1 = New DevExpress.XtraRichEdit.UI.ClipboardBar()
            Me.CutItem1 = New DevExpress.XtraRichEdit.UI.CutItem()
            Me.CopyItem1 = New DevExpress.XtraRichEdit.UI.CopyItem()
            Me.PasteItem1 = New DevExpress.XtraRichEdit.UI.PasteItem()
            Me.PasteSpecialItem1 = New DevExpress.XtraRichEdit.UI.PasteSpecialItem()
            Me.InsertPictureItem1 = New DevExpress.XtraRichEdit.UI.InsertPictureItem()
            Me.FontBar1 = New DevExpress.XtraRichEdit.UI.FontBar()
            Me.ChangeFontNameItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontNameItem()
            Me.RepositoryItemFontEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
            Me.ChangeFontSizeItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontSizeItem()
            Me.RepositoryItemRichEditFontSizeEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit()
            Me.ChangeFontColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontColorItem()
            Me.ChangeFontBackColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontBackColorItem()
            Me.ToggleFontBoldItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontBoldItem()
            Me.ToggleFontItalicItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontItalicItem()
            Me.ToggleFontUnderlineItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontUnderlineItem()
            Me.ToggleFontDoubleUnderlineItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontDoubleUnderlineItem()
            Me.ToggleFontStrikeoutItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontStrikeoutItem()
            Me.ToggleFontDoubleStrikeoutItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontDoubleStrikeoutItem()
            Me.ToggleFontSuperscriptItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontSuperscriptItem()
            Me.ToggleFontSubscriptItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontSubscriptItem()
            Me.ChangeTextCaseItem1 = New DevExpress.XtraRichEdit.UI.ChangeTextCaseItem()
            Me.MakeTextUpperCaseItem1 = New DevExpress.XtraRichEdit.UI.MakeTextUpperCaseItem()
            Me.MakeTextLowerCaseItem1 = New DevExpress.XtraRichEdit.UI.MakeTextLowerCaseItem()
            Me.ToggleTextCaseItem1 = New DevExpress.XtraRichEdit.UI.ToggleTextCaseItem()
            Me.FontSizeIncreaseItem1 = New DevExpress.XtraRichEdit.UI.FontSizeIncreaseItem()
            Me.FontSizeDecreaseItem1 = New DevExpress.XtraRichEdit.UI.FontSizeDecreaseItem()
            Me.ClearFormattingItem1 = New DevExpress.XtraRichEdit.UI.ClearFormattingItem()
            Me.ShowFontFormItem1 = New DevExpress.XtraRichEdit.UI.ShowFontFormItem()
            Me.ParagraphBar1 = New DevExpress.XtraRichEdit.UI.ParagraphBar()
            Me.ToggleParagraphAlignmentLeftItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentLeftItem()
            Me.ToggleParagraphAlignmentCenterItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentCenterItem()
            Me.ToggleParagraphAlignmentRightItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentRightItem()
            Me.ToggleParagraphAlignmentJustifyItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyItem()
            Me.ChangeParagraphLineSpacingItem1 = New DevExpress.XtraRichEdit.UI.ChangeParagraphLineSpacingItem()
            Me.SetSingleParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetSingleParagraphSpacingItem()
            Me.SetSesquialteralParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetSesquialteralParagraphSpacingItem()
            Me.SetDoubleParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetDoubleParagraphSpacingItem()
            Me.ShowLineSpacingFormItem1 = New DevExpress.XtraRichEdit.UI.ShowLineSpacingFormItem()
            Me.AddSpacingBeforeParagraphItem1 = New DevExpress.XtraRichEdit.UI.AddSpacingBeforeParagraphItem()
            Me.RemoveSpacingBeforeParagraphItem1 = New DevExpress.XtraRichEdit.UI.RemoveSpacingBeforeParagraphItem()
            Me.AddSpacingAfterParagraphItem1 = New DevExpress.XtraRichEdit.UI.AddSpacingAfterParagraphItem()
            Me.RemoveSpacingAfterParagraphItem1 = New DevExpress.XtraRichEdit.UI.RemoveSpacingAfterParagraphItem()
            Me.ToggleBulletedListItem1 = New DevExpress.XtraRichEdit.UI.ToggleBulletedListItem()
            Me.ToggleNumberingListItem1 = New DevExpress.XtraRichEdit.UI.ToggleNumberingListItem()
            Me.ToggleMultiLevelListItem1 = New DevExpress.XtraRichEdit.UI.ToggleMultiLevelListItem()
            Me.DecreaseIndentItem1 = New DevExpress.XtraRichEdit.UI.DecreaseIndentItem()
            Me.IncreaseIndentItem1 = New DevExpress.XtraRichEdit.UI.IncreaseIndentItem()
            Me.ToggleShowWhitespaceItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowWhitespaceItem()
            Me.ShowParagraphFormItem1 = New DevExpress.XtraRichEdit.UI.ShowParagraphFormItem()
            Me.StylesBar1 = New DevExpress.XtraRichEdit.UI.StylesBar()
            Me.ChangeStyleItem1 = New DevExpress.XtraRichEdit.UI.ChangeStyleItem()
            Me.RepositoryItemRichEditStyleEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditStyleEdit()
            Me.EditingBar1 = New DevExpress.XtraRichEdit.UI.EditingBar()
            Me.FindItem1 = New DevExpress.XtraRichEdit.UI.FindItem()
            Me.ReplaceItem1 = New DevExpress.XtraRichEdit.UI.ReplaceItem()
            Me.PageSetupBar1 = New DevExpress.XtraRichEdit.UI.PageSetupBar()
            Me.ChangeSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPageMarginsItem()
            Me.SetNormalSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetNormalSectionPageMarginsItem()
            Me.SetNarrowSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetNarrowSectionPageMarginsItem()
            Me.SetModerateSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetModerateSectionPageMarginsItem()
            Me.SetWideSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetWideSectionPageMarginsItem()
            Me.ChangeSectionPageOrientationItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPageOrientationItem()
            Me.SetPortraitPageOrientationItem1 = New DevExpress.XtraRichEdit.UI.SetPortraitPageOrientationItem()
            Me.SetLandscapePageOrientationItem1 = New DevExpress.XtraRichEdit.UI.SetLandscapePageOrientationItem()
            Me.ChangeSectionPaperKindItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPaperKindItem()
            Me.ChangeSectionColumnsItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionColumnsItem()
            Me.SetSectionOneColumnItem1 = New DevExpress.XtraRichEdit.UI.SetSectionOneColumnItem()
            Me.SetSectionTwoColumnsItem1 = New DevExpress.XtraRichEdit.UI.SetSectionTwoColumnsItem()
            Me.SetSectionThreeColumnsItem1 = New DevExpress.XtraRichEdit.UI.SetSectionThreeColumnsItem()
            Me.ShowColumnsSetupFormItem1 = New DevExpress.XtraRichEdit.UI.ShowColumnsSetupFormItem()
            Me.InsertBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertBreakItem()
            Me.InsertPageBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertPageBreakItem()
            Me.InsertColumnBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertColumnBreakItem()
            Me.InsertSectionBreakNextPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakNextPageItem()
            Me.InsertSectionBreakEvenPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakEvenPageItem()
            Me.InsertSectionBreakOddPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakOddPageItem()
            Me.ChangeSectionLineNumberingItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionLineNumberingItem()
            Me.SetSectionLineNumberingNoneItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingNoneItem()
            Me.SetSectionLineNumberingContinuousItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingContinuousItem()
            Me.SetSectionLineNumberingRestartNewPageItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewPageItem()
            Me.SetSectionLineNumberingRestartNewSectionItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewSectionItem()
            Me.ToggleParagraphSuppressLineNumbersItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphSuppressLineNumbersItem()
            Me.ShowLineNumberingFormItem1 = New DevExpress.XtraRichEdit.UI.ShowLineNumberingFormItem()
            Me.CommonBar1 = New DevExpress.XtraRichEdit.UI.CommonBar()
            Me.FileNewItem1 = New DevExpress.XtraRichEdit.UI.FileNewItem()
            Me.FileOpenItem1 = New DevExpress.XtraRichEdit.UI.FileOpenItem()
            Me.FileSaveItem1 = New DevExpress.XtraRichEdit.UI.FileSaveItem()
            Me.FileSaveAsItem1 = New DevExpress.XtraRichEdit.UI.FileSaveAsItem()
            Me.QuickPrintItem1 = New DevExpress.XtraRichEdit.UI.QuickPrintItem()
            Me.PrintItem1 = New DevExpress.XtraRichEdit.UI.PrintItem()
            Me.PrintPreviewItem1 = New DevExpress.XtraBars.BarButtonItem()
            Me.UndoItem1 = New DevExpress.XtraRichEdit.UI.UndoItem()
            Me.RedoItem1 = New DevExpress.XtraRichEdit.UI.RedoItem()
            Me.HeaderFooterToolsDesignNavigationBar1 = New DevExpress.XtraRichEdit.UI.HeaderFooterToolsDesignNavigationBar()
            Me.EditPageHeaderItem1 = New DevExpress.XtraRichEdit.UI.EditPageHeaderItem()
            Me.EditPageFooterItem1 = New DevExpress.XtraRichEdit.UI.EditPageFooterItem()
            Me.InsertPageNumberItem1 = New DevExpress.XtraRichEdit.UI.InsertPageNumberItem()
            Me.InsertPageCountItem1 = New DevExpress.XtraRichEdit.UI.InsertPageCountItem()
            Me.GoToPageHeaderItem1 = New DevExpress.XtraRichEdit.UI.GoToPageHeaderItem()
            Me.GoToPageFooterItem1 = New DevExpress.XtraRichEdit.UI.GoToPageFooterItem()
            Me.GoToNextHeaderFooterItem1 = New DevExpress.XtraRichEdit.UI.GoToNextHeaderFooterItem()
            Me.GoToPreviousHeaderFooterItem1 = New DevExpress.XtraRichEdit.UI.GoToPreviousHeaderFooterItem()
            Me.ToggleLinkToPreviousItem1 = New DevExpress.XtraRichEdit.UI.ToggleLinkToPreviousItem()
            Me.ToggleDifferentFirstPageItem1 = New DevExpress.XtraRichEdit.UI.ToggleDifferentFirstPageItem()
            Me.ToggleDifferentOddAndEvenPagesItem1 = New DevExpress.XtraRichEdit.UI.ToggleDifferentOddAndEvenPagesItem()
            Me.ClosePageHeaderFooterItem1 = New DevExpress.XtraRichEdit.UI.ClosePageHeaderFooterItem()
            Me.TableStylesBar1 = New DevExpress.XtraRichEdit.UI.TableStylesBar()
            Me.ChangeTableCellsShadingItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableCellsShadingItem()
            Me.ChangeTableBordersItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableBordersItem()
            Me.ToggleTableCellsBottomBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomBorderItem()
            Me.ToggleTableCellsTopBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsTopBorderItem()
            Me.ToggleTableCellsLeftBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsLeftBorderItem()
            Me.ToggleTableCellsRightBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsRightBorderItem()
            Me.ResetTableCellsAllBordersItem1 = New DevExpress.XtraRichEdit.UI.ResetTableCellsAllBordersItem()
            Me.ToggleTableCellsAllBordersItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsAllBordersItem()
            Me.ToggleTableCellsOutsideBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsOutsideBorderItem()
            Me.ToggleTableCellsInsideBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideBorderItem()
            Me.ToggleTableCellsInsideHorizontalBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideHorizontalBorderItem()
            Me.ToggleTableCellsInsideVerticalBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideVerticalBorderItem()
            Me.ToggleShowTableGridLinesItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowTableGridLinesItem()
            Me.ChangeTableBorderLineStyleItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableBorderLineStyleItem()
            Me.RepositoryItemBorderLineStyle1 = New DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineStyle()
            Me.ChangeTableBorderLineWeightItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableBorderLineWeightItem()
            Me.RepositoryItemBorderLineWeight1 = New DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineWeight()
            Me.ChangeTableBorderColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableBorderColorItem()
            Me.TableRowsAndColumnsBar1 = New DevExpress.XtraRichEdit.UI.TableRowsAndColumnsBar()
            Me.DeleteTableElementsItem1 = New DevExpress.XtraRichEdit.UI.DeleteTableElementsItem()
            Me.ShowDeleteTableCellsFormItem1 = New DevExpress.XtraRichEdit.UI.ShowDeleteTableCellsFormItem()
            Me.DeleteTableColumnsItem1 = New DevExpress.XtraRichEdit.UI.DeleteTableColumnsItem()
            Me.DeleteTableRowsItem1 = New DevExpress.XtraRichEdit.UI.DeleteTableRowsItem()
            Me.DeleteTableItem1 = New DevExpress.XtraRichEdit.UI.DeleteTableItem()
            Me.InsertTableRowAboveItem1 = New DevExpress.XtraRichEdit.UI.InsertTableRowAboveItem()
            Me.InsertTableRowBelowItem1 = New DevExpress.XtraRichEdit.UI.InsertTableRowBelowItem()
            Me.InsertTableColumnToLeftItem1 = New DevExpress.XtraRichEdit.UI.InsertTableColumnToLeftItem()
            Me.InsertTableColumnToRightItem1 = New DevExpress.XtraRichEdit.UI.InsertTableColumnToRightItem()
            Me.ShowInsertTableCellsFormItem1 = New DevExpress.XtraRichEdit.UI.ShowInsertTableCellsFormItem()
            Me.TableMergeBar1 = New DevExpress.XtraRichEdit.UI.TableMergeBar()
            Me.InsertTableItem1 = New DevExpress.XtraRichEdit.UI.InsertTableItem()
            Me.MergeTableCellsItem1 = New DevExpress.XtraRichEdit.UI.MergeTableCellsItem()
            Me.ShowSplitTableCellsForm1 = New DevExpress.XtraRichEdit.UI.ShowSplitTableCellsForm()
            Me.SplitTableItem1 = New DevExpress.XtraRichEdit.UI.SplitTableItem()
            Me.SelectTableElementsItem1 = New DevExpress.XtraRichEdit.UI.SelectTableElementsItem()
            Me.SelectTableCellItem1 = New DevExpress.XtraRichEdit.UI.SelectTableCellItem()
            Me.SelectTableColumnItem1 = New DevExpress.XtraRichEdit.UI.SelectTableColumnItem()
            Me.SelectTableRowItem1 = New DevExpress.XtraRichEdit.UI.SelectTableRowItem()
            Me.SelectTableItem1 = New DevExpress.XtraRichEdit.UI.SelectTableItem()
            Me.ToggleTableAutoFitItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableAutoFitItem()
            Me.ToggleTableAutoFitContentsItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableAutoFitContentsItem()
            Me.ToggleTableAutoFitWindowItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableAutoFitWindowItem()
            Me.ToggleTableFixedColumnWidthItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableFixedColumnWidthItem()
            Me.ShowTablePropertiesFormItem1 = New DevExpress.XtraRichEdit.UI.ShowTablePropertiesFormItem()
            Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
            Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
            Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
            Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
            Me.InsertBookmarkItem1 = New DevExpress.XtraRichEdit.UI.InsertBookmarkItem()
            Me.InsertHyperlinkItem1 = New DevExpress.XtraRichEdit.UI.InsertHyperlinkItem()
            Me.InsertSymbolItem1 = New DevExpress.XtraRichEdit.UI.InsertSymbolItem()
            Me.ToggleTableCellsTopLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsTopLeftAlignmentItem()
            Me.ToggleTableCellsTopCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsTopCenterAlignmentItem()
            Me.ToggleTableCellsTopRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsTopRightAlignmentItem()
            Me.ToggleTableCellsMiddleLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleLeftAlignmentItem()
            Me.ToggleTableCellsMiddleCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleCenterAlignmentItem()
            Me.ToggleTableCellsMiddleRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleRightAlignmentItem()
            Me.ToggleTableCellsBottomLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomLeftAlignmentItem()
            Me.ToggleTableCellsBottomCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomCenterAlignmentItem()
            Me.ToggleTableCellsBottomRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomRightAlignmentItem()
            Me.RichEditBarController1 = New DevExpress.XtraRichEdit.UI.RichEditBarController()
            CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.RepositoryItemRichEditFontSizeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.RepositoryItemRichEditStyleEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.RepositoryItemBorderLineStyle1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.RepositoryItemBorderLineWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.RichEditBarController1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'RTFControl
            '
            Me.RTFControl.Dock = System.Windows.Forms.DockStyle.Fill
            Me.RTFControl.Location = New System.Drawing.Point(0, 124)
            Me.RTFControl.Margin = New System.Windows.Forms.Padding(0)
            Me.RTFControl.MenuManager = Me.BarManager1
            Me.RTFControl.Name = "RTFControl"
            Me.RTFControl.Size = New System.Drawing.Size(941, 230)
            Me.RTFControl.TabIndex = 0
            '
            'BarManager1
            '
            Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.ClipboardBar1, Me.FontBar1, Me.ParagraphBar1, Me.StylesBar1, Me.EditingBar1, Me.PageSetupBar1, Me.CommonBar1, Me.HeaderFooterToolsDesignNavigationBar1, Me.TableStylesBar1, Me.TableRowsAndColumnsBar1, Me.TableMergeBar1})
            Me.BarManager1.DockControls.Add(Me.barDockControlTop)
            Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
            Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
            Me.BarManager1.DockControls.Add(Me.barDockControlRight)
            Me.BarManager1.Form = Me
            Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.CutItem1, Me.CopyItem1, Me.PasteItem1, Me.PasteSpecialItem1, Me.ChangeFontNameItem1, Me.ChangeFontSizeItem1, Me.ChangeFontColorItem1, Me.ChangeFontBackColorItem1, Me.ToggleFontBoldItem1, Me.ToggleFontItalicItem1, Me.ToggleFontUnderlineItem1, Me.ToggleFontDoubleUnderlineItem1, Me.ToggleFontStrikeoutItem1, Me.ToggleFontDoubleStrikeoutItem1, Me.ToggleFontSuperscriptItem1, Me.ToggleFontSubscriptItem1, Me.ChangeTextCaseItem1, Me.MakeTextUpperCaseItem1, Me.MakeTextLowerCaseItem1, Me.ToggleTextCaseItem1, Me.FontSizeIncreaseItem1, Me.FontSizeDecreaseItem1, Me.ClearFormattingItem1, Me.ShowFontFormItem1, Me.ToggleParagraphAlignmentLeftItem1, Me.ToggleParagraphAlignmentCenterItem1, Me.ToggleParagraphAlignmentRightItem1, Me.ToggleParagraphAlignmentJustifyItem1, Me.ChangeParagraphLineSpacingItem1, Me.SetSingleParagraphSpacingItem1, Me.SetSesquialteralParagraphSpacingItem1, Me.SetDoubleParagraphSpacingItem1, Me.ShowLineSpacingFormItem1, Me.AddSpacingBeforeParagraphItem1, Me.RemoveSpacingBeforeParagraphItem1, Me.AddSpacingAfterParagraphItem1, Me.RemoveSpacingAfterParagraphItem1, Me.ToggleBulletedListItem1, Me.ToggleNumberingListItem1, Me.ToggleMultiLevelListItem1, Me.DecreaseIndentItem1, Me.IncreaseIndentItem1, Me.ToggleShowWhitespaceItem1, Me.ShowParagraphFormItem1, Me.ChangeStyleItem1, Me.FindItem1, Me.ReplaceItem1, Me.ChangeSectionPageMarginsItem1, Me.SetNormalSectionPageMarginsItem1, Me.SetNarrowSectionPageMarginsItem1, Me.SetModerateSectionPageMarginsItem1, Me.SetWideSectionPageMarginsItem1, Me.ChangeSectionPageOrientationItem1, Me.SetPortraitPageOrientationItem1, Me.SetLandscapePageOrientationItem1, Me.ChangeSectionPaperKindItem1, Me.ChangeSectionColumnsItem1, Me.SetSectionOneColumnItem1, Me.SetSectionTwoColumnsItem1, Me.SetSectionThreeColumnsItem1, Me.ShowColumnsSetupFormItem1, Me.InsertBreakItem1, Me.InsertPageBreakItem1, Me.InsertColumnBreakItem1, Me.InsertSectionBreakNextPageItem1, Me.InsertSectionBreakEvenPageItem1, Me.InsertSectionBreakOddPageItem1, Me.ChangeSectionLineNumberingItem1, Me.SetSectionLineNumberingNoneItem1, Me.SetSectionLineNumberingContinuousItem1, Me.SetSectionLineNumberingRestartNewPageItem1, Me.SetSectionLineNumberingRestartNewSectionItem1, Me.ToggleParagraphSuppressLineNumbersItem1, Me.ShowLineNumberingFormItem1, Me.FileNewItem1, Me.FileOpenItem1, Me.FileSaveItem1, Me.FileSaveAsItem1, Me.QuickPrintItem1, Me.PrintItem1, Me.PrintPreviewItem1, Me.UndoItem1, Me.RedoItem1, Me.GoToPageHeaderItem1, Me.GoToPageFooterItem1, Me.GoToNextHeaderFooterItem1, Me.GoToPreviousHeaderFooterItem1, Me.ToggleLinkToPreviousItem1, Me.ToggleDifferentFirstPageItem1, Me.ToggleDifferentOddAndEvenPagesItem1, Me.ClosePageHeaderFooterItem1, Me.InsertTableItem1, Me.InsertPictureItem1, Me.InsertBookmarkItem1, Me.InsertHyperlinkItem1, Me.EditPageHeaderItem1, Me.EditPageFooterItem1, Me.InsertPageNumberItem1, Me.InsertPageCountItem1, Me.InsertSymbolItem1, Me.ChangeTableCellsShadingItem1, Me.ChangeTableBordersItem1, Me.ToggleTableCellsBottomBorderItem1, Me.ToggleTableCellsTopBorderItem1, Me.ToggleTableCellsLeftBorderItem1, Me.ToggleTableCellsRightBorderItem1, Me.ResetTableCellsAllBordersItem1, Me.ToggleTableCellsAllBordersItem1, Me.ToggleTableCellsOutsideBorderItem1, Me.ToggleTableCellsInsideBorderItem1, Me.ToggleTableCellsInsideHorizontalBorderItem1, Me.ToggleTableCellsInsideVerticalBorderItem1, Me.ToggleShowTableGridLinesItem1, Me.ChangeTableBorderLineStyleItem1, Me.ChangeTableBorderLineWeightItem1, Me.ChangeTableBorderColorItem1, Me.SelectTableElementsItem1, Me.SelectTableCellItem1, Me.SelectTableColumnItem1, Me.SelectTableRowItem1, Me.SelectTableItem1, Me.ShowTablePropertiesFormItem1, Me.DeleteTableElementsItem1, Me.ShowDeleteTableCellsFormItem1, Me.DeleteTableColumnsItem1, Me.DeleteTableRowsItem1, Me.DeleteTableItem1, Me.InsertTableRowAboveItem1, Me.InsertTableRowBelowItem1, Me.InsertTableColumnToLeftItem1, Me.InsertTableColumnToRightItem1, Me.ShowInsertTableCellsFormItem1, Me.MergeTableCellsItem1, Me.ShowSplitTableCellsForm1, Me.SplitTableItem1, Me.ToggleTableAutoFitItem1, Me.ToggleTableAutoFitContentsItem1, Me.ToggleTableAutoFitWindowItem1, Me.ToggleTableFixedColumnWidthItem1, Me.ToggleTableCellsTopLeftAlignmentItem1, Me.ToggleTableCellsTopCenterAlignmentItem1, Me.ToggleTableCellsTopRightAlignmentItem1, Me.ToggleTableCellsMiddleLeftAlignmentItem1, Me.ToggleTableCellsMiddleCenterAlignmentItem1, Me.ToggleTableCellsMiddleRightAlignmentItem1, Me.ToggleTableCellsBottomLeftAlignmentItem1, Me.ToggleTableCellsBottomCenterAlignmentItem1, Me.ToggleTableCellsBottomRightAlignmentItem1})
            Me.BarManager1.MaxItemId = 148
            Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemFontEdit1, Me.RepositoryItemRichEditFontSizeEdit1, Me.RepositoryItemRichEditStyleEdit1, Me.RepositoryItemBorderLineStyle1, Me.RepositoryItemBorderLineWeight1})
            '
            'ClipboardBar1
            '
            Me.ClipboardBar1.Control = Me.RTFControl
            Me.ClipboardBar1.DockCol = 1
            Me.ClipboardBar1.DockRow = 0
            Me.ClipboardBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.ClipboardBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.CutItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CopyItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PasteItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PasteSpecialItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertPictureItem1)})
            '
            'CutItem1
            '
            Me.CutItem1.Id = 0
            Me.CutItem1.Name = "CutItem1"
            '
            'CopyItem1
            '
            Me.CopyItem1.Id = 1
            Me.CopyItem1.Name = "CopyItem1"
            '
            'PasteItem1
            '
            Me.PasteItem1.Id = 2
            Me.PasteItem1.Name = "PasteItem1"
            '
            'PasteSpecialItem1
            '
            Me.PasteSpecialItem1.Id = 3
            Me.PasteSpecialItem1.Name = "PasteSpecialItem1"
            '
            'InsertPictureItem1
            '
            Me.InsertPictureItem1.Id = 91
            Me.InsertPictureItem1.Name = "InsertPictureItem1"
            '
            'FontBar1
            '
            Me.FontBar1.Control = Me.RTFControl
            Me.FontBar1.DockCol = 1
            Me.FontBar1.DockRow = 2
            Me.FontBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.FontBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeFontNameItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeFontSizeItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeFontColorItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeFontBackColorItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontBoldItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontItalicItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontUnderlineItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontDoubleUnderlineItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontStrikeoutItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontDoubleStrikeoutItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontSuperscriptItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontSubscriptItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeTextCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FontSizeIncreaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FontSizeDecreaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ClearFormattingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowFontFormItem1)})
            Me.FontBar1.Offset = 189
            '
            'ChangeFontNameItem1
            '
            Me.ChangeFontNameItem1.Edit = Me.RepositoryItemFontEdit1
            Me.ChangeFontNameItem1.Id = 4
            Me.ChangeFontNameItem1.Name = "ChangeFontNameItem1"
            '
            'RepositoryItemFontEdit1
            '
            Me.RepositoryItemFontEdit1.AutoHeight = False
            Me.RepositoryItemFontEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.RepositoryItemFontEdit1.Name = "RepositoryItemFontEdit1"
            '
            'ChangeFontSizeItem1
            '
            Me.ChangeFontSizeItem1.Edit = Me.RepositoryItemRichEditFontSizeEdit1
            Me.ChangeFontSizeItem1.Id = 5
            Me.ChangeFontSizeItem1.Name = "ChangeFontSizeItem1"
            '
            'RepositoryItemRichEditFontSizeEdit1
            '
            Me.RepositoryItemRichEditFontSizeEdit1.AutoHeight = False
            Me.RepositoryItemRichEditFontSizeEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.RepositoryItemRichEditFontSizeEdit1.Control = Me.RTFControl
            Me.RepositoryItemRichEditFontSizeEdit1.Name = "RepositoryItemRichEditFontSizeEdit1"
            '
            'ChangeFontColorItem1
            '
            Me.ChangeFontColorItem1.Id = 6
            Me.ChangeFontColorItem1.Name = "ChangeFontColorItem1"
            '
            'ChangeFontBackColorItem1
            '
            Me.ChangeFontBackColorItem1.Id = 7
            Me.ChangeFontBackColorItem1.Name = "ChangeFontBackColorItem1"
            '
            'ToggleFontBoldItem1
            '
            Me.ToggleFontBoldItem1.Id = 8
            Me.ToggleFontBoldItem1.Name = "ToggleFontBoldItem1"
            '
            'ToggleFontItalicItem1
            '
            Me.ToggleFontItalicItem1.Id = 9
            Me.ToggleFontItalicItem1.Name = "ToggleFontItalicItem1"
            '
            'ToggleFontUnderlineItem1
            '
            Me.ToggleFontUnderlineItem1.Id = 10
            Me.ToggleFontUnderlineItem1.Name = "ToggleFontUnderlineItem1"
            '
            'ToggleFontDoubleUnderlineItem1
            '
            Me.ToggleFontDoubleUnderlineItem1.Id = 11
            Me.ToggleFontDoubleUnderlineItem1.Name = "ToggleFontDoubleUnderlineItem1"
            '
            'ToggleFontStrikeoutItem1
            '
            Me.ToggleFontStrikeoutItem1.Id = 12
            Me.ToggleFontStrikeoutItem1.Name = "ToggleFontStrikeoutItem1"
            '
            'ToggleFontDoubleStrikeoutItem1
            '
            Me.ToggleFontDoubleStrikeoutItem1.Id = 13
            Me.ToggleFontDoubleStrikeoutItem1.Name = "ToggleFontDoubleStrikeoutItem1"
            '
            'ToggleFontSuperscriptItem1
            '
            Me.ToggleFontSuperscriptItem1.Id = 14
            Me.ToggleFontSuperscriptItem1.Name = "ToggleFontSuperscriptItem1"
            '
            'ToggleFontSubscriptItem1
            '
            Me.ToggleFontSubscriptItem1.Id = 15
            Me.ToggleFontSubscriptItem1.Name = "ToggleFontSubscriptItem1"
            '
            'ChangeTextCaseItem1
            '
            Me.ChangeTextCaseItem1.Id = 16
            Me.ChangeTextCaseItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.MakeTextUpperCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MakeTextLowerCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTextCaseItem1)})
            Me.ChangeTextCaseItem1.Name = "ChangeTextCaseItem1"
            '
            'MakeTextUpperCaseItem1
            '
            Me.MakeTextUpperCaseItem1.Id = 17
            Me.MakeTextUpperCaseItem1.Name = "MakeTextUpperCaseItem1"
            '
            'MakeTextLowerCaseItem1
            '
            Me.MakeTextLowerCaseItem1.Id = 18
            Me.MakeTextLowerCaseItem1.Name = "MakeTextLowerCaseItem1"
            '
            'ToggleTextCaseItem1
            '
            Me.ToggleTextCaseItem1.Id = 19
            Me.ToggleTextCaseItem1.Name = "ToggleTextCaseItem1"
            '
            'FontSizeIncreaseItem1
            '
            Me.FontSizeIncreaseItem1.Id = 20
            Me.FontSizeIncreaseItem1.Name = "FontSizeIncreaseItem1"
            '
            'FontSizeDecreaseItem1
            '
            Me.FontSizeDecreaseItem1.Id = 21
            Me.FontSizeDecreaseItem1.Name = "FontSizeDecreaseItem1"
            '
            'ClearFormattingItem1
            '
            Me.ClearFormattingItem1.Id = 22
            Me.ClearFormattingItem1.Name = "ClearFormattingItem1"
            '
            'ShowFontFormItem1
            '
            Me.ShowFontFormItem1.Id = 23
            Me.ShowFontFormItem1.Name = "ShowFontFormItem1"
            '
            'ParagraphBar1
            '
            Me.ParagraphBar1.Control = Me.RTFControl
            Me.ParagraphBar1.DockCol = 1
            Me.ParagraphBar1.DockRow = 3
            Me.ParagraphBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.ParagraphBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentLeftItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentCenterItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentRightItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentJustifyItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeParagraphLineSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleBulletedListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleNumberingListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleMultiLevelListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DecreaseIndentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.IncreaseIndentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleShowWhitespaceItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowParagraphFormItem1)})
            Me.ParagraphBar1.Offset = 331
            '
            'ToggleParagraphAlignmentLeftItem1
            '
            Me.ToggleParagraphAlignmentLeftItem1.Id = 24
            Me.ToggleParagraphAlignmentLeftItem1.Name = "ToggleParagraphAlignmentLeftItem1"
            '
            'ToggleParagraphAlignmentCenterItem1
            '
            Me.ToggleParagraphAlignmentCenterItem1.Id = 25
            Me.ToggleParagraphAlignmentCenterItem1.Name = "ToggleParagraphAlignmentCenterItem1"
            '
            'ToggleParagraphAlignmentRightItem1
            '
            Me.ToggleParagraphAlignmentRightItem1.Id = 26
            Me.ToggleParagraphAlignmentRightItem1.Name = "ToggleParagraphAlignmentRightItem1"
            '
            'ToggleParagraphAlignmentJustifyItem1
            '
            Me.ToggleParagraphAlignmentJustifyItem1.Id = 27
            Me.ToggleParagraphAlignmentJustifyItem1.Name = "ToggleParagraphAlignmentJustifyItem1"
            '
            'ChangeParagraphLineSpacingItem1
            '
            Me.ChangeParagraphLineSpacingItem1.Id = 28
            Me.ChangeParagraphLineSpacingItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetSingleParagraphSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSesquialteralParagraphSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetDoubleParagraphSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowLineSpacingFormItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.AddSpacingBeforeParagraphItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.RemoveSpacingBeforeParagraphItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.AddSpacingAfterParagraphItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.RemoveSpacingAfterParagraphItem1)})
            Me.ChangeParagraphLineSpacingItem1.Name = "ChangeParagraphLineSpacingItem1"
            '
            'SetSingleParagraphSpacingItem1
            '
            Me.SetSingleParagraphSpacingItem1.Id = 29
            Me.SetSingleParagraphSpacingItem1.Name = "SetSingleParagraphSpacingItem1"
            '
            'SetSesquialteralParagraphSpacingItem1
            '
            Me.SetSesquialteralParagraphSpacingItem1.Id = 30
            Me.SetSesquialteralParagraphSpacingItem1.Name = "SetSesquialteralParagraphSpacingItem1"
            '
            'SetDoubleParagraphSpacingItem1
            '
            Me.SetDoubleParagraphSpacingItem1.Id = 31
            Me.SetDoubleParagraphSpacingItem1.Name = "SetDoubleParagraphSpacingItem1"
            '
            'ShowLineSpacingFormItem1
            '
            Me.ShowLineSpacingFormItem1.Id = 32
            Me.ShowLineSpacingFormItem1.Name = "ShowLineSpacingFormItem1"
            '
            'AddSpacingBeforeParagraphItem1
            '
            Me.AddSpacingBeforeParagraphItem1.Id = 33
            Me.AddSpacingBeforeParagraphItem1.Name = "AddSpacingBeforeParagraphItem1"
            '
            'RemoveSpacingBeforeParagraphItem1
            '
            Me.RemoveSpacingBeforeParagraphItem1.Id = 34
            Me.RemoveSpacingBeforeParagraphItem1.Name = "RemoveSpacingBeforeParagraphItem1"
            '
            'AddSpacingAfterParagraphItem1
            '
            Me.AddSpacingAfterParagraphItem1.Id = 35
            Me.AddSpacingAfterParagraphItem1.Name = "AddSpacingAfterParagraphItem1"
            '
            'RemoveSpacingAfterParagraphItem1
            '
            Me.RemoveSpacingAfterParagraphItem1.Id = 36
            Me.RemoveSpacingAfterParagraphItem1.Name = "RemoveSpacingAfterParagraphItem1"
            '
            'ToggleBulletedListItem1
            '
            Me.ToggleBulletedListItem1.Id = 37
            Me.ToggleBulletedListItem1.Name = "ToggleBulletedListItem1"
            '
            'ToggleNumberingListItem1
            '
            Me.ToggleNumberingListItem1.Id = 38
            Me.ToggleNumberingListItem1.Name = "ToggleNumberingListItem1"
            '
            'ToggleMultiLevelListItem1
            '
            Me.ToggleMultiLevelListItem1.Id = 39
            Me.ToggleMultiLevelListItem1.Name = "ToggleMultiLevelListItem1"
            '
            'DecreaseIndentItem1
            '
            Me.DecreaseIndentItem1.Id = 40
            Me.DecreaseIndentItem1.Name = "DecreaseIndentItem1"
            '
            'IncreaseIndentItem1
            '
            Me.IncreaseIndentItem1.Id = 41
            Me.IncreaseIndentItem1.Name = "IncreaseIndentItem1"
            '
            'ToggleShowWhitespaceItem1
            '
            Me.ToggleShowWhitespaceItem1.Id = 42
            Me.ToggleShowWhitespaceItem1.Name = "ToggleShowWhitespaceItem1"
            '
            'ShowParagraphFormItem1
            '
            Me.ShowParagraphFormItem1.Id = 43
            Me.ShowParagraphFormItem1.Name = "ShowParagraphFormItem1"
            '
            'StylesBar1
            '
            Me.StylesBar1.Control = Me.RTFControl
            Me.StylesBar1.DockCol = 0
            Me.StylesBar1.DockRow = 2
            Me.StylesBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.StylesBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeStyleItem1)})
            Me.StylesBar1.Offset = 1
            '
            'ChangeStyleItem1
            '
            Me.ChangeStyleItem1.Edit = Me.RepositoryItemRichEditStyleEdit1
            Me.ChangeStyleItem1.Id = 44
            Me.ChangeStyleItem1.Name = "ChangeStyleItem1"
            '
            'RepositoryItemRichEditStyleEdit1
            '
            Me.RepositoryItemRichEditStyleEdit1.AutoHeight = False
            Me.RepositoryItemRichEditStyleEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.RepositoryItemRichEditStyleEdit1.Control = Me.RTFControl
            Me.RepositoryItemRichEditStyleEdit1.Name = "RepositoryItemRichEditStyleEdit1"
            '
            'EditingBar1
            '
            Me.EditingBar1.Control = Me.RTFControl
            Me.EditingBar1.DockCol = 2
            Me.EditingBar1.DockRow = 0
            Me.EditingBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.EditingBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.FindItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ReplaceItem1)})
            Me.EditingBar1.Offset = 424
            '
            'FindItem1
            '
            Me.FindItem1.Id = 45
            Me.FindItem1.Name = "FindItem1"
            '
            'ReplaceItem1
            '
            Me.ReplaceItem1.Id = 46
            Me.ReplaceItem1.Name = "ReplaceItem1"
            '
            'PageSetupBar1
            '
            Me.PageSetupBar1.Control = Me.RTFControl
            Me.PageSetupBar1.DockCol = 0
            Me.PageSetupBar1.DockRow = 3
            Me.PageSetupBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.PageSetupBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeSectionPageMarginsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeSectionPageOrientationItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeSectionPaperKindItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeSectionColumnsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertBreakItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeSectionLineNumberingItem1)})
            '
            'ChangeSectionPageMarginsItem1
            '
            Me.ChangeSectionPageMarginsItem1.Id = 47
            Me.ChangeSectionPageMarginsItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetNormalSectionPageMarginsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetNarrowSectionPageMarginsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetModerateSectionPageMarginsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetWideSectionPageMarginsItem1)})
            Me.ChangeSectionPageMarginsItem1.Name = "ChangeSectionPageMarginsItem1"
            '
            'SetNormalSectionPageMarginsItem1
            '
            Me.SetNormalSectionPageMarginsItem1.Id = 48
            Me.SetNormalSectionPageMarginsItem1.Name = "SetNormalSectionPageMarginsItem1"
            '
            'SetNarrowSectionPageMarginsItem1
            '
            Me.SetNarrowSectionPageMarginsItem1.Id = 49
            Me.SetNarrowSectionPageMarginsItem1.Name = "SetNarrowSectionPageMarginsItem1"
            '
            'SetModerateSectionPageMarginsItem1
            '
            Me.SetModerateSectionPageMarginsItem1.Id = 50
            Me.SetModerateSectionPageMarginsItem1.Name = "SetModerateSectionPageMarginsItem1"
            '
            'SetWideSectionPageMarginsItem1
            '
            Me.SetWideSectionPageMarginsItem1.Id = 51
            Me.SetWideSectionPageMarginsItem1.Name = "SetWideSectionPageMarginsItem1"
            '
            'ChangeSectionPageOrientationItem1
            '
            Me.ChangeSectionPageOrientationItem1.Id = 52
            Me.ChangeSectionPageOrientationItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetPortraitPageOrientationItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetLandscapePageOrientationItem1)})
            Me.ChangeSectionPageOrientationItem1.Name = "ChangeSectionPageOrientationItem1"
            '
            'SetPortraitPageOrientationItem1
            '
            Me.SetPortraitPageOrientationItem1.Id = 53
            Me.SetPortraitPageOrientationItem1.Name = "SetPortraitPageOrientationItem1"
            '
            'SetLandscapePageOrientationItem1
            '
            Me.SetLandscapePageOrientationItem1.Id = 54
            Me.SetLandscapePageOrientationItem1.Name = "SetLandscapePageOrientationItem1"
            '
            'ChangeSectionPaperKindItem1
            '
            Me.ChangeSectionPaperKindItem1.Id = 55
            Me.ChangeSectionPaperKindItem1.Name = "ChangeSectionPaperKindItem1"
            '
            'ChangeSectionColumnsItem1
            '
            Me.ChangeSectionColumnsItem1.Id = 56
            Me.ChangeSectionColumnsItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionOneColumnItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionTwoColumnsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionThreeColumnsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowColumnsSetupFormItem1)})
            Me.ChangeSectionColumnsItem1.Name = "ChangeSectionColumnsItem1"
            '
            'SetSectionOneColumnItem1
            '
            Me.SetSectionOneColumnItem1.Id = 57
            Me.SetSectionOneColumnItem1.Name = "SetSectionOneColumnItem1"
            '
            'SetSectionTwoColumnsItem1
            '
            Me.SetSectionTwoColumnsItem1.Id = 58
            Me.SetSectionTwoColumnsItem1.Name = "SetSectionTwoColumnsItem1"
            '
            'SetSectionThreeColumnsItem1
            '
            Me.SetSectionThreeColumnsItem1.Id = 59
            Me.SetSectionThreeColumnsItem1.Name = "SetSectionThreeColumnsItem1"
            '
            'ShowColumnsSetupFormItem1
            '
            Me.ShowColumnsSetupFormItem1.Id = 60
            Me.ShowColumnsSetupFormItem1.Name = "ShowColumnsSetupFormItem1"
            '
            'InsertBreakItem1
            '
            Me.InsertBreakItem1.Id = 61
            Me.InsertBreakItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.InsertPageBreakItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertColumnBreakItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertSectionBreakNextPageItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertSectionBreakEvenPageItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertSectionBreakOddPageItem1)})
            Me.InsertBreakItem1.Name = "InsertBreakItem1"
            '
            'InsertPageBreakItem1
            '
            Me.InsertPageBreakItem1.Id = 62
            Me.InsertPageBreakItem1.Name = "InsertPageBreakItem1"
            '
            'InsertColumnBreakItem1
            '
            Me.InsertColumnBreakItem1.Id = 63
            Me.InsertColumnBreakItem1.Name = "InsertColumnBreakItem1"
            '
            'InsertSectionBreakNextPageItem1
            '
            Me.InsertSectionBreakNextPageItem1.Id = 64
            Me.InsertSectionBreakNextPageItem1.Name = "InsertSectionBreakNextPageItem1"
            '
            'InsertSectionBreakEvenPageItem1
            '
            Me.InsertSectionBreakEvenPageItem1.Id = 65
            Me.InsertSectionBreakEvenPageItem1.Name = "InsertSectionBreakEvenPageItem1"
            '
            'InsertSectionBreakOddPageItem1
            '
            Me.InsertSectionBreakOddPageItem1.Id = 66
            Me.InsertSectionBreakOddPageItem1.Name = "InsertSectionBreakOddPageItem1"
            '
            'ChangeSectionLineNumberingItem1
            '
            Me.ChangeSectionLineNumberingItem1.Id = 67
            Me.ChangeSectionLineNumberingItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionLineNumberingNoneItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionLineNumberingContinuousItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionLineNumberingRestartNewPageItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionLineNumberingRestartNewSectionItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphSuppressLineNumbersItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowLineNumberingFormItem1)})
            Me.ChangeSectionLineNumberingItem1.Name = "ChangeSectionLineNumberingItem1"
            '
            'SetSectionLineNumberingNoneItem1
            '
            Me.SetSectionLineNumberingNoneItem1.Id = 68
            Me.SetSectionLineNumberingNoneItem1.Name = "SetSectionLineNumberingNoneItem1"
            '
            'SetSectionLineNumberingContinuousItem1
            '
            Me.SetSectionLineNumberingContinuousItem1.Id = 69
            Me.SetSectionLineNumberingContinuousItem1.Name = "SetSectionLineNumberingContinuousItem1"
            '
            'SetSectionLineNumberingRestartNewPageItem1
            '
            Me.SetSectionLineNumberingRestartNewPageItem1.Id = 70
            Me.SetSectionLineNumberingRestartNewPageItem1.Name = "SetSectionLineNumberingRestartNewPageItem1"
            '
            'SetSectionLineNumberingRestartNewSectionItem1
            '
            Me.SetSectionLineNumberingRestartNewSectionItem1.Id = 71
            Me.SetSectionLineNumberingRestartNewSectionItem1.Name = "SetSectionLineNumberingRestartNewSectionItem1"
            '
            'ToggleParagraphSuppressLineNumbersItem1
            '
            Me.ToggleParagraphSuppressLineNumbersItem1.Id = 72
            Me.ToggleParagraphSuppressLineNumbersItem1.Name = "ToggleParagraphSuppressLineNumbersItem1"
            '
            'ShowLineNumberingFormItem1
            '
            Me.ShowLineNumberingFormItem1.Id = 73
            Me.ShowLineNumberingFormItem1.Name = "ShowLineNumberingFormItem1"
            '
            'CommonBar1
            '
            Me.CommonBar1.Control = Me.RTFControl
            Me.CommonBar1.DockCol = 0
            Me.CommonBar1.DockRow = 0
            Me.CommonBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.CommonBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.FileNewItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FileOpenItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FileSaveItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FileSaveAsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.QuickPrintItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PrintItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PrintPreviewItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.UndoItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.RedoItem1)})
            Me.CommonBar1.Offset = 1
            '
            'FileNewItem1
            '
            Me.FileNewItem1.Id = 74
            Me.FileNewItem1.Name = "FileNewItem1"
            '
            'FileOpenItem1
            '
            Me.FileOpenItem1.Id = 75
            Me.FileOpenItem1.Name = "FileOpenItem1"
            '
            'FileSaveItem1
            '
            Me.FileSaveItem1.Id = 76
            Me.FileSaveItem1.Name = "FileSaveItem1"
            '
            'FileSaveAsItem1
            '
            Me.FileSaveAsItem1.Id = 77
            Me.FileSaveAsItem1.Name = "FileSaveAsItem1"
            '
            'QuickPrintItem1
            '
            Me.QuickPrintItem1.Id = 78
            Me.QuickPrintItem1.Name = "QuickPrintItem1"
            '
            'PrintItem1
            '
            Me.PrintItem1.Id = 79
            Me.PrintItem1.Name = "PrintItem1"
            '
            'PrintPreviewItem1
            '
            Me.PrintPreviewItem1.Caption = "Visualização de Impressão"
            Me.PrintPreviewItem1.Id = 80
            Me.PrintPreviewItem1.ImageOptions.AllowStubGlyph = DevExpress.Utils.DefaultBoolean.[True]
            Me.PrintPreviewItem1.ImageOptions.Image = CType(resources.GetObject("PrintPreviewItem1.ImageOptions.Image"), System.Drawing.Image)
            Me.PrintPreviewItem1.ImageOptions.LargeImage = CType(resources.GetObject("PrintPreviewItem1.ImageOptions.LargeImage"), System.Drawing.Image)
            Me.PrintPreviewItem1.Name = "PrintPreviewItem1"
            ToolTipTitleItem1.Text = "Visualização de Impressão"
            ToolTipItem1.LeftIndent = 6
            ToolTipItem1.Text = "Pré-visualizar e fazer alterações em páginas antes de imprimir."
            SuperToolTip1.Items.Add(ToolTipTitleItem1)
            SuperToolTip1.Items.Add(ToolTipItem1)
            Me.PrintPreviewItem1.SuperTip = SuperToolTip1
            '
            'UndoItem1
            '
            Me.UndoItem1.Id = 81
            Me.UndoItem1.Name = "UndoItem1"
            '
            'RedoItem1
            '
            Me.RedoItem1.Id = 82
            Me.RedoItem1.Name = "RedoItem1"
            '
            'HeaderFooterToolsDesignNavigationBar1
            '
            Me.HeaderFooterToolsDesignNavigationBar1.Control = Me.RTFControl
            Me.HeaderFooterToolsDesignNavigationBar1.DockCol = 3
            Me.HeaderFooterToolsDesignNavigationBar1.DockRow = 0
            Me.HeaderFooterToolsDesignNavigationBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.HeaderFooterToolsDesignNavigationBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.EditPageHeaderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.EditPageFooterItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertPageNumberItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertPageCountItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.GoToPageHeaderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.GoToPageFooterItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.GoToNextHeaderFooterItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.GoToPreviousHeaderFooterItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleLinkToPreviousItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleDifferentFirstPageItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleDifferentOddAndEvenPagesItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ClosePageHeaderFooterItem1)})
            Me.HeaderFooterToolsDesignNavigationBar1.Offset = 534
            '
            'EditPageHeaderItem1
            '
            Me.EditPageHeaderItem1.Id = 92
            Me.EditPageHeaderItem1.Name = "EditPageHeaderItem1"
            '
            'EditPageFooterItem1
            '
            Me.EditPageFooterItem1.Id = 93
            Me.EditPageFooterItem1.Name = "EditPageFooterItem1"
            '
            'InsertPageNumberItem1
            '
            Me.InsertPageNumberItem1.Id = 94
            Me.InsertPageNumberItem1.Name = "InsertPageNumberItem1"
            '
            'InsertPageCountItem1
            '
            Me.InsertPageCountItem1.Id = 95
            Me.InsertPageCountItem1.Name = "InsertPageCountItem1"
            '
            'GoToPageHeaderItem1
            '
            Me.GoToPageHeaderItem1.Id = 83
            Me.GoToPageHeaderItem1.Name = "GoToPageHeaderItem1"
            '
            'GoToPageFooterItem1
            '
            Me.GoToPageFooterItem1.Id = 84
            Me.GoToPageFooterItem1.Name = "GoToPageFooterItem1"
            '
            'GoToNextHeaderFooterItem1
            '
            Me.GoToNextHeaderFooterItem1.Id = 85
            Me.GoToNextHeaderFooterItem1.Name = "GoToNextHeaderFooterItem1"
            '
            'GoToPreviousHeaderFooterItem1
            '
            Me.GoToPreviousHeaderFooterItem1.Id = 86
            Me.GoToPreviousHeaderFooterItem1.Name = "GoToPreviousHeaderFooterItem1"
            '
            'ToggleLinkToPreviousItem1
            '
            Me.ToggleLinkToPreviousItem1.Id = 87
            Me.ToggleLinkToPreviousItem1.Name = "ToggleLinkToPreviousItem1"
            '
            'ToggleDifferentFirstPageItem1
            '
            Me.ToggleDifferentFirstPageItem1.Id = 88
            Me.ToggleDifferentFirstPageItem1.Name = "ToggleDifferentFirstPageItem1"
            '
            'ToggleDifferentOddAndEvenPagesItem1
            '
            Me.ToggleDifferentOddAndEvenPagesItem1.Id = 89
            Me.ToggleDifferentOddAndEvenPagesItem1.Name = "ToggleDifferentOddAndEvenPagesItem1"
            '
            'ClosePageHeaderFooterItem1
            '
            Me.ClosePageHeaderFooterItem1.Id = 90
            Me.ClosePageHeaderFooterItem1.Name = "ClosePageHeaderFooterItem1"
            '
            'TableStylesBar1
            '
            Me.TableStylesBar1.Control = Me.RTFControl
            Me.TableStylesBar1.DockCol = 2
            Me.TableStylesBar1.DockRow = 1
            Me.TableStylesBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.TableStylesBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeTableCellsShadingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeTableBordersItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeTableBorderLineStyleItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeTableBorderLineWeightItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeTableBorderColorItem1)})
            Me.TableStylesBar1.Offset = 372
            '
            'ChangeTableCellsShadingItem1
            '
            Me.ChangeTableCellsShadingItem1.Id = 100
            Me.ChangeTableCellsShadingItem1.Name = "ChangeTableCellsShadingItem1"
            '
            'ChangeTableBordersItem1
            '
            Me.ChangeTableBordersItem1.Id = 101
            Me.ChangeTableBordersItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsBottomBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsTopBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsLeftBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsRightBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ResetTableCellsAllBordersItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsAllBordersItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsOutsideBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsInsideBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsInsideHorizontalBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsInsideVerticalBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleShowTableGridLinesItem1)})
            Me.ChangeTableBordersItem1.Name = "ChangeTableBordersItem1"
            '
            'ToggleTableCellsBottomBorderItem1
            '
            Me.ToggleTableCellsBottomBorderItem1.Id = 102
            Me.ToggleTableCellsBottomBorderItem1.Name = "ToggleTableCellsBottomBorderItem1"
            '
            'ToggleTableCellsTopBorderItem1
            '
            Me.ToggleTableCellsTopBorderItem1.Id = 103
            Me.ToggleTableCellsTopBorderItem1.Name = "ToggleTableCellsTopBorderItem1"
            '
            'ToggleTableCellsLeftBorderItem1
            '
            Me.ToggleTableCellsLeftBorderItem1.Id = 104
            Me.ToggleTableCellsLeftBorderItem1.Name = "ToggleTableCellsLeftBorderItem1"
            '
            'ToggleTableCellsRightBorderItem1
            '
            Me.ToggleTableCellsRightBorderItem1.Id = 105
            Me.ToggleTableCellsRightBorderItem1.Name = "ToggleTableCellsRightBorderItem1"
            '
            'ResetTableCellsAllBordersItem1
            '
            Me.ResetTableCellsAllBordersItem1.Id = 106
            Me.ResetTableCellsAllBordersItem1.Name = "ResetTableCellsAllBordersItem1"
            '
            'ToggleTableCellsAllBordersItem1
            '
            Me.ToggleTableCellsAllBordersItem1.Id = 107
            Me.ToggleTableCellsAllBordersItem1.Name = "ToggleTableCellsAllBordersItem1"
            '
            'ToggleTableCellsOutsideBorderItem1
            '
            Me.ToggleTableCellsOutsideBorderItem1.Id = 108
            Me.ToggleTableCellsOutsideBorderItem1.Name = "ToggleTableCellsOutsideBorderItem1"
            '
            'ToggleTableCellsInsideBorderItem1
            '
            Me.ToggleTableCellsInsideBorderItem1.Id = 109
            Me.ToggleTableCellsInsideBorderItem1.Name = "ToggleTableCellsInsideBorderItem1"
            '
            'ToggleTableCellsInsideHorizontalBorderItem1
            '
            Me.ToggleTableCellsInsideHorizontalBorderItem1.Id = 110
            Me.ToggleTableCellsInsideHorizontalBorderItem1.Name = "ToggleTableCellsInsideHorizontalBorderItem1"
            '
            'ToggleTableCellsInsideVerticalBorderItem1
            '
            Me.ToggleTableCellsInsideVerticalBorderItem1.Id = 111
            Me.ToggleTableCellsInsideVerticalBorderItem1.Name = "ToggleTableCellsInsideVerticalBorderItem1"
            '
            'ToggleShowTableGridLinesItem1
            '
            Me.ToggleShowTableGridLinesItem1.Id = 112
            Me.ToggleShowTableGridLinesItem1.Name = "ToggleShowTableGridLinesItem1"
            '
            'ChangeTableBorderLineStyleItem1
            '
            Me.ChangeTableBorderLineStyleItem1.Edit = Me.RepositoryItemBorderLineStyle1
            Me.ChangeTableBorderLineStyleItem1.EditWidth = 130
            Me.ChangeTableBorderLineStyleItem1.Id = 113
            Me.ChangeTableBorderLineStyleItem1.Name = "ChangeTableBorderLineStyleItem1"
            '
            'RepositoryItemBorderLineStyle1
            '
            Me.RepositoryItemBorderLineStyle1.AutoHeight = False
            Me.RepositoryItemBorderLineStyle1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.RepositoryItemBorderLineStyle1.Control = Me.RTFControl
            Me.RepositoryItemBorderLineStyle1.Name = "RepositoryItemBorderLineStyle1"
            '
            'ChangeTableBorderLineWeightItem1
            '
            Me.ChangeTableBorderLineWeightItem1.Edit = Me.RepositoryItemBorderLineWeight1
            Me.ChangeTableBorderLineWeightItem1.EditValue = 20
            Me.ChangeTableBorderLineWeightItem1.EditWidth = 130
            Me.ChangeTableBorderLineWeightItem1.Id = 114
            Me.ChangeTableBorderLineWeightItem1.Name = "ChangeTableBorderLineWeightItem1"
            '
            'RepositoryItemBorderLineWeight1
            '
            Me.RepositoryItemBorderLineWeight1.AutoHeight = False
            Me.RepositoryItemBorderLineWeight1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.RepositoryItemBorderLineWeight1.Control = Me.RTFControl
            Me.RepositoryItemBorderLineWeight1.Name = "RepositoryItemBorderLineWeight1"
            '
            'ChangeTableBorderColorItem1
            '
            Me.ChangeTableBorderColorItem1.Id = 115
            Me.ChangeTableBorderColorItem1.Name = "ChangeTableBorderColorItem1"
            '
            'TableRowsAndColumnsBar1
            '
            Me.TableRowsAndColumnsBar1.Control = Me.RTFControl
            Me.TableRowsAndColumnsBar1.DockCol = 1
            Me.TableRowsAndColumnsBar1.DockRow = 1
            Me.TableRowsAndColumnsBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.TableRowsAndColumnsBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.DeleteTableElementsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableRowAboveItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableRowBelowItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableColumnToLeftItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableColumnToRightItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowInsertTableCellsFormItem1)})
            Me.TableRowsAndColumnsBar1.Offset = 166
            '
            'DeleteTableElementsItem1
            '
            Me.DeleteTableElementsItem1.Id = 122
            Me.DeleteTableElementsItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ShowDeleteTableCellsFormItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DeleteTableColumnsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DeleteTableRowsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DeleteTableItem1)})
            Me.DeleteTableElementsItem1.Name = "DeleteTableElementsItem1"
            '
            'ShowDeleteTableCellsFormItem1
            '
            Me.ShowDeleteTableCellsFormItem1.Id = 123
            Me.ShowDeleteTableCellsFormItem1.Name = "ShowDeleteTableCellsFormItem1"
            '
            'DeleteTableColumnsItem1
            '
            Me.DeleteTableColumnsItem1.Id = 124
            Me.DeleteTableColumnsItem1.Name = "DeleteTableColumnsItem1"
            '
            'DeleteTableRowsItem1
            '
            Me.DeleteTableRowsItem1.Id = 125
            Me.DeleteTableRowsItem1.Name = "DeleteTableRowsItem1"
            '
            'DeleteTableItem1
            '
            Me.DeleteTableItem1.Id = 126
            Me.DeleteTableItem1.Name = "DeleteTableItem1"
            '
            'InsertTableRowAboveItem1
            '
            Me.InsertTableRowAboveItem1.Id = 127
            Me.InsertTableRowAboveItem1.Name = "InsertTableRowAboveItem1"
            '
            'InsertTableRowBelowItem1
            '
            Me.InsertTableRowBelowItem1.Id = 128
            Me.InsertTableRowBelowItem1.Name = "InsertTableRowBelowItem1"
            '
            'InsertTableColumnToLeftItem1
            '
            Me.InsertTableColumnToLeftItem1.Id = 129
            Me.InsertTableColumnToLeftItem1.Name = "InsertTableColumnToLeftItem1"
            '
            'InsertTableColumnToRightItem1
            '
            Me.InsertTableColumnToRightItem1.Id = 130
            Me.InsertTableColumnToRightItem1.Name = "InsertTableColumnToRightItem1"
            '
            'ShowInsertTableCellsFormItem1
            '
            Me.ShowInsertTableCellsFormItem1.Id = 131
            Me.ShowInsertTableCellsFormItem1.Name = "ShowInsertTableCellsFormItem1"
            '
            'TableMergeBar1
            '
            Me.TableMergeBar1.Control = Me.RTFControl
            Me.TableMergeBar1.DockCol = 0
            Me.TableMergeBar1.DockRow = 1
            Me.TableMergeBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
            Me.TableMergeBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MergeTableCellsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowSplitTableCellsForm1), New DevExpress.XtraBars.LinkPersistInfo(Me.SplitTableItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableElementsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleShowTableGridLinesItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableAutoFitItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowTablePropertiesFormItem1)})
            Me.TableMergeBar1.Offset = 6
            '
            'InsertTableItem1
            '
            Me.InsertTableItem1.Id = 96
            Me.InsertTableItem1.Name = "InsertTableItem1"
            '
            'MergeTableCellsItem1
            '
            Me.MergeTableCellsItem1.Id = 132
            Me.MergeTableCellsItem1.Name = "MergeTableCellsItem1"
            '
            'ShowSplitTableCellsForm1
            '
            Me.ShowSplitTableCellsForm1.Id = 133
            Me.ShowSplitTableCellsForm1.Name = "ShowSplitTableCellsForm1"
            '
            'SplitTableItem1
            '
            Me.SplitTableItem1.Id = 134
            Me.SplitTableItem1.Name = "SplitTableItem1"
            '
            'SelectTableElementsItem1
            '
            Me.SelectTableElementsItem1.Id = 116
            Me.SelectTableElementsItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableCellItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableColumnItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableRowItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableItem1)})
            Me.SelectTableElementsItem1.Name = "SelectTableElementsItem1"
            '
            'SelectTableCellItem1
            '
            Me.SelectTableCellItem1.Id = 117
            Me.SelectTableCellItem1.Name = "SelectTableCellItem1"
            '
            'SelectTableColumnItem1
            '
            Me.SelectTableColumnItem1.Id = 118
            Me.SelectTableColumnItem1.Name = "SelectTableColumnItem1"
            '
            'SelectTableRowItem1
            '
            Me.SelectTableRowItem1.Id = 119
            Me.SelectTableRowItem1.Name = "SelectTableRowItem1"
            '
            'SelectTableItem1
            '
            Me.SelectTableItem1.Id = 120
            Me.SelectTableItem1.Name = "SelectTableItem1"
            '
            'ToggleTableAutoFitItem1
            '
            Me.ToggleTableAutoFitItem1.Id = 135
            Me.ToggleTableAutoFitItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableAutoFitContentsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableAutoFitWindowItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableFixedColumnWidthItem1)})
            Me.ToggleTableAutoFitItem1.Name = "ToggleTableAutoFitItem1"
            '
            'ToggleTableAutoFitContentsItem1
            '
            Me.ToggleTableAutoFitContentsItem1.Id = 136
            Me.ToggleTableAutoFitContentsItem1.Name = "ToggleTableAutoFitContentsItem1"
            '
            'ToggleTableAutoFitWindowItem1
            '
            Me.ToggleTableAutoFitWindowItem1.Id = 137
            Me.ToggleTableAutoFitWindowItem1.Name = "ToggleTableAutoFitWindowItem1"
            '
            'ToggleTableFixedColumnWidthItem1
            '
            Me.ToggleTableFixedColumnWidthItem1.Id = 138
            Me.ToggleTableFixedColumnWidthItem1.Name = "ToggleTableFixedColumnWidthItem1"
            '
            'ShowTablePropertiesFormItem1
            '
            Me.ShowTablePropertiesFormItem1.Id = 121
            Me.ShowTablePropertiesFormItem1.Name = "ShowTablePropertiesFormItem1"
            '
            'barDockControlTop
            '
            Me.barDockControlTop.CausesValidation = False
            Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
            Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
            Me.barDockControlTop.Manager = Me.BarManager1
            Me.barDockControlTop.Size = New System.Drawing.Size(941, 124)
            '
            'barDockControlBottom
            '
            Me.barDockControlBottom.CausesValidation = False
            Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.barDockControlBottom.Location = New System.Drawing.Point(0, 354)
            Me.barDockControlBottom.Manager = Me.BarManager1
            Me.barDockControlBottom.Size = New System.Drawing.Size(941, 0)
            '
            'barDockControlLeft
            '
            Me.barDockControlLeft.CausesValidation = False
            Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
            Me.barDockControlLeft.Location = New System.Drawing.Point(0, 124)
            Me.barDockControlLeft.Manager = Me.BarManager1
            Me.barDockControlLeft.Size = New System.Drawing.Size(0, 230)
            '
            'barDockControlRight
            '
            Me.barDockControlRight.CausesValidation = False
            Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
            Me.barDockControlRight.Location = New System.Drawing.Point(941, 124)
            Me.barDockControlRight.Manager = Me.BarManager1
            Me.barDockControlRight.Size = New System.Drawing.Size(0, 230)
            '
            'InsertBookmarkItem1
            '
            Me.InsertBookmarkItem1.Id = 97
            Me.InsertBookmarkItem1.Name = "InsertBookmarkItem1"
            '
            'InsertHyperlinkItem1
            '
            Me.InsertHyperlinkItem1.Id = 98
            Me.InsertHyperlinkItem1.Name = "InsertHyperlinkItem1"
            '
            'InsertSymbolItem1
            '
            Me.InsertSymbolItem1.Id = 99
            Me.InsertSymbolItem1.Name = "InsertSymbolItem1"
            '
            'ToggleTableCellsTopLeftAlignmentItem1
            '
            Me.ToggleTableCellsTopLeftAlignmentItem1.Id = 139
            Me.ToggleTableCellsTopLeftAlignmentItem1.Name = "ToggleTableCellsTopLeftAlignmentItem1"
            '
            'ToggleTableCellsTopCenterAlignmentItem1
            '
            Me.ToggleTableCellsTopCenterAlignmentItem1.Id = 140
            Me.ToggleTableCellsTopCenterAlignmentItem1.Name = "ToggleTableCellsTopCenterAlignmentItem1"
            '
            'ToggleTableCellsTopRightAlignmentItem1
            '
            Me.ToggleTableCellsTopRightAlignmentItem1.Id = 141
            Me.ToggleTableCellsTopRightAlignmentItem1.Name = "ToggleTableCellsTopRightAlignmentItem1"
            '
            'ToggleTableCellsMiddleLeftAlignmentItem1
            '
            Me.ToggleTableCellsMiddleLeftAlignmentItem1.Id = 142
            Me.ToggleTableCellsMiddleLeftAlignmentItem1.Name = "ToggleTableCellsMiddleLeftAlignmentItem1"
            '
            'ToggleTableCellsMiddleCenterAlignmentItem1
            '
            Me.ToggleTableCellsMiddleCenterAlignmentItem1.Id = 143
            Me.ToggleTableCellsMiddleCenterAlignmentItem1.Name = "ToggleTableCellsMiddleCenterAlignmentItem1"
            '
            'ToggleTableCellsMiddleRightAlignmentItem1
            '
            Me.ToggleTableCellsMiddleRightAlignmentItem1.Id = 144
            Me.ToggleTableCellsMiddleRightAlignmentItem1.Name = "ToggleTableCellsMiddleRightAlignmentItem1"
            '
            'ToggleTableCellsBottomLeftAlignmentItem1
            '
            Me.ToggleTableCellsBottomLeftAlignmentItem1.Id = 145
            Me.ToggleTableCellsBottomLeftAlignmentItem1.Name = "ToggleTableCellsBottomLeftAlignmentItem1"
            '
            'ToggleTableCellsBottomCenterAlignmentItem1
            '
            Me.ToggleTableCellsBottomCenterAlignmentItem1.Id = 146
            Me.ToggleTableCellsBottomCenterAlignmentItem1.Name = "ToggleTableCellsBottomCenterAlignmentItem1"
            '
            'ToggleTableCellsBottomRightAlignmentItem1
            '
            Me.ToggleTableCellsBottomRightAlignmentItem1.Id = 147
            Me.ToggleTableCellsBottomRightAlignmentItem1.Name = "ToggleTableCellsBottomRightAlignmentItem1"
            '
            'RichEditBarController1
            '
            Me.RichEditBarController1.BarItems.Add(Me.CutItem1)
            Me.RichEditBarController1.BarItems.Add(Me.CopyItem1)
            Me.RichEditBarController1.BarItems.Add(Me.PasteItem1)
            Me.RichEditBarController1.BarItems.Add(Me.PasteSpecialItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeFontNameItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeFontSizeItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeFontColorItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeFontBackColorItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleFontBoldItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleFontItalicItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleFontUnderlineItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleFontDoubleUnderlineItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleFontStrikeoutItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleFontDoubleStrikeoutItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleFontSuperscriptItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleFontSubscriptItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeTextCaseItem1)
            Me.RichEditBarController1.BarItems.Add(Me.MakeTextUpperCaseItem1)
            Me.RichEditBarController1.BarItems.Add(Me.MakeTextLowerCaseItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTextCaseItem1)
            Me.RichEditBarController1.BarItems.Add(Me.FontSizeIncreaseItem1)
            Me.RichEditBarController1.BarItems.Add(Me.FontSizeDecreaseItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ClearFormattingItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowFontFormItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphAlignmentLeftItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphAlignmentCenterItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphAlignmentRightItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphAlignmentJustifyItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeParagraphLineSpacingItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSingleParagraphSpacingItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSesquialteralParagraphSpacingItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetDoubleParagraphSpacingItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowLineSpacingFormItem1)
            Me.RichEditBarController1.BarItems.Add(Me.AddSpacingBeforeParagraphItem1)
            Me.RichEditBarController1.BarItems.Add(Me.RemoveSpacingBeforeParagraphItem1)
            Me.RichEditBarController1.BarItems.Add(Me.AddSpacingAfterParagraphItem1)
            Me.RichEditBarController1.BarItems.Add(Me.RemoveSpacingAfterParagraphItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleBulletedListItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleNumberingListItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleMultiLevelListItem1)
            Me.RichEditBarController1.BarItems.Add(Me.DecreaseIndentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.IncreaseIndentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleShowWhitespaceItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowParagraphFormItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeStyleItem1)
            Me.RichEditBarController1.BarItems.Add(Me.FindItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ReplaceItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionPageMarginsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetNormalSectionPageMarginsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetNarrowSectionPageMarginsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetModerateSectionPageMarginsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetWideSectionPageMarginsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionPageOrientationItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetPortraitPageOrientationItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetLandscapePageOrientationItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionPaperKindItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionColumnsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSectionOneColumnItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSectionTwoColumnsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSectionThreeColumnsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowColumnsSetupFormItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertBreakItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertPageBreakItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertColumnBreakItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertSectionBreakNextPageItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertSectionBreakEvenPageItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertSectionBreakOddPageItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionLineNumberingItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSectionLineNumberingNoneItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSectionLineNumberingContinuousItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSectionLineNumberingRestartNewPageItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SetSectionLineNumberingRestartNewSectionItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphSuppressLineNumbersItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowLineNumberingFormItem1)
            Me.RichEditBarController1.BarItems.Add(Me.FileNewItem1)
            Me.RichEditBarController1.BarItems.Add(Me.FileOpenItem1)
            Me.RichEditBarController1.BarItems.Add(Me.FileSaveItem1)
            Me.RichEditBarController1.BarItems.Add(Me.FileSaveAsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.QuickPrintItem1)
            Me.RichEditBarController1.BarItems.Add(Me.PrintItem1)
            Me.RichEditBarController1.BarItems.Add(Me.PrintPreviewItem1)
            Me.RichEditBarController1.BarItems.Add(Me.UndoItem1)
            Me.RichEditBarController1.BarItems.Add(Me.RedoItem1)
            Me.RichEditBarController1.BarItems.Add(Me.GoToPageHeaderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.GoToPageFooterItem1)
            Me.RichEditBarController1.BarItems.Add(Me.GoToNextHeaderFooterItem1)
            Me.RichEditBarController1.BarItems.Add(Me.GoToPreviousHeaderFooterItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleLinkToPreviousItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleDifferentFirstPageItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleDifferentOddAndEvenPagesItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ClosePageHeaderFooterItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertTableItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertPictureItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertBookmarkItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertHyperlinkItem1)
            Me.RichEditBarController1.BarItems.Add(Me.EditPageHeaderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.EditPageFooterItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertPageNumberItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertPageCountItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertSymbolItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeTableCellsShadingItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeTableBordersItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsBottomBorderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsTopBorderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsLeftBorderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsRightBorderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ResetTableCellsAllBordersItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsAllBordersItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsOutsideBorderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsInsideBorderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsInsideHorizontalBorderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsInsideVerticalBorderItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleShowTableGridLinesItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeTableBorderLineStyleItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeTableBorderLineWeightItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ChangeTableBorderColorItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SelectTableElementsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SelectTableCellItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SelectTableColumnItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SelectTableRowItem1)
            Me.RichEditBarController1.BarItems.Add(Me.SelectTableItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowTablePropertiesFormItem1)
            Me.RichEditBarController1.BarItems.Add(Me.DeleteTableElementsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowDeleteTableCellsFormItem1)
            Me.RichEditBarController1.BarItems.Add(Me.DeleteTableColumnsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.DeleteTableRowsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.DeleteTableItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertTableRowAboveItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertTableRowBelowItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertTableColumnToLeftItem1)
            Me.RichEditBarController1.BarItems.Add(Me.InsertTableColumnToRightItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowInsertTableCellsFormItem1)
            Me.RichEditBarController1.BarItems.Add(Me.MergeTableCellsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ShowSplitTableCellsForm1)
            Me.RichEditBarController1.BarItems.Add(Me.SplitTableItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableAutoFitItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableAutoFitContentsItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableAutoFitWindowItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableFixedColumnWidthItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsTopLeftAlignmentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsTopCenterAlignmentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsTopRightAlignmentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsMiddleLeftAlignmentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsMiddleCenterAlignmentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsMiddleRightAlignmentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsBottomLeftAlignmentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsBottomCenterAlignmentItem1)
            Me.RichEditBarController1.BarItems.Add(Me.ToggleTableCellsBottomRightAlignmentItem1)
            Me.RichEditBarController1.Control = Me.RTFControl
            '
            'UcRTFEditor
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.RTFControl)
            Me.Controls.Add(Me.barDockControlLeft)
            Me.Controls.Add(Me.barDockControlRight)
            Me.Controls.Add(Me.barDockControlBottom)
            Me.Controls.Add(Me.barDockControlTop)
            Me.Name = "UcRTFEditor"
            Me.Size = New System.Drawing.Size(941, 354)
            CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.RepositoryItemRichEditFontSizeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.RepositoryItemRichEditStyleEdit1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.RepositoryItemBorderLineStyle1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.RepositoryItemBorderLineWeight1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.RichEditBarController1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub


    End Class

End Namespace
