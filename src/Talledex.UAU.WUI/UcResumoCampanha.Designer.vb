<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcResumoCampanha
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GridControle = New DevExpress.XtraGrid.GridControl()
        Me.LayoutCard = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.LvTipo = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.LvTipoDesconto = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.RepObra = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.Item1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewField_LvTipoDesconto = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepObra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Item1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LvTipoDesconto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.GridControle.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemButtonEdit1, Me.RepositoryItemHyperLinkEdit1, Me.RepObra})
        Me.GridControle.ShowOnlyPredefinedDetails = True
        Me.GridControle.Size = New System.Drawing.Size(490, 49)
        Me.GridControle.TabIndex = 9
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
        Me.LayoutCard.CardHorzInterval = 0
        Me.LayoutCard.CardMinSize = New System.Drawing.Size(472, 45)
        Me.LayoutCard.CardVertInterval = 0
        Me.LayoutCard.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.LvTipo, Me.LvTipoDesconto})
        Me.LayoutCard.GridControl = Me.GridControle
        Me.LayoutCard.Name = "LayoutCard"
        Me.LayoutCard.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.LayoutCard.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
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
        Me.LayoutCard.OptionsView.PartialCardWrapThreshold = 50
        Me.LayoutCard.OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.LayoutCard.OptionsView.ShowCardCaption = False
        Me.LayoutCard.OptionsView.ShowCardExpandButton = False
        Me.LayoutCard.OptionsView.ShowCardLines = False
        Me.LayoutCard.OptionsView.ShowHeaderPanel = False
        Me.LayoutCard.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.MultiColumn
        Me.LayoutCard.PaintStyleName = "WindowsXP"
        Me.LayoutCard.TemplateCard = Me.LayoutViewCard1
        '
        'LvTipo
        '
        Me.LvTipo.AppearanceCell.BackColor = System.Drawing.Color.CadetBlue
        Me.LvTipo.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LvTipo.AppearanceCell.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LvTipo.AppearanceCell.ForeColor = System.Drawing.Color.White
        Me.LvTipo.AppearanceCell.Options.UseBackColor = True
        Me.LvTipo.AppearanceCell.Options.UseFont = True
        Me.LvTipo.AppearanceCell.Options.UseForeColor = True
        Me.LvTipo.AppearanceCell.Options.UseTextOptions = True
        Me.LvTipo.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LvTipo.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LvTipo.AppearanceHeader.Options.UseFont = True
        Me.LvTipo.LayoutViewField = Me.Item1
        Me.LvTipo.Name = "LvTipo"
        Me.LvTipo.OptionsColumn.AllowEdit = False
        Me.LvTipo.OptionsColumn.AllowMove = False
        Me.LvTipo.OptionsFilter.AllowFilter = False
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
        Me.LvTipoDesconto.LayoutViewField = Me.layoutViewField_LvTipoDesconto
        Me.LvTipoDesconto.Name = "LvTipoDesconto"
        Me.LvTipoDesconto.OptionsColumn.AllowEdit = False
        Me.LvTipoDesconto.OptionsColumn.AllowMove = False
        Me.LvTipoDesconto.OptionsFilter.AllowFilter = False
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
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit1.Caption = "Receber"
        Me.RepositoryItemHyperLinkEdit1.ContextImage = My.Resources.Resources._1473471753_resolutions_16
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'RepObra
        '
        Me.RepObra.AutoHeight = False
        Me.RepObra.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepObra.Items.AddRange(New Object() {"0 - Em construção", "1 - Concluída", "2 - Ambas"})
        Me.RepObra.Name = "RepObra"
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CustomizationFormText = "TemplateCard"
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.Item1, Me.layoutViewField_LvTipoDesconto})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 0
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'Item1
        '
        Me.Item1.EditorPreferredWidth = 470
        Me.Item1.Location = New System.Drawing.Point(0, 0)
        Me.Item1.Name = "Item1"
        Me.Item1.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.Item1.Size = New System.Drawing.Size(492, 22)
        Me.Item1.TextSize = New System.Drawing.Size(0, 20)
        '
        'layoutViewField_LvTipoDesconto
        '
        Me.layoutViewField_LvTipoDesconto.AppearanceItemCaption.Options.UseTextOptions = True
        Me.layoutViewField_LvTipoDesconto.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.layoutViewField_LvTipoDesconto.EditorPreferredWidth = 467
        Me.layoutViewField_LvTipoDesconto.Location = New System.Drawing.Point(0, 22)
        Me.layoutViewField_LvTipoDesconto.Name = "layoutViewField_LvTipoDesconto"
        Me.layoutViewField_LvTipoDesconto.Padding = New DevExpress.XtraLayout.Utils.Padding(1, 4, 1, 1)
        Me.layoutViewField_LvTipoDesconto.Size = New System.Drawing.Size(492, 42)
        Me.layoutViewField_LvTipoDesconto.TextSize = New System.Drawing.Size(0, 20)
        '
        'UcResumoCampanha
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.WindowText
        Me.Controls.Add(Me.GridControle)
        Me.Name = "UcResumoCampanha"
        Me.Size = New System.Drawing.Size(493, 49)
        CType(Me.GridControle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepObra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Item1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LvTipoDesconto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControle As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutCard As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents LvTipo As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents LvTipoDesconto As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents RepObra As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents Item1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LvTipoDesconto As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard

End Class
