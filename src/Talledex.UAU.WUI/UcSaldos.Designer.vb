<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcSaldos
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcSaldos))
        Me.LvTipoDesconto = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.GridControle = New DevExpress.XtraGrid.GridControl()
        Me.LayoutCard = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.lvTitulo = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.lvSaldoAteData = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.lvSaldoAposData = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_2 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.lvBorderAteData = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_3 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.lvBorderPosData = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_6 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.lvBtnSaldoAteData = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.hypDetalharAteData = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.layoutViewField_LayoutViewColumn1_4 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.lvBtnSaldoAposData = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.hypDetalharAposData = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.layoutViewField_LayoutViewColumn1_5 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.btnDetalharAteData = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.btnDetalharAposData = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.imageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hypDetalharAteData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hypDetalharAposData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDetalharAteData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDetalharAposData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LvTipoDesconto
        '
        Me.LvTipoDesconto.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvTipoDesconto.AppearanceCell.ForeColor = System.Drawing.Color.Black
        Me.LvTipoDesconto.AppearanceCell.Options.UseFont = True
        Me.LvTipoDesconto.AppearanceCell.Options.UseForeColor = True
        Me.LvTipoDesconto.AppearanceCell.Options.UseTextOptions = True
        Me.LvTipoDesconto.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LvTipoDesconto.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LvTipoDesconto.AppearanceHeader.Options.UseFont = True
        Me.LvTipoDesconto.LayoutViewField = Nothing
        Me.LvTipoDesconto.Name = "LvTipoDesconto"
        Me.LvTipoDesconto.OptionsColumn.AllowEdit = False
        Me.LvTipoDesconto.OptionsColumn.AllowMove = False
        Me.LvTipoDesconto.OptionsFilter.AllowFilter = False
        '
        'GridControle
        '
        Me.GridControle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControle.Location = New System.Drawing.Point(3, 3)
        Me.GridControle.LookAndFeel.SkinMaskColor = System.Drawing.Color.Silver
        Me.GridControle.LookAndFeel.SkinMaskColor2 = System.Drawing.Color.Silver
        Me.GridControle.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.GridControle.MainView = Me.LayoutCard
        Me.GridControle.Name = "GridControle"
        Me.GridControle.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnDetalharAteData, Me.btnDetalharAposData, Me.hypDetalharAteData, Me.hypDetalharAposData})
        Me.GridControle.ShowOnlyPredefinedDetails = True
        Me.GridControle.Size = New System.Drawing.Size(308, 87)
        Me.GridControle.TabIndex = 10
        Me.GridControle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutCard})
        '
        'LayoutCard
        '
        Me.LayoutCard.Appearance.Card.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.Card.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.Card.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.Card.ForeColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.Card.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.LayoutCard.Appearance.Card.Options.UseBackColor = True
        Me.LayoutCard.Appearance.Card.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.Card.Options.UseForeColor = True
        Me.LayoutCard.Appearance.CardCaption.BackColor = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.CardCaption.BackColor2 = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.CardCaption.BorderColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.LayoutCard.Appearance.CardCaption.ForeColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.CardCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.CardCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.CardCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.CardCaption.Options.UseTextOptions = True
        Me.LayoutCard.Appearance.CardCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutCard.Appearance.FieldCaption.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FieldCaption.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FieldCaption.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.FieldCaption.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold)
        Me.LayoutCard.Appearance.FieldCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutCard.Appearance.FieldCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FieldCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FieldCaption.Options.UseFont = True
        Me.LayoutCard.Appearance.FieldCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.FieldEditingValue.BackColor = System.Drawing.Color.Cornsilk
        Me.LayoutCard.Appearance.FieldEditingValue.BackColor2 = System.Drawing.Color.Cornsilk
        Me.LayoutCard.Appearance.FieldEditingValue.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.FieldEditingValue.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FieldEditingValue.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FieldValue.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FieldValue.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FieldValue.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.FieldValue.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.LayoutCard.Appearance.FieldValue.ForeColor = System.Drawing.Color.Black
        Me.LayoutCard.Appearance.FieldValue.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FieldValue.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FieldValue.Options.UseFont = True
        Me.LayoutCard.Appearance.FieldValue.Options.UseForeColor = True
        Me.LayoutCard.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.White
        Me.LayoutCard.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.LayoutCard.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LayoutCard.Appearance.FilterPanel.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FilterPanel.BorderColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FilterPanel.ForeColor = System.Drawing.Color.Black
        Me.LayoutCard.Appearance.FilterPanel.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FilterPanel.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FilterPanel.Options.UseForeColor = True
        Me.LayoutCard.Appearance.FocusedCardCaption.BackColor = System.Drawing.SystemColors.ControlDark
        Me.LayoutCard.Appearance.FocusedCardCaption.BackColor2 = System.Drawing.SystemColors.ControlDark
        Me.LayoutCard.Appearance.FocusedCardCaption.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.FocusedCardCaption.ForeColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.FocusedCardCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FocusedCardCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FocusedCardCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.LayoutCard.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.HideSelectionCardCaption.BackColor = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.HideSelectionCardCaption.BackColor2 = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.HideSelectionCardCaption.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.HideSelectionCardCaption.ForeColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.HideSelectionCardCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.HideSelectionCardCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.HideSelectionCardCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.SelectedCardCaption.BackColor = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.SelectedCardCaption.BackColor2 = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.SelectedCardCaption.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.SelectedCardCaption.ForeColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.SelectedCardCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.SelectedCardCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.SelectedCardCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.SelectionFrame.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.SelectionFrame.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.SelectionFrame.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.SelectionFrame.Options.UseBackColor = True
        Me.LayoutCard.Appearance.SelectionFrame.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.SeparatorLine.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.SeparatorLine.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.SeparatorLine.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.SeparatorLine.Options.UseBackColor = True
        Me.LayoutCard.Appearance.SeparatorLine.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.ViewBackground.BackColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.ViewBackground.BackColor2 = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.ViewBackground.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.ViewBackground.ForeColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.ViewBackground.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.ViewBackground.Options.UseForeColor = True
        Me.LayoutCard.Appearance.ViewCaption.BackColor = System.Drawing.Color.Silver
        Me.LayoutCard.Appearance.ViewCaption.BackColor2 = System.Drawing.Color.Silver
        Me.LayoutCard.Appearance.ViewCaption.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.ViewCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.ViewCaption.Options.UseBorderColor = True
        Me.LayoutCard.AppearancePrint.Card.BackColor = System.Drawing.Color.Silver
        Me.LayoutCard.AppearancePrint.Card.Options.UseBackColor = True
        Me.LayoutCard.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.LayoutCard.CardHorzInterval = 1
        Me.LayoutCard.CardMinSize = New System.Drawing.Size(230, 82)
        Me.LayoutCard.CardVertInterval = 1
        Me.LayoutCard.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.lvTitulo, Me.lvSaldoAteData, Me.lvSaldoAposData, Me.lvBorderAteData, Me.lvBorderPosData, Me.lvBtnSaldoAteData, Me.lvBtnSaldoAposData})
        Me.LayoutCard.GridControl = Me.GridControle
        Me.LayoutCard.Name = "LayoutCard"
        Me.LayoutCard.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutCard.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutCard.OptionsBehavior.ScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Auto
        Me.LayoutCard.OptionsCustomization.AllowSort = False
        Me.LayoutCard.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        Me.LayoutCard.OptionsFilter.ShowAllTableValuesInFilterPopup = True
        Me.LayoutCard.OptionsFilter.UseNewCustomFilterDialog = True
        Me.LayoutCard.OptionsFind.AllowFindPanel = False
        Me.LayoutCard.OptionsFind.ClearFindOnClose = False
        Me.LayoutCard.OptionsFind.FindDelay = 100
        Me.LayoutCard.OptionsFind.ShowClearButton = False
        Me.LayoutCard.OptionsFind.ShowCloseButton = False
        Me.LayoutCard.OptionsFind.ShowFindButton = False
        Me.LayoutCard.OptionsItemText.AlignMode = DevExpress.XtraGrid.Views.Layout.FieldTextAlignMode.AutoSize
        Me.LayoutCard.OptionsItemText.TextToControlDistance = 0
        Me.LayoutCard.OptionsLayout.Columns.AddNewColumns = False
        Me.LayoutCard.OptionsLayout.Columns.RemoveOldColumns = False
        Me.LayoutCard.OptionsSingleRecordMode.CardAlignment = DevExpress.XtraGrid.Views.Layout.CardsAlignment.Far
        Me.LayoutCard.OptionsView.ContentAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.LayoutCard.OptionsView.DefaultColumnCount = -1
        Me.LayoutCard.OptionsView.PartialCardWrapThreshold = 50
        Me.LayoutCard.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.LayoutCard.OptionsView.ShowCardCaption = False
        Me.LayoutCard.OptionsView.ShowCardLines = False
        Me.LayoutCard.OptionsView.ShowFieldHints = False
        Me.LayoutCard.OptionsView.ShowHeaderPanel = False
        Me.LayoutCard.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.MultiColumn
        Me.LayoutCard.PaintStyleName = "WindowsXP"
        Me.LayoutCard.TemplateCard = Me.LayoutViewCard1
        '
        'lvTitulo
        '
        Me.lvTitulo.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lvTitulo.AppearanceCell.Options.UseFont = True
        Me.lvTitulo.AppearanceCell.Options.UseTextOptions = True
        Me.lvTitulo.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lvTitulo.LayoutViewField = Me.layoutViewField_LayoutViewColumn1
        Me.lvTitulo.Name = "lvTitulo"
        Me.lvTitulo.OptionsColumn.AllowEdit = False
        Me.lvTitulo.OptionsColumn.AllowFocus = False
        Me.lvTitulo.OptionsColumn.AllowMove = False
        Me.lvTitulo.OptionsColumn.AllowSize = False
        Me.lvTitulo.OptionsFilter.AllowAutoFilter = False
        Me.lvTitulo.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LayoutViewColumn1
        '
        Me.layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 210
        Me.layoutViewField_LayoutViewColumn1.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        Me.layoutViewField_LayoutViewColumn1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1.Size = New System.Drawing.Size(210, 20)
        Me.layoutViewField_LayoutViewColumn1.TextSize = New System.Drawing.Size(0, 20)
        '
        'lvSaldoAteData
        '
        Me.lvSaldoAteData.Caption = "Saldo até data"
        Me.lvSaldoAteData.DisplayFormat.FormatString = "n2"
        Me.lvSaldoAteData.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.lvSaldoAteData.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_1
        Me.lvSaldoAteData.Name = "lvSaldoAteData"
        Me.lvSaldoAteData.OptionsColumn.AllowEdit = False
        Me.lvSaldoAteData.OptionsColumn.AllowFocus = False
        Me.lvSaldoAteData.OptionsColumn.AllowSize = False
        Me.lvSaldoAteData.OptionsFilter.AllowAutoFilter = False
        Me.lvSaldoAteData.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LayoutViewColumn1_1
        '
        Me.layoutViewField_LayoutViewColumn1_1.EditorPreferredWidth = 85
        Me.layoutViewField_LayoutViewColumn1_1.Location = New System.Drawing.Point(20, 20)
        Me.layoutViewField_LayoutViewColumn1_1.Name = "layoutViewField_LayoutViewColumn1_1"
        Me.layoutViewField_LayoutViewColumn1_1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_1.Size = New System.Drawing.Size(165, 20)
        Me.layoutViewField_LayoutViewColumn1_1.TextSize = New System.Drawing.Size(80, 20)
        '
        'lvSaldoAposData
        '
        Me.lvSaldoAposData.Caption = "Saldo após data"
        Me.lvSaldoAposData.DisplayFormat.FormatString = "n2"
        Me.lvSaldoAposData.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.lvSaldoAposData.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_2
        Me.lvSaldoAposData.Name = "lvSaldoAposData"
        Me.lvSaldoAposData.OptionsColumn.AllowEdit = False
        Me.lvSaldoAposData.OptionsColumn.AllowFocus = False
        Me.lvSaldoAposData.OptionsColumn.AllowSize = False
        Me.lvSaldoAposData.OptionsFilter.AllowAutoFilter = False
        Me.lvSaldoAposData.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LayoutViewColumn1_2
        '
        Me.layoutViewField_LayoutViewColumn1_2.EditorPreferredWidth = 85
        Me.layoutViewField_LayoutViewColumn1_2.Location = New System.Drawing.Point(20, 40)
        Me.layoutViewField_LayoutViewColumn1_2.Name = "layoutViewField_LayoutViewColumn1_2"
        Me.layoutViewField_LayoutViewColumn1_2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.layoutViewField_LayoutViewColumn1_2.Size = New System.Drawing.Size(165, 22)
        Me.layoutViewField_LayoutViewColumn1_2.TextSize = New System.Drawing.Size(80, 20)
        '
        'lvBorderAteData
        '
        Me.lvBorderAteData.Caption = "bord"
        Me.lvBorderAteData.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_3
        Me.lvBorderAteData.Name = "lvBorderAteData"
        Me.lvBorderAteData.OptionsColumn.AllowEdit = False
        Me.lvBorderAteData.OptionsColumn.AllowFocus = False
        Me.lvBorderAteData.OptionsColumn.AllowSize = False
        Me.lvBorderAteData.OptionsFilter.AllowAutoFilter = False
        Me.lvBorderAteData.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LayoutViewColumn1_3
        '
        Me.layoutViewField_LayoutViewColumn1_3.EditorPreferredWidth = 18
        Me.layoutViewField_LayoutViewColumn1_3.ImageToTextDistance = 0
        Me.layoutViewField_LayoutViewColumn1_3.Location = New System.Drawing.Point(0, 20)
        Me.layoutViewField_LayoutViewColumn1_3.MaxSize = New System.Drawing.Size(20, 20)
        Me.layoutViewField_LayoutViewColumn1_3.MinSize = New System.Drawing.Size(20, 20)
        Me.layoutViewField_LayoutViewColumn1_3.Name = "layoutViewField_LayoutViewColumn1_3"
        Me.layoutViewField_LayoutViewColumn1_3.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_3.Size = New System.Drawing.Size(20, 20)
        Me.layoutViewField_LayoutViewColumn1_3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_LayoutViewColumn1_3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 2, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_3.TextSize = New System.Drawing.Size(0, 0)
        '
        'lvBorderPosData
        '
        Me.lvBorderPosData.Caption = "bord"
        Me.lvBorderPosData.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_6
        Me.lvBorderPosData.Name = "lvBorderPosData"
        Me.lvBorderPosData.OptionsColumn.AllowEdit = False
        Me.lvBorderPosData.OptionsColumn.AllowFocus = False
        Me.lvBorderPosData.OptionsFilter.AllowAutoFilter = False
        Me.lvBorderPosData.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LayoutViewColumn1_6
        '
        Me.layoutViewField_LayoutViewColumn1_6.EditorPreferredWidth = 18
        Me.layoutViewField_LayoutViewColumn1_6.ImageToTextDistance = 0
        Me.layoutViewField_LayoutViewColumn1_6.Location = New System.Drawing.Point(0, 40)
        Me.layoutViewField_LayoutViewColumn1_6.MaxSize = New System.Drawing.Size(20, 20)
        Me.layoutViewField_LayoutViewColumn1_6.MinSize = New System.Drawing.Size(20, 20)
        Me.layoutViewField_LayoutViewColumn1_6.Name = "layoutViewField_LayoutViewColumn1_6"
        Me.layoutViewField_LayoutViewColumn1_6.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.layoutViewField_LayoutViewColumn1_6.Size = New System.Drawing.Size(20, 22)
        Me.layoutViewField_LayoutViewColumn1_6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_LayoutViewColumn1_6.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 2, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_6.TextSize = New System.Drawing.Size(0, 0)
        '
        'lvBtnSaldoAteData
        '
        Me.lvBtnSaldoAteData.Caption = "lvBtn1"
        Me.lvBtnSaldoAteData.ColumnEdit = Me.hypDetalharAteData
        Me.lvBtnSaldoAteData.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_4
        Me.lvBtnSaldoAteData.Name = "lvBtnSaldoAteData"
        Me.lvBtnSaldoAteData.OptionsColumn.AllowEdit = False
        Me.lvBtnSaldoAteData.OptionsColumn.AllowFocus = False
        Me.lvBtnSaldoAteData.OptionsColumn.AllowSize = False
        Me.lvBtnSaldoAteData.OptionsFilter.AllowAutoFilter = False
        Me.lvBtnSaldoAteData.OptionsFilter.AllowFilter = False
        '
        'hypDetalharAteData
        '
        Me.hypDetalharAteData.AutoHeight = False
        Me.hypDetalharAteData.Name = "hypDetalharAteData"
        '
        'layoutViewField_LayoutViewColumn1_4
        '
        Me.layoutViewField_LayoutViewColumn1_4.EditorPreferredWidth = 20
        Me.layoutViewField_LayoutViewColumn1_4.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.layoutViewField_LayoutViewColumn1_4.ImageToTextDistance = 0
        Me.layoutViewField_LayoutViewColumn1_4.Location = New System.Drawing.Point(185, 20)
        Me.layoutViewField_LayoutViewColumn1_4.MaxSize = New System.Drawing.Size(25, 20)
        Me.layoutViewField_LayoutViewColumn1_4.MinSize = New System.Drawing.Size(25, 20)
        Me.layoutViewField_LayoutViewColumn1_4.Name = "layoutViewField_LayoutViewColumn1_4"
        Me.layoutViewField_LayoutViewColumn1_4.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_4.Size = New System.Drawing.Size(25, 20)
        Me.layoutViewField_LayoutViewColumn1_4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_LayoutViewColumn1_4.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1_4.TextVisible = False
        '
        'lvBtnSaldoAposData
        '
        Me.lvBtnSaldoAposData.Caption = "lvBtn2"
        Me.lvBtnSaldoAposData.ColumnEdit = Me.hypDetalharAposData
        Me.lvBtnSaldoAposData.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_5
        Me.lvBtnSaldoAposData.Name = "lvBtnSaldoAposData"
        Me.lvBtnSaldoAposData.OptionsColumn.AllowEdit = False
        Me.lvBtnSaldoAposData.OptionsColumn.AllowFocus = False
        Me.lvBtnSaldoAposData.OptionsColumn.AllowSize = False
        Me.lvBtnSaldoAposData.OptionsFilter.AllowAutoFilter = False
        Me.lvBtnSaldoAposData.OptionsFilter.AllowFilter = False
        '
        'hypDetalharAposData
        '
        Me.hypDetalharAposData.AutoHeight = False
        Me.hypDetalharAposData.Name = "hypDetalharAposData"
        '
        'layoutViewField_LayoutViewColumn1_5
        '
        Me.layoutViewField_LayoutViewColumn1_5.EditorPreferredWidth = 20
        Me.layoutViewField_LayoutViewColumn1_5.Location = New System.Drawing.Point(185, 40)
        Me.layoutViewField_LayoutViewColumn1_5.MaxSize = New System.Drawing.Size(25, 20)
        Me.layoutViewField_LayoutViewColumn1_5.MinSize = New System.Drawing.Size(25, 20)
        Me.layoutViewField_LayoutViewColumn1_5.Name = "layoutViewField_LayoutViewColumn1_5"
        Me.layoutViewField_LayoutViewColumn1_5.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 0, 2, 0)
        Me.layoutViewField_LayoutViewColumn1_5.Size = New System.Drawing.Size(25, 22)
        Me.layoutViewField_LayoutViewColumn1_5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_LayoutViewColumn1_5.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1_5.TextVisible = False
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CustomizationFormText = "TemplateCard"
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_LayoutViewColumn1, Me.layoutViewField_LayoutViewColumn1_1, Me.layoutViewField_LayoutViewColumn1_2, Me.layoutViewField_LayoutViewColumn1_4, Me.layoutViewField_LayoutViewColumn1_5, Me.layoutViewField_LayoutViewColumn1_3, Me.layoutViewField_LayoutViewColumn1_6})
        Me.LayoutViewCard1.Name = "layoutViewTemplateCard"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 0
        Me.LayoutViewCard1.Padding = New DevExpress.XtraLayout.Utils.Padding(11, 11, 11, 9)
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'btnDetalharAteData
        '
        Me.btnDetalharAteData.AutoHeight = False
        Me.btnDetalharAteData.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.btnDetalharAteData.Name = "btnDetalharAteData"
        '
        'btnDetalharAposData
        '
        Me.btnDetalharAposData.AutoHeight = False
        Me.btnDetalharAposData.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.btnDetalharAposData.Name = "btnDetalharAposData"
        '
        'imageCollection1
        '
        Me.imageCollection1.ImageStream = CType(resources.GetObject("imageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imageCollection1.Images.SetKeyName(0, "recurso_detalhar_32.png")
        Me.imageCollection1.Images.SetKeyName(1, "recurso_detalhar_rotacao_32.png")
        '
        'UcSaldos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControle)
        Me.Name = "UcSaldos"
        Me.Size = New System.Drawing.Size(314, 93)
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hypDetalharAteData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hypDetalharAposData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDetalharAteData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDetalharAposData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LvTipoDesconto As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents GridControle As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutCard As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents lvTitulo As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvSaldoAteData As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvSaldoAposData As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvBorderAteData As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvBtnSaldoAteData As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvBtnSaldoAposData As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private WithEvents imageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents lvBorderPosData As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents btnDetalharAteData As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents btnDetalharAposData As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents layoutViewField_LayoutViewColumn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_3 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_6 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_4 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_5 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
    Friend WithEvents hypDetalharAteData As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents hypDetalharAposData As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit


End Class
