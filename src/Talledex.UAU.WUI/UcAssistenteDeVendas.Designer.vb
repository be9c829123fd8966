<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcAssistenteDeVendas
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.GridControle = New DevExpress.XtraGrid.GridControl()
        Me.LayoutCard = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.NumeroGrupo = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LvTitulo = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.Item1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LvNumeroParcelas = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LvNumeroParcelas = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LvVencimento = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LvVencimento = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LvValorParcela = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LvValorParcela = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.lvBorder = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_lvBorder = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LvReceber = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.Item2 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Item1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvNumeroParcelas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvVencimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvValorParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_lvBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Item2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(-5, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(-5, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'GridControle
        '
        Me.GridControle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControle.Location = New System.Drawing.Point(0, 0)
        Me.GridControle.MainView = Me.LayoutCard
        Me.GridControle.Name = "GridControle"
        Me.GridControle.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemButtonEdit1, Me.RepositoryItemHyperLinkEdit1})
        Me.GridControle.ShowOnlyPredefinedDetails = True
        Me.GridControle.Size = New System.Drawing.Size(275, 231)
        Me.GridControle.TabIndex = 4
        Me.GridControle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutCard})
        '
        'LayoutCard
        '
        Me.LayoutCard.Appearance.Card.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.Card.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.Card.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.Card.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.LayoutCard.Appearance.Card.Options.UseBackColor = True
        Me.LayoutCard.Appearance.Card.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.CardCaption.BackColor = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.CardCaption.BackColor2 = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.CardCaption.BorderColor = System.Drawing.Color.FromArgb(139, 201, 254)
        Me.LayoutCard.Appearance.CardCaption.ForeColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.CardCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.CardCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.CardCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.CardCaption.Options.UseTextOptions = True
        Me.LayoutCard.Appearance.CardCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LayoutCard.Appearance.FieldCaption.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FieldCaption.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FieldCaption.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.FieldCaption.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold)
        Me.LayoutCard.Appearance.FieldCaption.ForeColor = System.Drawing.Color.Black
        Me.LayoutCard.Appearance.FieldCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FieldCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FieldCaption.Options.UseFont = True
        Me.LayoutCard.Appearance.FieldCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.FieldEditingValue.BackColor = System.Drawing.Color.Cornsilk
        Me.LayoutCard.Appearance.FieldEditingValue.BackColor2 = System.Drawing.Color.Cornsilk
        Me.LayoutCard.Appearance.FieldEditingValue.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.FieldEditingValue.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FieldEditingValue.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FieldValue.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FieldValue.BackColor2 = System.Drawing.SystemColors.Control
        Me.LayoutCard.Appearance.FieldValue.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.FieldValue.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.LayoutCard.Appearance.FieldValue.ForeColor = System.Drawing.Color.Black
        Me.LayoutCard.Appearance.FieldValue.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FieldValue.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FieldValue.Options.UseFont = True
        Me.LayoutCard.Appearance.FieldValue.Options.UseForeColor = True
        Me.LayoutCard.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.White
        Me.LayoutCard.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.LayoutCard.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(236, 246, 255)
        Me.LayoutCard.Appearance.FilterPanel.BackColor2 = System.Drawing.Color.White
        Me.LayoutCard.Appearance.FilterPanel.ForeColor = System.Drawing.Color.Black
        Me.LayoutCard.Appearance.FilterPanel.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FilterPanel.Options.UseForeColor = True
        Me.LayoutCard.Appearance.FocusedCardCaption.BackColor = System.Drawing.SystemColors.ControlDark
        Me.LayoutCard.Appearance.FocusedCardCaption.BackColor2 = System.Drawing.SystemColors.ControlDark
        Me.LayoutCard.Appearance.FocusedCardCaption.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.FocusedCardCaption.ForeColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.FocusedCardCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.FocusedCardCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.FocusedCardCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.LayoutCard.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.HideSelectionCardCaption.BackColor = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.HideSelectionCardCaption.BackColor2 = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.HideSelectionCardCaption.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.HideSelectionCardCaption.ForeColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.HideSelectionCardCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.HideSelectionCardCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.HideSelectionCardCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.SelectedCardCaption.BackColor = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.SelectedCardCaption.BackColor2 = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.SelectedCardCaption.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.SelectedCardCaption.ForeColor = System.Drawing.Color.Transparent
        Me.LayoutCard.Appearance.SelectedCardCaption.Options.UseBackColor = True
        Me.LayoutCard.Appearance.SelectedCardCaption.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.SelectedCardCaption.Options.UseForeColor = True
        Me.LayoutCard.Appearance.SelectionFrame.BackColor = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.SelectionFrame.BackColor2 = System.Drawing.Color.NavajoWhite
        Me.LayoutCard.Appearance.SelectionFrame.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.SelectionFrame.Options.UseBackColor = True
        Me.LayoutCard.Appearance.SelectionFrame.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.SeparatorLine.BackColor = System.Drawing.Color.White
        Me.LayoutCard.Appearance.SeparatorLine.BackColor2 = System.Drawing.Color.White
        Me.LayoutCard.Appearance.SeparatorLine.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.SeparatorLine.Options.UseBackColor = True
        Me.LayoutCard.Appearance.SeparatorLine.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.ViewBackground.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.ViewBackground.Options.UseBorderColor = True
        Me.LayoutCard.Appearance.ViewCaption.BorderColor = System.Drawing.Color.FromArgb(105, 170, 225)
        Me.LayoutCard.Appearance.ViewCaption.Options.UseBorderColor = True
        Me.LayoutCard.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.LayoutCard.CardHorzInterval = 0
        Me.LayoutCard.CardMinSize = New System.Drawing.Size(241, 90)
        Me.LayoutCard.CardVertInterval = 0
        Me.LayoutCard.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.NumeroGrupo, Me.LvTitulo, Me.LvNumeroParcelas, Me.LvVencimento, Me.LvValorParcela, Me.lvBorder, Me.LvReceber})
        Me.LayoutCard.GridControl = Me.GridControle
        Me.LayoutCard.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_LayoutViewColumn1})
        Me.LayoutCard.Name = "LayoutCard"
        Me.LayoutCard.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutCard.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutCard.OptionsBehavior.ScrollVisibility = CType(2, DevExpress.XtraGrid.Views.Base.ScrollVisibility)
        Me.LayoutCard.OptionsCustomization.AllowSort = False
        Me.LayoutCard.OptionsFilter.DefaultFilterEditorView = CType(2, DevExpress.XtraEditors.FilterEditorViewMode)
        Me.LayoutCard.OptionsFilter.ShowAllTableValuesInFilterPopup = True
        Me.LayoutCard.OptionsFilter.UseNewCustomFilterDialog = True
        Me.LayoutCard.OptionsFind.AllowFindPanel = False
        Me.LayoutCard.OptionsFind.ClearFindOnClose = False
        Me.LayoutCard.OptionsFind.FindDelay = 100
        Me.LayoutCard.OptionsFind.ShowClearButton = False
        Me.LayoutCard.OptionsFind.ShowCloseButton = False
        Me.LayoutCard.OptionsFind.ShowFindButton = False
        Me.LayoutCard.OptionsItemText.AlignMode = CType(3, DevExpress.XtraGrid.Views.Layout.FieldTextAlignMode)
        Me.LayoutCard.OptionsItemText.TextToControlDistance = 0
        Me.LayoutCard.OptionsLayout.Columns.AddNewColumns = False
        Me.LayoutCard.OptionsLayout.Columns.RemoveOldColumns = False
        Me.LayoutCard.OptionsSingleRecordMode.CardAlignment = CType(2, DevExpress.XtraGrid.Views.Layout.CardsAlignment)
        Me.LayoutCard.OptionsView.ContentAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.LayoutCard.OptionsView.PartialCardWrapThreshold = 50
        Me.LayoutCard.OptionsView.ShowButtonMode = CType(1, DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum)
        Me.LayoutCard.OptionsView.ShowCardCaption = False
        Me.LayoutCard.OptionsView.ShowCardExpandButton = False
        Me.LayoutCard.OptionsView.ShowCardLines = False
        Me.LayoutCard.OptionsView.ShowHeaderPanel = False
        Me.LayoutCard.OptionsView.ViewMode = CType(2, DevExpress.XtraGrid.Views.Layout.LayoutViewMode)
        Me.LayoutCard.PaintStyleName = "WindowsXP"
        Me.LayoutCard.TemplateCard = Me.LayoutViewCard1
        '
        'NumeroGrupo
        '
        Me.NumeroGrupo.Caption = "NumeroGrupo"
        Me.NumeroGrupo.LayoutViewField = Me.layoutViewField_LayoutViewColumn1
        Me.NumeroGrupo.Name = "NumeroGrupo"
        Me.NumeroGrupo.OptionsColumn.AllowEdit = False
        Me.NumeroGrupo.OptionsColumn.AllowFocus = False
        Me.NumeroGrupo.OptionsColumn.AllowMove = False
        Me.NumeroGrupo.OptionsFilter.AllowAutoFilter = False
        Me.NumeroGrupo.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LayoutViewColumn1
        '
        Me.layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 10
        Me.layoutViewField_LayoutViewColumn1.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        Me.layoutViewField_LayoutViewColumn1.Size = New System.Drawing.Size(301, 126)
        Me.layoutViewField_LayoutViewColumn1.TextSize = New System.Drawing.Size(116, 20)
        '
        'LvTitulo
        '
        Me.LvTitulo.AppearanceCell.BackColor = System.Drawing.Color.CadetBlue
        Me.LvTitulo.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Bold)
        Me.LvTitulo.AppearanceCell.Options.UseBackColor = True
        Me.LvTitulo.AppearanceCell.Options.UseFont = True
        Me.LvTitulo.AppearanceCell.Options.UseTextOptions = True
        Me.LvTitulo.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LvTitulo.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.5!, System.Drawing.FontStyle.Bold)
        Me.LvTitulo.AppearanceHeader.Options.UseFont = True
        Me.LvTitulo.LayoutViewField = Me.Item1
        Me.LvTitulo.Name = "LvTitulo"
        Me.LvTitulo.OptionsColumn.AllowEdit = False
        Me.LvTitulo.OptionsColumn.AllowFocus = False
        Me.LvTitulo.OptionsColumn.AllowMove = False
        Me.LvTitulo.OptionsFilter.AllowAutoFilter = False
        Me.LvTitulo.OptionsFilter.AllowFilter = False
        '
        'Item1
        '
        Me.Item1.EditorPreferredWidth = 224
        Me.Item1.Location = New System.Drawing.Point(15, 0)
        Me.Item1.Name = "Item1"
        Me.Item1.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.Item1.Size = New System.Drawing.Size(246, 22)
        Me.Item1.TextSize = New System.Drawing.Size(0, 20)
        '
        'LvNumeroParcelas
        '
        Me.LvNumeroParcelas.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvNumeroParcelas.AppearanceCell.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LvNumeroParcelas.AppearanceCell.Options.UseFont = True
        Me.LvNumeroParcelas.AppearanceCell.Options.UseForeColor = True
        Me.LvNumeroParcelas.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvNumeroParcelas.AppearanceHeader.Options.UseFont = True
        Me.LvNumeroParcelas.Caption = "Nº de parcelas"
        Me.LvNumeroParcelas.CustomizationCaption = "Numero de parcelas"
        Me.LvNumeroParcelas.LayoutViewField = Me.layoutViewField_LvNumeroParcelas
        Me.LvNumeroParcelas.Name = "LvNumeroParcelas"
        Me.LvNumeroParcelas.OptionsColumn.AllowMove = False
        Me.LvNumeroParcelas.OptionsFilter.AllowAutoFilter = False
        Me.LvNumeroParcelas.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LvNumeroParcelas
        '
        Me.layoutViewField_LvNumeroParcelas.EditorPreferredWidth = 48
        Me.layoutViewField_LvNumeroParcelas.Location = New System.Drawing.Point(15, 22)
        Me.layoutViewField_LvNumeroParcelas.Name = "layoutViewField_LvNumeroParcelas"
        Me.layoutViewField_LvNumeroParcelas.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 20, 1, 1)
        Me.layoutViewField_LvNumeroParcelas.Size = New System.Drawing.Size(173, 24)
        Me.layoutViewField_LvNumeroParcelas.TextSize = New System.Drawing.Size(90, 20)
        '
        'LvVencimento
        '
        Me.LvVencimento.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvVencimento.AppearanceCell.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LvVencimento.AppearanceCell.Options.UseFont = True
        Me.LvVencimento.AppearanceCell.Options.UseForeColor = True
        Me.LvVencimento.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvVencimento.AppearanceHeader.Options.UseFont = True
        Me.LvVencimento.Caption = "Vencimento 1ª parcela"
        Me.LvVencimento.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.LvVencimento.CustomizationCaption = "Vencimento 1ª parcela"
        Me.LvVencimento.LayoutViewField = Me.layoutViewField_LvVencimento
        Me.LvVencimento.Name = "LvVencimento"
        Me.LvVencimento.OptionsColumn.AllowMove = False
        Me.LvVencimento.OptionsFilter.AllowAutoFilter = False
        Me.LvVencimento.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LvVencimento
        '
        Me.layoutViewField_LvVencimento.EditorPreferredWidth = 55
        Me.layoutViewField_LvVencimento.Location = New System.Drawing.Point(15, 46)
        Me.layoutViewField_LvVencimento.Name = "layoutViewField_LvVencimento"
        Me.layoutViewField_LvVencimento.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 80, 1, 1)
        Me.layoutViewField_LvVencimento.Size = New System.Drawing.Size(246, 22)
        Me.layoutViewField_LvVencimento.TextSize = New System.Drawing.Size(90, 20)
        '
        'LvValorParcela
        '
        Me.LvValorParcela.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvValorParcela.AppearanceCell.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LvValorParcela.AppearanceCell.Options.UseFont = True
        Me.LvValorParcela.AppearanceCell.Options.UseForeColor = True
        Me.LvValorParcela.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvValorParcela.AppearanceHeader.Options.UseFont = True
        Me.LvValorParcela.Caption = "Valor da parcela"
        Me.LvValorParcela.CustomizationCaption = "Valor da parcela"
        Me.LvValorParcela.DisplayFormat.FormatString = "n2"
        Me.LvValorParcela.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LvValorParcela.LayoutViewField = Me.layoutViewField_LvValorParcela
        Me.LvValorParcela.Name = "LvValorParcela"
        Me.LvValorParcela.OptionsColumn.AllowMove = False
        Me.LvValorParcela.OptionsFilter.AllowAutoFilter = False
        Me.LvValorParcela.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_LvValorParcela
        '
        Me.layoutViewField_LvValorParcela.EditorPreferredWidth = 55
        Me.layoutViewField_LvValorParcela.Location = New System.Drawing.Point(15, 68)
        Me.layoutViewField_LvValorParcela.Name = "layoutViewField_LvValorParcela"
        Me.layoutViewField_LvValorParcela.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 80, 1, 1)
        Me.layoutViewField_LvValorParcela.Size = New System.Drawing.Size(246, 42)
        Me.layoutViewField_LvValorParcela.TextSize = New System.Drawing.Size(90, 20)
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
        Me.lvBorder.OptionsFilter.AllowAutoFilter = False
        Me.lvBorder.OptionsFilter.AllowFilter = False
        '
        'layoutViewField_lvBorder
        '
        Me.layoutViewField_lvBorder.EditorPreferredWidth = 13
        Me.layoutViewField_lvBorder.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_lvBorder.MaxSize = New System.Drawing.Size(15, 90)
        Me.layoutViewField_lvBorder.MinSize = New System.Drawing.Size(15, 90)
        Me.layoutViewField_lvBorder.Name = "layoutViewField_lvBorder"
        Me.layoutViewField_lvBorder.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_lvBorder.Size = New System.Drawing.Size(15, 110)
        Me.layoutViewField_lvBorder.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_lvBorder.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_lvBorder.TextVisible = False
        '
        'LvReceber
        '
        Me.LvReceber.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvReceber.AppearanceCell.Options.UseFont = True
        Me.LvReceber.AppearanceCell.Options.UseTextOptions = True
        Me.LvReceber.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LvReceber.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.LvReceber.AppearanceHeader.Options.UseFont = True
        Me.LvReceber.AppearanceHeader.Options.UseTextOptions = True
        Me.LvReceber.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LvReceber.Caption = "Receber"
        Me.LvReceber.ColumnEdit = Me.RepositoryItemHyperLinkEdit1
        Me.LvReceber.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.LvReceber.LayoutViewField = Me.Item2
        Me.LvReceber.Name = "LvReceber"
        Me.LvReceber.OptionsColumn.AllowEdit = False
        Me.LvReceber.OptionsColumn.AllowMove = False
        Me.LvReceber.OptionsFilter.AllowAutoFilter = False
        Me.LvReceber.OptionsFilter.AllowFilter = False
        '
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit1.Caption = "Receber"
        Me.RepositoryItemHyperLinkEdit1.ContextImageOptions.Image = CType(My.Resources.Resources._1473471753_resolutions_16, System.Drawing.Image)
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'Item2
        '
        Me.Item2.EditorPreferredWidth = 24
        Me.Item2.Location = New System.Drawing.Point(188, 22)
        Me.Item2.Name = "Item2"
        Me.Item2.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 2, 1, 1)
        Me.Item2.Size = New System.Drawing.Size(73, 24)
        Me.Item2.TextSize = New System.Drawing.Size(40, 20)
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CustomizationFormText = "TemplateCard"
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_LvVencimento, Me.layoutViewField_LvValorParcela, Me.layoutViewField_lvBorder, Me.Item1, Me.layoutViewField_LvNumeroParcelas, Me.Item2})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 0
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemCheckEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Caption = "Receber"
        Me.RepositoryItemCheckEdit1.GlyphAlignment = My.MySettings.Default.Alinhamento
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'UcAssistenteDeVendas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControle)
        Me.Name = "UcAssistenteDeVendas"
        Me.Size = New System.Drawing.Size(275, 234)
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Item1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvNumeroParcelas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvVencimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvValorParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_lvBorder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Item2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControle As DevExpress.XtraGrid.GridControl

    Friend WithEvents LayoutCard As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents LvTitulo As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvReceber As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvNumeroParcelas As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvVencimento As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvValorParcela As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents lvBorder As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents NumeroGrupo As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents layoutViewField_LayoutViewColumn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents Item1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvNumeroParcelas As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvVencimento As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvValorParcela As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_lvBorder As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents Item2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
End Class
