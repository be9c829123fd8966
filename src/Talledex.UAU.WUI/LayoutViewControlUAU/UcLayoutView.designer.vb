Namespace LayoutViewControlUAU
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcLayoutView
    Inherits System.Windows.Forms.UserControl

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcLayoutView))
        Me.GridControle = New DevExpress.XtraGrid.GridControl
        Me.LayoutCard = New DevExpress.XtraGrid.Views.Layout.LayoutView
        Me.LvCodigo = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.LvCotacao = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.LvTipo = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.LvData = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.LvEmpresa = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.LvObra = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.LvSolicitante = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.LvImpacto = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.lvBorder = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.LvStatus = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.lvImagem = New DevExpress.XtraGrid.Columns.LayoutViewColumn
        Me.imageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.toolTipLayoutView = New DevExpress.Utils.ToolTipController(Me.components)
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard
        Me.layoutViewField_LvSolicitante = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.layoutViewField_LvImpacto = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.layoutViewField_LvTipo = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.layoutViewField_LvData = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.layoutViewField_lvBorder = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.item1 = New DevExpress.XtraLayout.SimpleSeparator
        Me.layoutViewField_LvCodigo = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.layoutViewField_LayoutViewColumn1_2 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.LayoutViewField_LvCotacao = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.layoutViewField_LayoutViewColumn1_1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.layoutViewField_LvObra = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        Me.layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvSolicitante, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvImpacto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_lvBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.item1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvCodigo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewField_LvCotacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvObra, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GridControle.ShowOnlyPredefinedDetails = True
        Me.GridControle.Size = New System.Drawing.Size(335, 306)
        Me.GridControle.TabIndex = 3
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
        Me.LayoutCard.CardHorzInterval = 3
        Me.LayoutCard.CardMinSize = New System.Drawing.Size(291, 140)
        Me.LayoutCard.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.LvCodigo, Me.LvCotacao, Me.LvTipo, Me.LvData, Me.LvEmpresa, Me.LvObra, Me.LvSolicitante, Me.LvImpacto, Me.lvBorder, Me.LvStatus, Me.lvImagem})
        Me.LayoutCard.GridControl = Me.GridControle
        Me.LayoutCard.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_LayoutViewColumn1})
        Me.LayoutCard.Name = "LayoutCard"
        Me.LayoutCard.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutCard.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutCard.OptionsCustomization.AllowSort = False
        Me.LayoutCard.OptionsFilter.ColumnFilterPopupMode = DevExpress.XtraGrid.Columns.ColumnFilterPopupMode.Excel
        Me.LayoutCard.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        Me.LayoutCard.OptionsFilter.ShowAllTableValuesInFilterPopup = True
        Me.LayoutCard.OptionsFilter.UseNewCustomFilterDialog = True
        Me.LayoutCard.OptionsFind.AlwaysVisible = True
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
        Me.LayoutCard.OptionsView.PartialCardWrapThreshold = 50
        Me.LayoutCard.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.LayoutCard.OptionsView.ShowCardCaption = False
        Me.LayoutCard.OptionsView.ShowCardLines = False
        Me.LayoutCard.OptionsView.ShowHeaderPanel = False
        Me.LayoutCard.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.Column
        Me.LayoutCard.PaintStyleName = "WindowsXP"
        Me.LayoutCard.TemplateCard = Me.LayoutViewCard1
        '
        'LvCodigo
        '
        Me.LvCodigo.Caption = "Código"
        Me.LvCodigo.CustomizationCaption = "Código"
        Me.LvCodigo.LayoutViewField = Me.layoutViewField_LvCodigo
        Me.LvCodigo.Name = "LvCodigo"
        Me.LvCodigo.OptionsColumn.AllowEdit = False
        Me.LvCodigo.OptionsColumn.AllowFocus = False
        Me.LvCodigo.OptionsColumn.AllowIncrementalSearch = False
        '
        'LvCotacao
        '
        Me.LvCotacao.Caption = "Cotação"
        Me.LvCotacao.CustomizationCaption = "Cotação"
        Me.LvCotacao.LayoutViewField = Me.LayoutViewField_LvCotacao
        Me.LvCotacao.Name = "LvCotacao"
        Me.LvCotacao.OptionsColumn.AllowEdit = False
        Me.LvCotacao.OptionsColumn.AllowFocus = False
        '
        'LvTipo
        '
        Me.LvTipo.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold)
        Me.LvTipo.AppearanceCell.Options.UseFont = True
        Me.LvTipo.Caption = "Tipo"
        Me.LvTipo.CustomizationCaption = "Tipo"
        Me.LvTipo.LayoutViewField = Me.layoutViewField_LvTipo
        Me.LvTipo.Name = "LvTipo"
        Me.LvTipo.OptionsColumn.AllowEdit = False
        Me.LvTipo.OptionsColumn.AllowFocus = False
        Me.LvTipo.OptionsEditForm.CaptionLocation = DevExpress.XtraGrid.EditForm.EditFormColumnCaptionLocation.Top
        '
        'LvData
        '
        Me.LvData.Caption = "Data"
        Me.LvData.CustomizationCaption = "Data"
        Me.LvData.LayoutViewField = Me.layoutViewField_LvData
        Me.LvData.Name = "LvData"
        Me.LvData.OptionsColumn.AllowEdit = False
        Me.LvData.OptionsColumn.AllowFocus = False
        Me.LvData.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        '
        'LvEmpresa
        '
        Me.LvEmpresa.Caption = "Empresa"
        Me.LvEmpresa.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_1
        Me.LvEmpresa.Name = "LvEmpresa"
        Me.LvEmpresa.OptionsColumn.AllowEdit = False
        Me.LvEmpresa.OptionsColumn.AllowFocus = False
        '
        'LvObra
        '
        Me.LvObra.Caption = "Obra"
        Me.LvObra.CustomizationCaption = "Obra"
        Me.LvObra.LayoutViewField = Me.layoutViewField_LvObra
        Me.LvObra.Name = "LvObra"
        Me.LvObra.OptionsColumn.AllowEdit = False
        Me.LvObra.OptionsColumn.AllowFocus = False
        '
        'LvSolicitante
        '
        Me.LvSolicitante.Caption = "Solicitante"
        Me.LvSolicitante.CustomizationCaption = "Solicitante"
        Me.LvSolicitante.LayoutViewField = Me.layoutViewField_LvSolicitante
        Me.LvSolicitante.Name = "LvSolicitante"
        Me.LvSolicitante.OptionsColumn.AllowEdit = False
        Me.LvSolicitante.OptionsColumn.AllowFocus = False
        '
        'LvImpacto
        '
        Me.LvImpacto.Caption = "Valor solicitação"
        Me.LvImpacto.CustomizationCaption = "Valor solicitação"
        Me.LvImpacto.DisplayFormat.FormatString = "n2"
        Me.LvImpacto.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LvImpacto.LayoutViewField = Me.layoutViewField_LvImpacto
        Me.LvImpacto.Name = "LvImpacto"
        Me.LvImpacto.OptionsColumn.AllowEdit = False
        Me.LvImpacto.OptionsColumn.AllowFocus = False
        '
        'lvBorder
        '
        Me.lvBorder.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.lvBorder.AppearanceCell.Options.UseFont = True
        Me.lvBorder.Caption = "Border"
        Me.lvBorder.LayoutViewField = Me.layoutViewField_lvBorder
        Me.lvBorder.Name = "lvBorder"
        Me.lvBorder.OptionsColumn.AllowEdit = False
        Me.lvBorder.OptionsColumn.AllowFocus = False
        Me.lvBorder.OptionsColumn.AllowMove = False
        '
        'LvStatus
        '
        Me.LvStatus.Caption = "Status"
        Me.LvStatus.LayoutViewField = Me.layoutViewField_LayoutViewColumn1
        Me.LvStatus.Name = "LvStatus"
        Me.LvStatus.OptionsColumn.AllowEdit = False
        Me.LvStatus.OptionsColumn.AllowFocus = False
        Me.LvStatus.OptionsFilter.AllowAutoFilter = False
        Me.LvStatus.OptionsFilter.AllowFilter = False
        '
        'lvImagem
        '
        Me.lvImagem.Caption = "lvImagem"
        Me.lvImagem.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_2
        Me.lvImagem.Name = "lvImagem"
        Me.lvImagem.OptionsColumn.AllowEdit = False
        Me.lvImagem.OptionsColumn.AllowFocus = False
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
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_LvSolicitante, Me.layoutViewField_LvImpacto, Me.layoutViewField_LvTipo, Me.layoutViewField_LvData, Me.layoutViewField_lvBorder, Me.item1, Me.layoutViewField_LvCodigo, Me.layoutViewField_LayoutViewColumn1_2, Me.LayoutViewField_LvCotacao, Me.layoutViewField_LayoutViewColumn1_1, Me.layoutViewField_LvObra})
        Me.LayoutViewCard1.Name = "layoutViewTemplateCard"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 0
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'layoutViewField_LvSolicitante
        '
        Me.layoutViewField_LvSolicitante.EditorPreferredWidth = 184
        Me.layoutViewField_LvSolicitante.Location = New System.Drawing.Point(27, 100)
        Me.layoutViewField_LvSolicitante.Name = "layoutViewField_LvSolicitante"
        Me.layoutViewField_LvSolicitante.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LvSolicitante.Size = New System.Drawing.Size(284, 20)
        Me.layoutViewField_LvSolicitante.TextSize = New System.Drawing.Size(85, 20)
        '
        'layoutViewField_LvImpacto
        '
        Me.layoutViewField_LvImpacto.EditorPreferredWidth = 168
        Me.layoutViewField_LvImpacto.Location = New System.Drawing.Point(27, 120)
        Me.layoutViewField_LvImpacto.Name = "layoutViewField_LvImpacto"
        Me.layoutViewField_LvImpacto.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LvImpacto.Size = New System.Drawing.Size(267, 40)
        Me.layoutViewField_LvImpacto.TextSize = New System.Drawing.Size(85, 20)
        '
        'layoutViewField_LvTipo
        '
        Me.layoutViewField_LvTipo.ContentVisible = False
        Me.layoutViewField_LvTipo.EditorPreferredWidth = 148
        Me.layoutViewField_LvTipo.Location = New System.Drawing.Point(27, 0)
        Me.layoutViewField_LvTipo.Name = "layoutViewField_LvTipo"
        Me.layoutViewField_LvTipo.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LvTipo.Size = New System.Drawing.Size(156, 20)
        Me.layoutViewField_LvTipo.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LvTipo.TextVisible = False
        '
        'layoutViewField_LvData
        '
        Me.layoutViewField_LvData.ContentVisible = False
        Me.layoutViewField_LvData.EditorPreferredWidth = 121
        Me.layoutViewField_LvData.Location = New System.Drawing.Point(183, 0)
        Me.layoutViewField_LvData.Name = "layoutViewField_LvData"
        Me.layoutViewField_LvData.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LvData.Size = New System.Drawing.Size(128, 20)
        Me.layoutViewField_LvData.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LvData.TextVisible = False
        '
        'layoutViewField_lvBorder
        '
        Me.layoutViewField_lvBorder.EditorPreferredWidth = 20
        Me.layoutViewField_lvBorder.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_lvBorder.MaxSize = New System.Drawing.Size(0, 120)
        Me.layoutViewField_lvBorder.MinSize = New System.Drawing.Size(20, 120)
        Me.layoutViewField_lvBorder.Name = "layoutViewField_lvBorder"
        Me.layoutViewField_lvBorder.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_lvBorder.Size = New System.Drawing.Size(21, 160)
        Me.layoutViewField_lvBorder.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_lvBorder.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_lvBorder.TextVisible = False
        '
        'item1
        '
        Me.item1.AllowHotTrack = False
        Me.item1.CustomizationFormText = "item1"
        Me.item1.Location = New System.Drawing.Point(21, 0)
        Me.item1.Name = "item1"
        Me.item1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.item1.Size = New System.Drawing.Size(6, 160)
        '
        'layoutViewField_LvCodigo
        '
        Me.layoutViewField_LvCodigo.EditorPreferredWidth = 184
        Me.layoutViewField_LvCodigo.Location = New System.Drawing.Point(27, 20)
        Me.layoutViewField_LvCodigo.Name = "layoutViewField_LvCodigo"
        Me.layoutViewField_LvCodigo.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LvCodigo.Size = New System.Drawing.Size(284, 20)
        Me.layoutViewField_LvCodigo.TextSize = New System.Drawing.Size(85, 20)
        '
        'layoutViewField_LayoutViewColumn1_2
        '
        Me.layoutViewField_LayoutViewColumn1_2.EditorPreferredWidth = 16
        Me.layoutViewField_LayoutViewColumn1_2.ImageToTextDistance = 0
        Me.layoutViewField_LayoutViewColumn1_2.Location = New System.Drawing.Point(294, 120)
        Me.layoutViewField_LayoutViewColumn1_2.Name = "layoutViewField_LayoutViewColumn1_2"
        Me.layoutViewField_LayoutViewColumn1_2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_2.Size = New System.Drawing.Size(17, 40)
        Me.layoutViewField_LayoutViewColumn1_2.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1_2.TextVisible = False
        '
        'LayoutViewField_LvCotacao
        '
        Me.LayoutViewField_LvCotacao.EditorPreferredWidth = 184
        Me.LayoutViewField_LvCotacao.Location = New System.Drawing.Point(27, 40)
        Me.LayoutViewField_LvCotacao.Name = "LayoutViewField_LvCotacao"
        Me.LayoutViewField_LvCotacao.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutViewField_LvCotacao.Size = New System.Drawing.Size(284, 20)
        Me.LayoutViewField_LvCotacao.TextSize = New System.Drawing.Size(85, 20)
        '
        'layoutViewField_LayoutViewColumn1_1
        '
        Me.layoutViewField_LayoutViewColumn1_1.EditorPreferredWidth = 184
        Me.layoutViewField_LayoutViewColumn1_1.Location = New System.Drawing.Point(27, 60)
        Me.layoutViewField_LayoutViewColumn1_1.Name = "layoutViewField_LayoutViewColumn1_1"
        Me.layoutViewField_LayoutViewColumn1_1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_1.Size = New System.Drawing.Size(284, 20)
        Me.layoutViewField_LayoutViewColumn1_1.TextSize = New System.Drawing.Size(85, 20)
        '
        'layoutViewField_LvObra
        '
        Me.layoutViewField_LvObra.EditorPreferredWidth = 184
        Me.layoutViewField_LvObra.Location = New System.Drawing.Point(27, 80)
        Me.layoutViewField_LvObra.Name = "layoutViewField_LvObra"
        Me.layoutViewField_LvObra.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LvObra.Size = New System.Drawing.Size(284, 20)
        Me.layoutViewField_LvObra.TextSize = New System.Drawing.Size(85, 20)
        '
        'layoutViewField_LayoutViewColumn1
        '
        Me.layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 10
        Me.layoutViewField_LayoutViewColumn1.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        Me.layoutViewField_LayoutViewColumn1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1.Size = New System.Drawing.Size(291, 140)
        Me.layoutViewField_LayoutViewColumn1.TextSize = New System.Drawing.Size(85, 20)
        '
        'UcLayoutView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControle)
        Me.Name = "UcLayoutView"
        Me.Size = New System.Drawing.Size(338, 324)
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvSolicitante, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvImpacto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvTipo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_lvBorder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.item1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvCodigo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewField_LvCotacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvObra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControle As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutCard As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents LvCodigo As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvData As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvObra As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvSolicitante As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvImpacto As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvTipo As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvBorder As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvStatus As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvEmpresa As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvImagem As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Private WithEvents imageCollection1 As DevExpress.Utils.ImageCollection
    Private WithEvents toolTipLayoutView As DevExpress.Utils.ToolTipController
    Friend WithEvents LvCotacao As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LvCodigo As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewField_LvCotacao As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvTipo As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvData As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvObra As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvSolicitante As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvImpacto As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_lvBorder As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
    Friend WithEvents item1 As DevExpress.XtraLayout.SimpleSeparator

End Class
End Namespace
