Namespace ChartControlUAU
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class UcGrafico
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Me.pnlGrafico = New DevExpress.XtraEditors.PanelControl()
        Me.chart = New DevExpress.XtraCharts.ChartControl()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barOptions = New DevExpress.XtraBars.Bar()
        Me.btnLayout = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.btnImagem = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPdf = New DevExpress.XtraBars.BarButtonItem()
        Me.btnXls = New DevExpress.XtraBars.BarButtonItem()
        Me.btnHTML = New DevExpress.XtraBars.BarButtonItem()
        Me.chkLabl = New DevExpress.XtraBars.BarCheckItem()
        Me.btnCopiar = New DevExpress.XtraBars.BarButtonItem()
        Me.chkRotulo = New DevExpress.XtraBars.BarCheckItem()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarLinkContainerItem1 = New DevExpress.XtraBars.BarLinkContainerItem()
        Me.RepositoryItemPopupContainerEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.RepositoryItemFontEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
        CType(Me.pnlGrafico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGrafico.SuspendLayout()
        CType(Me.chart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlGrafico
        '
        Me.pnlGrafico.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlGrafico.Controls.Add(Me.chart)
        Me.pnlGrafico.Location = New System.Drawing.Point(3, 37)
        Me.pnlGrafico.Name = "pnlGrafico"
        Me.pnlGrafico.Size = New System.Drawing.Size(642, 338)
        Me.pnlGrafico.TabIndex = 5
        '
        'chart
        '
        Me.chart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.chart.Location = New System.Drawing.Point(7, 5)
        Me.chart.Name = "chart"
        Me.chart.PaletteName = "Mixed"
        Me.chart.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        SideBySideBarSeriesLabel1.LineVisibility = DevExpress.Utils.DefaultBoolean.[True]
        Me.chart.SeriesTemplate.Label = SideBySideBarSeriesLabel1
        Me.chart.Size = New System.Drawing.Size(632, 328)
        Me.chart.TabIndex = 1
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.Text = "Tools"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barOptions})
        Me.BarManager1.Controller = Me.BarAndDockingController1
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnLayout, Me.BarLinkContainerItem1, Me.BarSubItem1, Me.btnImagem, Me.btnPdf, Me.btnXls, Me.btnHTML, Me.chkLabl, Me.btnCopiar, Me.chkRotulo})
        Me.BarManager1.MaxItemId = 21
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPopupContainerEdit1, Me.RepositoryItemFontEdit1})
        '
        'barOptions
        '
        Me.barOptions.BarName = "Tools"
        Me.barOptions.DockCol = 0
        Me.barOptions.DockRow = 0
        Me.barOptions.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barOptions.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnLayout, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSubItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.chkLabl, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnCopiar, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.chkRotulo, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.barOptions.OptionsBar.AllowQuickCustomization = False
        Me.barOptions.OptionsBar.DrawDragBorder = False
        Me.barOptions.Text = "Tools"
        '
        'btnLayout
        '
        Me.btnLayout.Caption = "Aparência"
        Me.btnLayout.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.Layout
        Me.btnLayout.Id = 0
        Me.btnLayout.ImageIndex = 0
        Me.btnLayout.ItemAppearance.Normal.Options.UseImage = True
        Me.btnLayout.Name = "btnLayout"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Exportar"
        Me.BarSubItem1.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.Exportar
        Me.BarSubItem1.Id = 6
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnImagem), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPdf), New DevExpress.XtraBars.LinkPersistInfo(Me.btnXls), New DevExpress.XtraBars.LinkPersistInfo(Me.btnHTML)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'btnImagem
        '
        Me.btnImagem.Caption = "Imagem"
        Me.btnImagem.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.Imagem
        Me.btnImagem.Id = 10
        Me.btnImagem.Name = "btnImagem"
        '
        'btnPdf
        '
        Me.btnPdf.Caption = "Pdf"
        Me.btnPdf.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.pdf
        Me.btnPdf.Id = 11
        Me.btnPdf.Name = "btnPdf"
        '
        'btnXls
        '
        Me.btnXls.Caption = "Xls"
        Me.btnXls.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.Excel
        Me.btnXls.Id = 12
        Me.btnXls.Name = "btnXls"
        '
        'btnHTML
        '
        Me.btnHTML.Caption = "HTML"
        Me.btnHTML.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.Html
        Me.btnHTML.Id = 16
        Me.btnHTML.Name = "btnHTML"
        '
        'chkLabl
        '
        Me.chkLabl.Caption = "Mostrar valores"
        Me.chkLabl.Checked = True
        Me.chkLabl.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.label
        Me.chkLabl.Id = 18
        Me.chkLabl.Name = "chkLabl"
        '
        'btnCopiar
        '
        Me.btnCopiar.Caption = "Copiar Gráfico"
        Me.btnCopiar.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.Copiar
        Me.btnCopiar.Id = 19
        Me.btnCopiar.Name = "btnCopiar"
        '
        'chkRotulo
        '
        Me.chkRotulo.Caption = "Girar Rótulo"
        Me.chkRotulo.Glyph = Global.Talledex.UAU.WUI.My.Resources.Resources.Girar
        Me.chkRotulo.Id = 20
        Me.chkRotulo.Name = "chkRotulo"
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.PropertiesBar.DefaultGlyphSize = New System.Drawing.Size(16, 16)
        Me.BarAndDockingController1.PropertiesBar.DefaultLargeGlyphSize = New System.Drawing.Size(32, 32)
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(648, 36)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 378)
        Me.barDockControlBottom.Size = New System.Drawing.Size(648, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 36)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 342)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(648, 36)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 342)
        '
        'BarLinkContainerItem1
        '
        Me.BarLinkContainerItem1.Caption = "lmkm"
        Me.BarLinkContainerItem1.Id = 3
        Me.BarLinkContainerItem1.Name = "BarLinkContainerItem1"
        '
        'RepositoryItemPopupContainerEdit1
        '
        Me.RepositoryItemPopupContainerEdit1.AutoHeight = False
        Me.RepositoryItemPopupContainerEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemPopupContainerEdit1.Name = "RepositoryItemPopupContainerEdit1"
        '
        'RepositoryItemFontEdit1
        '
        Me.RepositoryItemFontEdit1.AutoHeight = False
        Me.RepositoryItemFontEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemFontEdit1.Name = "RepositoryItemFontEdit1"
        '
        'UcGrafico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlGrafico)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "UcGrafico"
        Me.Size = New System.Drawing.Size(648, 378)
        CType(Me.pnlGrafico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGrafico.ResumeLayout(False)
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlGrafico As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barOptions As DevExpress.XtraBars.Bar
    Friend WithEvents btnLayout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnImagem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPdf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnXls As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarLinkContainerItem1 As DevExpress.XtraBars.BarLinkContainerItem
    Friend WithEvents RepositoryItemPopupContainerEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents RepositoryItemFontEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemFontEdit
    Friend WithEvents btnHTML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chkLabl As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnCopiar As DevExpress.XtraBars.BarButtonItem
    Public WithEvents chart As DevExpress.XtraCharts.ChartControl
    Friend WithEvents chkRotulo As DevExpress.XtraBars.BarCheckItem

End Class
End Namespace
