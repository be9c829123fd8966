Namespace LayoutViewControlUAU
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcLayoutHorizontal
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
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcLayoutHorizontal))
        Me.GridControle = New DevExpress.XtraGrid.GridControl()
        Me.LayoutCard = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.LvDescricao = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvEmpresa = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvObra = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvFornecedor = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvVerbaSolicitada = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvJustificativa = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemMemoEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.LvSolicitacao = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvTipo = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvValorAtual = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvVerbaDisponivel = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvTotalCompra = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvBorder = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.lvImagem = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.imageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.toolTipLayoutView = New DevExpress.Utils.ToolTipController(Me.components)
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.layoutViewField1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField2 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField3 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField4 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField5 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField6 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.item5 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.layoutViewField11 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField7 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField8 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField12 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField10 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField9 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.item5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControle
        '
        Me.GridControle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControle.Location = New System.Drawing.Point(3, 3)
        Me.GridControle.MainView = Me.LayoutCard
        Me.GridControle.Name = "GridControle"
        Me.GridControle.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemTextEdit1, Me.RepositoryItemMemoEdit2, Me.RepositoryItemButtonEdit1})
        Me.GridControle.ShowOnlyPredefinedDetails = True
        Me.GridControle.Size = New System.Drawing.Size(612, 87)
        Me.GridControle.TabIndex = 6
        Me.GridControle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutCard})
        '
        'LayoutCard
        '
        Me.LayoutCard.Appearance.Card.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.Card.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.Card.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.Card.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.LayoutCard.Appearance.Card.Options.UseBackColor = True
        Me.LayoutCard.Appearance.Card.Options.UseBorderColor = True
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
        Me.LayoutCard.Appearance.FilterPanel.BackColor2 = System.Drawing.Color.White
        Me.LayoutCard.Appearance.FilterPanel.ForeColor = System.Drawing.Color.Black
        Me.LayoutCard.Appearance.FilterPanel.Options.UseBackColor = True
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
        Me.LayoutCard.Appearance.SelectionFrame.BackColor = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.SelectionFrame.BackColor2 = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.SelectionFrame.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.SelectionFrame.Options.UseBackColor = True
        Me.LayoutCard.Appearance.SelectionFrame.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.SeparatorLine.BackColor = System.Drawing.Color.White
        Me.LayoutCard.Appearance.SeparatorLine.BackColor2 = System.Drawing.Color.White
        Me.LayoutCard.Appearance.SeparatorLine.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.SeparatorLine.Options.UseBackColor = True
        Me.LayoutCard.Appearance.SeparatorLine.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.ViewBackground.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.ViewBackground.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.ViewCaption.BorderColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.LayoutCard.Appearance.ViewCaption.Options.UseBorderColor = True
        Me.LayoutCard.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.LayoutCard.CardHorzInterval = 1
        Me.LayoutCard.CardMinSize = New System.Drawing.Size(272, 162)
        Me.LayoutCard.CardVertInterval = 1
        Me.LayoutCard.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.LvDescricao, Me.LvEmpresa, Me.LvObra, Me.LvFornecedor, Me.LvVerbaSolicitada, Me.LvJustificativa, Me.LvSolicitacao, Me.LvTipo, Me.LvValorAtual, Me.LvVerbaDisponivel, Me.LvTotalCompra, Me.LvBorder, Me.lvImagem})
        Me.LayoutCard.GridControl = Me.GridControle
        Me.LayoutCard.Name = "LayoutCard"
        Me.LayoutCard.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutCard.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutCard.OptionsBehavior.ScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.LayoutCard.OptionsFind.AllowFindPanel = False
        Me.LayoutCard.OptionsFind.ClearFindOnClose = False
        Me.LayoutCard.OptionsFind.HighlightFindResults = False
        Me.LayoutCard.OptionsFind.ShowClearButton = False
        Me.LayoutCard.OptionsFind.ShowCloseButton = False
        Me.LayoutCard.OptionsFind.ShowFindButton = False
        Me.LayoutCard.OptionsItemText.AlignMode = DevExpress.XtraGrid.Views.Layout.FieldTextAlignMode.AutoSize
        Me.LayoutCard.OptionsItemText.TextToControlDistance = 0
        Me.LayoutCard.OptionsLayout.Columns.AddNewColumns = False
        Me.LayoutCard.OptionsLayout.Columns.RemoveOldColumns = False
        Me.LayoutCard.OptionsSingleRecordMode.CardAlignment = DevExpress.XtraGrid.Views.Layout.CardsAlignment.Far
        Me.LayoutCard.OptionsView.ContentAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.LayoutCard.OptionsView.PartialCardWrapThreshold = 50
        Me.LayoutCard.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.LayoutCard.OptionsView.ShowCardCaption = False
        Me.LayoutCard.OptionsView.ShowCardLines = False
        Me.LayoutCard.OptionsView.ShowFieldHints = False
        Me.LayoutCard.OptionsView.ShowHeaderPanel = False
        Me.LayoutCard.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.Column
        Me.LayoutCard.PaintStyleName = "WindowsXP"
        Me.LayoutCard.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.LvSolicitacao, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.LayoutCard.TemplateCard = Me.LayoutViewCard1
        '
        'LvDescricao
        '
        Me.LvDescricao.Caption = " Descrição"
        Me.LvDescricao.CustomizationCaption = " Descrição"
        Me.LvDescricao.LayoutViewField = Me.layoutViewField1
        Me.LvDescricao.Name = "LvDescricao"
        Me.LvDescricao.OptionsColumn.AllowEdit = False
        Me.LvDescricao.OptionsColumn.AllowFocus = False
        Me.LvDescricao.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvDescricao.OptionsFilter.AllowAutoFilter = False
        Me.LvDescricao.OptionsFilter.AllowFilter = False
        Me.LvDescricao.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'LvEmpresa
        '
        Me.LvEmpresa.Caption = " Empresa"
        Me.LvEmpresa.CustomizationCaption = " Empresa"
        Me.LvEmpresa.LayoutViewField = Me.layoutViewField3
        Me.LvEmpresa.Name = "LvEmpresa"
        Me.LvEmpresa.OptionsColumn.AllowEdit = False
        Me.LvEmpresa.OptionsColumn.AllowFocus = False
        Me.LvEmpresa.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvEmpresa.OptionsFilter.AllowAutoFilter = False
        Me.LvEmpresa.OptionsFilter.AllowFilter = False
        '
        'LvObra
        '
        Me.LvObra.Caption = " Obra"
        Me.LvObra.CustomizationCaption = " Obra"
        Me.LvObra.LayoutViewField = Me.layoutViewField5
        Me.LvObra.Name = "LvObra"
        Me.LvObra.OptionsColumn.AllowEdit = False
        Me.LvObra.OptionsColumn.AllowFocus = False
        Me.LvObra.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvObra.OptionsFilter.AllowAutoFilter = False
        Me.LvObra.OptionsFilter.AllowFilter = False
        Me.LvObra.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'LvFornecedor
        '
        Me.LvFornecedor.Caption = " Fornecedor"
        Me.LvFornecedor.CustomizationCaption = " Fornecedor"
        Me.LvFornecedor.LayoutViewField = Me.layoutViewField6
        Me.LvFornecedor.Name = "LvFornecedor"
        Me.LvFornecedor.OptionsColumn.AllowEdit = False
        Me.LvFornecedor.OptionsColumn.AllowFocus = False
        Me.LvFornecedor.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvFornecedor.OptionsFilter.AllowAutoFilter = False
        Me.LvFornecedor.OptionsFilter.AllowFilter = False
        '
        'LvVerbaSolicitada
        '
        Me.LvVerbaSolicitada.AppearanceCell.Options.UseTextOptions = True
        Me.LvVerbaSolicitada.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LvVerbaSolicitada.Caption = "Verba solicitada"
        Me.LvVerbaSolicitada.CustomizationCaption = "Verba solicitada"
        Me.LvVerbaSolicitada.DisplayFormat.FormatString = "n2"
        Me.LvVerbaSolicitada.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LvVerbaSolicitada.LayoutViewField = Me.layoutViewField10
        Me.LvVerbaSolicitada.Name = "LvVerbaSolicitada"
        Me.LvVerbaSolicitada.OptionsColumn.AllowEdit = False
        Me.LvVerbaSolicitada.OptionsColumn.AllowFocus = False
        Me.LvVerbaSolicitada.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvVerbaSolicitada.OptionsFilter.AllowAutoFilter = False
        Me.LvVerbaSolicitada.OptionsFilter.AllowFilter = False
        Me.LvVerbaSolicitada.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'LvJustificativa
        '
        Me.LvJustificativa.Caption = "Justificativa"
        Me.LvJustificativa.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.LvJustificativa.CustomizationCaption = " Justificativa"
        Me.LvJustificativa.LayoutViewField = Me.layoutViewField12
        Me.LvJustificativa.Name = "LvJustificativa"
        Me.LvJustificativa.OptionsColumn.AllowEdit = False
        Me.LvJustificativa.OptionsColumn.AllowFocus = False
        Me.LvJustificativa.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvJustificativa.OptionsFilter.AllowAutoFilter = False
        Me.LvJustificativa.OptionsFilter.AllowFilter = False
        Me.LvJustificativa.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'RepositoryItemMemoEdit2
        '
        Me.RepositoryItemMemoEdit2.Name = "RepositoryItemMemoEdit2"
        '
        'LvSolicitacao
        '
        Me.LvSolicitacao.Caption = "Solicitação"
        Me.LvSolicitacao.CustomizationCaption = "Solicitação"
        Me.LvSolicitacao.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LvSolicitacao.LayoutViewField = Me.layoutViewField2
        Me.LvSolicitacao.Name = "LvSolicitacao"
        Me.LvSolicitacao.OptionsColumn.AllowEdit = False
        Me.LvSolicitacao.OptionsColumn.AllowFocus = False
        Me.LvSolicitacao.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvSolicitacao.OptionsFilter.AllowAutoFilter = False
        Me.LvSolicitacao.OptionsFilter.AllowFilter = False
        Me.LvSolicitacao.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'LvTipo
        '
        Me.LvTipo.Caption = "Tipo"
        Me.LvTipo.CustomizationCaption = "Tipo"
        Me.LvTipo.DisplayFormat.FormatString = "dd/MM/yyyy hh:mm"
        Me.LvTipo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.LvTipo.LayoutViewField = Me.layoutViewField4
        Me.LvTipo.Name = "LvTipo"
        Me.LvTipo.OptionsColumn.AllowEdit = False
        Me.LvTipo.OptionsColumn.AllowFocus = False
        Me.LvTipo.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvTipo.OptionsFilter.AllowAutoFilter = False
        Me.LvTipo.OptionsFilter.AllowFilter = False
        Me.LvTipo.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'LvValorAtual
        '
        Me.LvValorAtual.Caption = "Valor atual"
        Me.LvValorAtual.CustomizationCaption = "Valor atual"
        Me.LvValorAtual.DisplayFormat.FormatString = "n2"
        Me.LvValorAtual.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LvValorAtual.LayoutViewField = Me.layoutViewField7
        Me.LvValorAtual.Name = "LvValorAtual"
        Me.LvValorAtual.OptionsColumn.AllowEdit = False
        Me.LvValorAtual.OptionsColumn.AllowFocus = False
        Me.LvValorAtual.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvValorAtual.OptionsFilter.AllowAutoFilter = False
        Me.LvValorAtual.OptionsFilter.AllowFilter = False
        Me.LvValorAtual.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'LvVerbaDisponivel
        '
        Me.LvVerbaDisponivel.Caption = "Verba disponível"
        Me.LvVerbaDisponivel.CustomizationCaption = "Verba disponível"
        Me.LvVerbaDisponivel.DisplayFormat.FormatString = "n2"
        Me.LvVerbaDisponivel.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LvVerbaDisponivel.LayoutViewField = Me.layoutViewField8
        Me.LvVerbaDisponivel.Name = "LvVerbaDisponivel"
        Me.LvVerbaDisponivel.OptionsColumn.AllowEdit = False
        Me.LvVerbaDisponivel.OptionsColumn.AllowFocus = False
        Me.LvVerbaDisponivel.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvVerbaDisponivel.OptionsFilter.AllowAutoFilter = False
        Me.LvVerbaDisponivel.OptionsFilter.AllowFilter = False
        Me.LvVerbaDisponivel.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'LvTotalCompra
        '
        Me.LvTotalCompra.Caption = "Total da compra"
        Me.LvTotalCompra.CustomizationCaption = "Total da compra"
        Me.LvTotalCompra.DisplayFormat.FormatString = "n2"
        Me.LvTotalCompra.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LvTotalCompra.LayoutViewField = Me.layoutViewField9
        Me.LvTotalCompra.Name = "LvTotalCompra"
        Me.LvTotalCompra.OptionsColumn.AllowEdit = False
        Me.LvTotalCompra.OptionsColumn.AllowFocus = False
        Me.LvTotalCompra.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvTotalCompra.OptionsFilter.AllowAutoFilter = False
        Me.LvTotalCompra.OptionsFilter.AllowFilter = False
        Me.LvTotalCompra.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'LvBorder
        '
        Me.LvBorder.Caption = "LvBorder"
        Me.LvBorder.CustomizationCaption = "LvBorder"
        Me.LvBorder.LayoutViewField = Me.layoutViewField11
        Me.LvBorder.Name = "LvBorder"
        Me.LvBorder.OptionsColumn.AllowEdit = False
        Me.LvBorder.OptionsColumn.AllowFocus = False
        Me.LvBorder.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.LvBorder.OptionsFilter.AllowAutoFilter = False
        Me.LvBorder.OptionsFilter.AllowFilter = False
        Me.LvBorder.OptionsFilter.ImmediateUpdateAutoFilter = False
        '
        'lvImagem
        '
        Me.lvImagem.Caption = "lvImagem"
        Me.lvImagem.ColumnEdit = Me.RepositoryItemButtonEdit1
        Me.lvImagem.FieldName = "vejamais"
        Me.lvImagem.LayoutViewField = Me.layoutViewField_LayoutViewColumn1
        Me.lvImagem.Name = "lvImagem"
        Me.lvImagem.OptionsField.SortFilterButtonShowMode = DevExpress.XtraGrid.Views.Layout.SortFilterButtonShowMode.FilterButton
        Me.lvImagem.OptionsFilter.AllowAutoFilter = False
        Me.lvImagem.OptionsFilter.AllowFilter = False
        Me.lvImagem.OptionsFilter.ImmediateUpdateAutoFilter = False
        Me.lvImagem.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), "Justificativa da solicitação.")})
        Me.RepositoryItemButtonEdit1.ButtonsStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'imageCollection1
        '
        Me.imageCollection1.ImageStream = CType(resources.GetObject("imageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imageCollection1.Images.SetKeyName(0, "RecursosUau_Aprovado.jpg")
        Me.imageCollection1.Images.SetKeyName(1, "RecursosUau_Reprovado.jpg")
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CustomizationFormText = "TemplateCard"
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField1, Me.layoutViewField2, Me.layoutViewField3, Me.layoutViewField4, Me.layoutViewField5, Me.layoutViewField6, Me.item5, Me.layoutViewField11, Me.layoutViewField7, Me.layoutViewField8, Me.layoutViewField12, Me.layoutViewField10, Me.layoutViewField9, Me.layoutViewField_LayoutViewColumn1})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 0
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'layoutViewField1
        '
        Me.layoutViewField1.EditorPreferredWidth = 182
        Me.layoutViewField1.Location = New System.Drawing.Point(21, 0)
        Me.layoutViewField1.Name = "layoutViewField1"
        Me.layoutViewField1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField1.Size = New System.Drawing.Size(287, 20)
        Me.layoutViewField1.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField2
        '
        Me.layoutViewField2.EditorPreferredWidth = 239
        Me.layoutViewField2.Location = New System.Drawing.Point(308, 0)
        Me.layoutViewField2.Name = "layoutViewField2"
        Me.layoutViewField2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField2.Size = New System.Drawing.Size(345, 20)
        Me.layoutViewField2.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField3
        '
        Me.layoutViewField3.EditorPreferredWidth = 182
        Me.layoutViewField3.Location = New System.Drawing.Point(21, 20)
        Me.layoutViewField3.Name = "layoutViewField3"
        Me.layoutViewField3.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField3.Size = New System.Drawing.Size(287, 20)
        Me.layoutViewField3.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField4
        '
        Me.layoutViewField4.EditorPreferredWidth = 239
        Me.layoutViewField4.Location = New System.Drawing.Point(308, 20)
        Me.layoutViewField4.Name = "layoutViewField4"
        Me.layoutViewField4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField4.Size = New System.Drawing.Size(345, 20)
        Me.layoutViewField4.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField5
        '
        Me.layoutViewField5.EditorPreferredWidth = 182
        Me.layoutViewField5.Location = New System.Drawing.Point(21, 40)
        Me.layoutViewField5.Name = "layoutViewField5"
        Me.layoutViewField5.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField5.Size = New System.Drawing.Size(287, 20)
        Me.layoutViewField5.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField6
        '
        Me.layoutViewField6.EditorPreferredWidth = 182
        Me.layoutViewField6.Location = New System.Drawing.Point(21, 60)
        Me.layoutViewField6.Name = "layoutViewField6"
        Me.layoutViewField6.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField6.Size = New System.Drawing.Size(287, 20)
        Me.layoutViewField6.TextSize = New System.Drawing.Size(96, 20)
        '
        'item5
        '
        Me.item5.AllowHotTrack = False
        Me.item5.CustomizationFormText = "item2"
        Me.item5.Location = New System.Drawing.Point(0, 140)
        Me.item5.Name = "item5"
        Me.item5.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.item5.Size = New System.Drawing.Size(653, 26)
        '
        'layoutViewField11
        '
        Me.layoutViewField11.EditorPreferredWidth = 20
        Me.layoutViewField11.ImageToTextDistance = 0
        Me.layoutViewField11.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField11.MaxSize = New System.Drawing.Size(0, 140)
        Me.layoutViewField11.MinSize = New System.Drawing.Size(20, 140)
        Me.layoutViewField11.Name = "layoutViewField11"
        Me.layoutViewField11.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField11.Size = New System.Drawing.Size(21, 140)
        Me.layoutViewField11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField11.TextSize = New System.Drawing.Size(0, 0)
        '
        'layoutViewField7
        '
        Me.layoutViewField7.EditorPreferredWidth = 239
        Me.layoutViewField7.Location = New System.Drawing.Point(308, 40)
        Me.layoutViewField7.Name = "layoutViewField7"
        Me.layoutViewField7.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField7.Size = New System.Drawing.Size(345, 20)
        Me.layoutViewField7.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField8
        '
        Me.layoutViewField8.EditorPreferredWidth = 239
        Me.layoutViewField8.Location = New System.Drawing.Point(308, 60)
        Me.layoutViewField8.Name = "layoutViewField8"
        Me.layoutViewField8.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField8.Size = New System.Drawing.Size(345, 20)
        Me.layoutViewField8.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField12
        '
        Me.layoutViewField12.EditorPreferredWidth = 491
        Me.layoutViewField12.Location = New System.Drawing.Point(21, 100)
        Me.layoutViewField12.MaxSize = New System.Drawing.Size(0, 40)
        Me.layoutViewField12.MinSize = New System.Drawing.Size(116, 40)
        Me.layoutViewField12.Name = "layoutViewField12"
        Me.layoutViewField12.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField12.Size = New System.Drawing.Size(605, 40)
        Me.layoutViewField12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField12.TextSize = New System.Drawing.Size(96, 40)
        '
        'layoutViewField10
        '
        Me.layoutViewField10.EditorPreferredWidth = 182
        Me.layoutViewField10.Location = New System.Drawing.Point(21, 80)
        Me.layoutViewField10.Name = "layoutViewField10"
        Me.layoutViewField10.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField10.Size = New System.Drawing.Size(287, 20)
        Me.layoutViewField10.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField9
        '
        Me.layoutViewField9.EditorPreferredWidth = 239
        Me.layoutViewField9.Location = New System.Drawing.Point(308, 80)
        Me.layoutViewField9.Name = "layoutViewField9"
        Me.layoutViewField9.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField9.Size = New System.Drawing.Size(345, 20)
        Me.layoutViewField9.TextSize = New System.Drawing.Size(96, 20)
        '
        'layoutViewField_LayoutViewColumn1
        '
        Me.layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 26
        Me.layoutViewField_LayoutViewColumn1.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.layoutViewField_LayoutViewColumn1.ImageToTextDistance = 0
        Me.layoutViewField_LayoutViewColumn1.Location = New System.Drawing.Point(626, 100)
        Me.layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        Me.layoutViewField_LayoutViewColumn1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1.Size = New System.Drawing.Size(27, 40)
        Me.layoutViewField_LayoutViewColumn1.TextSize = New System.Drawing.Size(0, 40)
        '
        'UcLayoutHorizontal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControle)
        Me.Name = "UcLayoutHorizontal"
        Me.Size = New System.Drawing.Size(618, 93)
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.item5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControle As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutCard As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents LvDescricao As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvEmpresa As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvObra As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvFornecedor As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvTotalCompra As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvSolicitacao As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvTipo As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvValorAtual As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvVerbaDisponivel As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvVerbaSolicitada As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvBorder As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvImagem As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private WithEvents imageCollection1 As DevExpress.Utils.ImageCollection
    Private WithEvents toolTipLayoutView As DevExpress.Utils.ToolTipController
    Friend WithEvents LvJustificativa As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemMemoEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents layoutViewField1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField3 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField5 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField6 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField10 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField12 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField4 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField7 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField8 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField9 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField11 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
    Friend WithEvents item5 As DevExpress.XtraLayout.SimpleSeparator
End Class
End Namespace
