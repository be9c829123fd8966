/*
 * Builds annual withholding statements for legal-entity suppliers as a DevExpress report. Carregar
 * reads the menu parameters and runs up to three queries: the paying company, CSLL/COFINS/PIS
 * payments and IRRF income. It turns each person found into two models, a CSLL statement followed
 * by an IRRF statement, and hands the list to StartReport. The constructor removes the base
 * class's header and footer controls, adds its own bottom line and page number to FimPagina, and
 * forces Arial fonts and 1.5 black borders. Before each detail band prints, Detalhes_BeforePrint
 * copies the current model's texts into the fixed controls, rebuilds the grid for the four-column
 * CSLL or five-column IRRF layout, and moves the footer panel and page break below the grid. The
 * grid row count is the only value that shifts the vertical layout, so MontarGridDinamico and
 * AjustarLayoutAbaixoGrid must compute the grid height with the same formula.
 */
using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes.Enum;
using Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes.Models;
using Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes.Query;
using Talledex.UAU.Reports.Imagens;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;

namespace Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes
{
    /// <summary>
    /// Relatório de Informes de Rendimentos PJ (CSLL e IRRF).
    ///
    /// PADRÃO OFICIAL DA RECEITA FEDERAL DO BRASIL:
    /// <list type="bullet">
    ///   <item>Fonte Arial em 100% do documento</item>
    ///   <item>Bordas pretas espessas (1,5px) em TUDO</item>
    ///   <item>Nenhum elemento visual colorido</item>
    /// </list>
    ///
    /// Geração por PESSOA JURÍDICA com retenção:
    /// Se um CNPJ teve retenções em múltiplos meses, todos aparecem em um único informe.
    ///
    /// PARÂMETROS DE MENU UAU:
    /// <list type="bullet">
    ///   <item>AnoRef (número)                        : Ano-calendário</item>
    ///   <item>ConfiguracaoNumero (número, default: 0): Configuração global</item>
    ///   <item>ResponsavelNome (texto, default: vazio): Nome responsável</item>
    /// </list>
    /// </summary>
    public class ComprovanteRetencoesReports : UAUReportsObject
    {
        // GRIDS — HEIGHT e GRID_Y FIXOS; WIDTH é dinâmico via LarguraUtil
        private const double PESO_C1_5COL    = 0.55;
        /// <summary>
        /// Five-column (IRRF) cell weights, with PESO_C1_5COL declared just above; the five sum to
        /// 8.0, so each column gets its weight over 8 of the row width. For example, the
        /// description column gets 4.2/8 = 52.5% of a 770-wide row, about 404. MontarGridDinamico
        /// and AjustarPesosHeaderGrid both read these values, which keeps data cells aligned under
        /// header cells. PESO_C1_5COL is also the weight of the header table's logo column in
        /// InitializeComponent.
        /// </summary>
        private const double PESO_C2_5COL    = 0.75;
        private const double PESO_C3_5COL    = 4.2;
        private const double PESO_C4_5COL    = 1.25;
        private const double PESO_C5_5COL    = 1.25;
        /// <summary>
        /// Four-column weights, all 2.0. PESO_C1_4COL and PESO_C2_4COL are the designer weights of
        /// the narrow cells in the PJ and paying-source tables. The CSLL grid uses the literal 2 in
        /// MontarGridDinamico and AjustarPesosHeaderGrid, which gives four equal columns.
        /// </summary>
        private const double PESO_C1_4COL    = 2.0;
        private const double PESO_C2_4COL    = 2.0;
        private const double PESO_C4_4COL    = 2.0;
        private const double PESO_C5_4COL    = 2.0;
        /// <summary>
        /// Height of each data row. MontarGridDinamico and AjustarLayoutAbaixoGrid both compute the
        /// grid as GRID_HEADER_HEIGHT plus this value times the row count, with the count taken as
        /// at least one.
        /// </summary>
        private const float  GRID_ROW_HEIGHT = 25f;
        private const float  GRID_HEADER_HEIGHT = 25f;
        private const float  SECTION_GAP     = 5f;
        /// <summary>
        /// 294 is xrLblSecao3's designer position (274) plus its height (20), so the grid starts
        /// right under the section 3 title. Both the designer location and AjustarLayoutAbaixoGrid
        /// read this constant, so moving the grid means changing only this value.
        /// </summary>
        private const float  GRID_Y          = 294f; // Fixo para padronização de todos os elementos

        /// <summary>
        /// Espaço horizontal útil entre margens esquerda e direita.
        /// PageWidth - Margins.Left - Margins.Right.
        /// </summary>
        private float LarguraUtil => PageWidth - Margins.Left - Margins.Right;

        /// <summary>
        /// Título exibido no cabeçalho do relatório (aba/janela do sistema).
        /// </summary>
        public override string TituloReport => "Informe de Rendimentos PJ";

        /// <summary>
        /// Construtor do relatório: desativa o carregamento de controles da classe base e
        /// remove o cabeçalho/rodapé padrão após a inicialização do designer.
        /// </summary>
        public ComprovanteRetencoesReports()
        {
            // Evita que a classe base carregue controles antes do InitializeComponent.
            CarregarControles = false;

            // Inicializa os componentes visuais definidos no Designer.
            InitializeComponent();

            // Remove cabeçalho padrão (não utiliza mais o Cabecario)
            if (Cabecario.Controls.Contains(pcLogo))
                Cabecario.Controls.Remove(pcLogo);
            // Each removal is guarded by Contains, so a control the designer has placed elsewhere
            // (pcLogo sits in xrTblCabecalhoCellLogo) stays where it is. The same pattern repeats
            // for the footer controls below.
            if (Cabecario.Controls.Contains(xrlTitulo))
                Cabecario.Controls.Remove(xrlTitulo);
            if (Cabecario.Controls.Contains(xrlSubtitulo))
                Cabecario.Controls.Remove(xrlSubtitulo);
            if (Cabecario.Controls.Contains(xrlDescricaoEmpresa))
                Cabecario.Controls.Remove(xrlDescricaoEmpresa);
            if (Cabecario.Controls.Contains(xrTable1))
                Cabecario.Controls.Remove(xrTable1);
            if (Cabecario.Controls.Contains(xrlCabecarioLine))
                Cabecario.Controls.Remove(xrlCabecarioLine);

            // Altura do cabeçalho passa a ser zero (não vai mais usar o Cabecario inteiro)
            Cabecario.HeightF = 0;

            // Mantém a Logo na tabela xrTblCabecalho da banda Detalhes
            pcLogo.Image = ImagensHelpers.GetLogoReceitaFederal() ?? ImagensHelpers.GetLogoRepublica();

            // Remove rodapé padrão (não utiliza mais o Rodape)
            if (Rodape.Controls.Contains(xrlRodapeLine))
                Rodape.Controls.Remove(xrlRodapeLine);
            // The footer controls go the same way. Page numbering is rebuilt in FimPagina instead,
            // so the report keeps page numbers without the base Rodape band.
            if (Rodape.Controls.Contains(xrlMarcaUauReports))
                Rodape.Controls.Remove(xrlMarcaUauReports);
            if (Rodape.Controls.Contains(xrlcaptionPage))
                Rodape.Controls.Remove(xrlcaptionPage);
            if (Rodape.Controls.Contains(xrpPageTotal))
                Rodape.Controls.Remove(xrpPageTotal);
                
            // Oculta a banda de rodapé na área da página
            Rodape.HeightF = 0;

            // Rodapé padrão da Receita Federal agrupado na Band FimPagina
            // Linha espessa preta no rodapé da página
            xrBottomLine = new XRLine();
            // xrBottomLine and xrPageNumber are created here rather than in InitializeComponent.
            // Their widths come from LarguraUtil, which depends on the Margins that
            // InitializeComponent has just set, and AjustarLarguras resizes them again before each
            // print.
            xrBottomLine.Name = "xrBottomLine";
            xrBottomLine.SizeF = new SizeF(LarguraUtil, 2f);
            xrBottomLine.LineWidth = 2;
            xrBottomLine.ForeColor = Color.Black;
            xrBottomLine.LocationFloat = new DevExpress.Utils.PointFloat(0f, 0f);
            FimPagina.Controls.Add(xrBottomLine);

            // Numeração de Páginas "Pág. 1", "Pág. 2"
            xrPageNumber = new XRPageInfo();
            xrPageNumber.Name = "xrPageNumber";
            // {0} receives the current page number, so page 3 prints as "Pág. 3".
            xrPageNumber.Format = "Pág. {0}";
            xrPageNumber.Font = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrPageNumber.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            xrPageNumber.SizeF = new SizeF(LarguraUtil, 20f);
            xrPageNumber.LocationFloat = new DevExpress.Utils.PointFloat(0f, 2f);
            FimPagina.Controls.Add(xrPageNumber);

            // 25 covers the line (height 2 at y 0) and the page number (height 20 at y 2, ending
            // at y 22). This overrides the 10 set in InitializeComponent.
            FimPagina.HeightF = 25f;

            // Aplicações de adaptação visual (override em runtime de fontes e bordas)
            AplicarFonteArial();
            AplicarEstiloPretoForte();

            // Conecta evento de montagem dinâmica de grids antes da impressão
            Detalhes.BeforePrint += Detalhes_BeforePrint;
        }

        /// <summary>
        /// Aplica fonte Arial em todo o documento, sobrescrevendo Times New Roman.
        /// </summary>
        private void AplicarFonteArial()
        {
            // The report font and formattingRule1's font are replaced first. Each control listed
            // next keeps the size and weight the designer gave it and only changes family to
            // Arial. Grid data cells are not listed because MontarGridDinamico creates them with
            // their own 9pt Arial font.
            Font = new Font("Arial", 10F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            formattingRule1.Formatting.Font = new Font("Arial", 10F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));

            xrLblMinisterio.Font               = new Font("Arial", 11F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrLblSecretaria.Font               = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblCabecalhoCellTitulo.Font      = new Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrTblCabecalhoCellAnoCalendario.Font = new Font("Arial", 10F, FontStyle.Bold | FontStyle.Italic, GraphicsUnit.Point, ((byte)(0)));

            xrLblSecao1.Font                   = new Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrTblFontePagCellNomeLabel.Font    = new Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblFontePagCellCnpjLabel.Font    = new Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblFontePagCellNomeValor.Font    = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblFontePagCellCnpjValor.Font    = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));

            xrLblSecao2.Font                   = new Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrTblPJCellCol1Label.Font          = new Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblPJCellCol2Label.Font          = new Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblPJCellCol1Valor.Font          = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblPJCellCol2Valor.Font          = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));

            xrLblSecao3.Font                   = new Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            // Header cells H1 to H5 get bold 8pt Arial. H3 keeps this font even while
            // AjustarPesosHeaderGrid has it detached from the header row in the CSLL layout.
            xrTblGridCellH1.Font               = new Font("Arial", 8F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrTblGridCellH2.Font               = new Font("Arial", 8F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrTblGridCellH3.Font               = new Font("Arial", 8F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrTblGridCellH4.Font               = new Font("Arial", 8F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrTblGridCellH5.Font               = new Font("Arial", 8F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));

            xrLblSecao4.Font                   = new Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrLblInfoComplementares.Font       = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrLblSecao5.Font                   = new Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            xrTblResponsavelCellNomeLabel.Font = new Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblResponsavelCellDataLabel.Font = new Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblResponsavelCellAssinaturaLabel.Font = new Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblResponsavelCellNomeValor.Font = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblResponsavelCellDataValor.Font = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrTblResponsavelCellAssinaturaValor.Font = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            xrLblAprovacao.Font                = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
        }

        /// <summary>
        /// Garante estilo preto forte defensivamente como override em runtime.
        /// </summary>
        private void AplicarEstiloPretoForte()
        {
            // bordaCinza and textoCinza both hold black. The same width and colour are pushed down
            // to each table, row and cell.
            float  bordaEspessa = 1.5f;
            Color  bordaCinza   = Color.Black;

            Color textoCinza = Color.Black;

            // Only these five tables are walked. This runs once in the constructor, so the grid
            // data rows that MontarGridDinamico adds later are not visited here; only
            // xrTblGridRowHeader and its cells get these explicit settings.
            foreach (var tabela in new XRTable[] { xrTblCabecalho, xrTblFontePag, xrTblPJ, xrTblGrid, xrTblResponsavel })
            {
                tabela.BorderWidth   = bordaEspessa;
                tabela.BorderColor   = bordaCinza;
                tabela.ForeColor     = textoCinza;

                // Setting StylePriority.Use* to false makes DevExpress draw with the control's own
                // BorderWidth, BorderColor and ForeColor instead of the values of any assigned
                // style.
                tabela.StylePriority.UseBorderWidth = false;
                tabela.StylePriority.UseBorderColor = false;
                tabela.StylePriority.UseForeColor   = false;

                foreach (XRTableRow row in tabela.Rows)
                {
                    row.BorderWidth = bordaEspessa;
                    row.BorderColor = bordaCinza;
                    row.StylePriority.UseBorderWidth = false;
                    row.StylePriority.UseBorderColor = false;

                    foreach (XRTableCell cell in row.Cells)
                    {
                        cell.BorderWidth = bordaEspessa;
                        cell.BorderColor = bordaCinza;
                        cell.StylePriority.UseBorderWidth = false;
                        cell.StylePriority.UseBorderColor = false;
                    }
                }
            }

            // xrLblInfoComplementares is a bordered label, not a table, so it needs the same
            // settings applied directly.
            xrLblInfoComplementares.BorderWidth = bordaEspessa;
            xrLblInfoComplementares.BorderColor = bordaCinza;
            xrLblInfoComplementares.ForeColor   = textoCinza;
            xrLblInfoComplementares.StylePriority.UseBorderWidth = false;
            xrLblInfoComplementares.StylePriority.UseBorderColor = false;
            xrLblInfoComplementares.StylePriority.UseForeColor   = false;

            // The section titles, the approval label and the ministry labels have no borders in
            // the designer, so only their text colour is forced.
            foreach (XRLabel lbl in new XRLabel[] { xrLblSecao1, xrLblSecao2, xrLblSecao3, xrLblSecao4, xrLblSecao5, xrLblAprovacao, xrLblMinisterio, xrLblSecretaria })
            {
                lbl.ForeColor = textoCinza;
                lbl.StylePriority.UseForeColor = false;
            }
        }

        /// <summary>
        /// Evento disparado antes de imprimir cada relatório.
        /// Monta o layout dinâmico e popula os grids com dados do modelo atual.
        /// </summary>
        private void Detalhes_BeforePrint(object sender, PrintEventArgs e)
        {
            // Any exception sets e.Cancel and is then rethrown, so the failure still reaches
            // whoever started the print instead of being swallowed.
            try
            {
                // GetCurrentRow yields the data item for this band. Any item that is not a
                // ComprovanteRetencoesModelReport leaves the band exactly as the previous model
                // left it.
                var model = GetCurrentRow() as ComprovanteRetencoesModelReport;
                if (model == null) return;

                // These controls have no data binding in the designer, so their texts are copied
                // by hand for each model. Value cells such as FontePagNome, PjCol1Valor and
                // PjCol2Valor are bound and fill themselves.
                xrLblMinisterio.Text = model.TextoMinisterio;
                xrTblCabecalhoCellTitulo.Text = model.TituloDocumento;
                xrTblCabecalhoCellAnoCalendario.Text = model.AnoCalendario;

                xrTblFontePagCellNomeLabel.Text = model.FontePagNomeLabel;

                // Seção 2: Título
                xrLblSecao2.Text = model.TituloSecao2;

                // Seção 3: Título
                xrLblSecao3.Text = model.TituloSecao3;

                // Seção 2 PJ Headers dinâmicos
                xrTblPJCellCol1Label.Text = model.PjCol1Label;
                xrTblPJCellCol2Label.Text = model.PjCol2Label;

                // Cabeçalhos do Grid Dinâmicos
                xrTblGridCellH1.Text = model.GridHeaderCol1;
                xrTblGridCellH2.Text = model.GridHeaderCol2;
                xrTblGridCellH3.Text = model.GridHeaderCol3;
                xrTblGridCellH4.Text = model.GridHeaderCol4;
                xrTblGridCellH5.Text = model.GridHeaderCol5;

                // Rodapé
                xrLblAprovacao.Text = model.TextoAprovacao;

                // Logo do comprovante
                pcLogo.Image = model.Logo;
                
                // MostrarColunaDescricao is false for the CSLL model and true for the IRRF model.
                // This single flag picks the five-column grid, the PJ column order and the set of
                // header cells.
                bool isIrrf = model.MostrarColunaDescricao;

                // 1. Layout Dinâmico
                AjustarLarguras();
                // AjustarLarguras runs first because it resets every width, and MontarGridDinamico
                // then overrides the grid size with the height for this model's rows.
                // AjustarLayoutAbaixoGrid gets the same row count, so the footer starts where the
                // grid ends. GridItens is never null because both model builders assign a list.
                MontarGridDinamico(model.GridItens, isIrrf);
                AjustarPesosHeaderGrid(isIrrf);
                AjustarPesosTabelaPJ(isIrrf);
                AjustarLayoutAbaixoGrid(model.GridItens.Count);
            }
            catch (Exception)
            {
                // e.Cancel é o padrão de DevExpress para cancelar certos eventos de print
                e.Cancel = true;
                throw;
            }
        }

        /// <summary>
        /// Clears the data rows left by the previous model and appends one row per item, with four
        /// cells (CSLL) or five (IRRF), then sizes the table. Row 0 is the header; it is kept here
        /// and rebuilt separately by AjustarPesosHeaderGrid. The cell weights here must match the
        /// header weights set there, or the columns drift out of line.
        /// </summary>
        private void MontarGridDinamico(List<ComprovanteRetencoesGridItemModel> itens, bool mostrarDescricao)
        {
            // Rows are removed from the end down to one. Removing index 0 would drop
            // xrTblGridRowHeader, which is reused for every model.
            while (xrTblGrid.Rows.Count > 1)
                xrTblGrid.Rows.RemoveAt(xrTblGrid.Rows.Count - 1);

            // In CSLL mode every visible column weighs 2, so the four columns split the width
            // evenly. pesoC3 is 0 in that mode, but no description cell is created then anyway.
            double pesoC1 = mostrarDescricao ? PESO_C1_5COL : 2;
            double pesoC2 = mostrarDescricao ? PESO_C2_5COL : 2;
            double pesoC3 = mostrarDescricao ? PESO_C3_5COL : 0;
            double pesoC4 = mostrarDescricao ? PESO_C4_5COL : 2;
            double pesoC5 = mostrarDescricao ? PESO_C5_5COL : 2;

            // One Font and one PaddingInfo are shared by every cell built in this call. padValor
            // adds 5 on the right so right-aligned amounts do not touch the border.
            Font   fonteGrid    = new Font("Arial", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            var    padValor     = new DevExpress.XtraPrinting.PaddingInfo(0, 5, 0, 0, 100F);

            foreach (var item in itens)
            {
                XRTableRow row = new XRTableRow();
                row.Weight = 1;

                XRTableCell cellMes = new XRTableCell();
                // Null item texts become empty strings, so a missing value prints as a blank cell.
                cellMes.Text      = item.Mes ?? string.Empty;
                cellMes.Font      = fonteGrid;
                cellMes.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
                cellMes.Weight    = pesoC1;
                row.Cells.Add(cellMes);

                XRTableCell cellCod = new XRTableCell();
                cellCod.Text      = item.CodRetencao ?? string.Empty;
                cellCod.Font      = fonteGrid;
                cellCod.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
                cellCod.Weight    = pesoC2;
                row.Cells.Add(cellCod);

                if (mostrarDescricao)
                {
                    XRTableCell cellDesc = new XRTableCell();
                    cellDesc.Text    = item.Descricao ?? string.Empty;
                    cellDesc.Font    = fonteGrid;
                    cellDesc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
                    cellDesc.Weight  = pesoC3;
                    row.Cells.Add(cellDesc);
                }

                XRTableCell cellPago = new XRTableCell();
                cellPago.Text    = item.ValorPago ?? string.Empty;
                cellPago.Font    = fonteGrid;
                cellPago.Padding = padValor;
                cellPago.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
                cellPago.Weight  = pesoC4;
                row.Cells.Add(cellPago);

                XRTableCell cellRetido = new XRTableCell();
                cellRetido.Text    = item.ValorRetido ?? string.Empty;
                cellRetido.Font    = fonteGrid;
                cellRetido.Padding = padValor;
                cellRetido.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
                cellRetido.Weight  = pesoC5;
                row.Cells.Add(cellRetido);

                xrTblGrid.Rows.Add(row);
            }

            // With no items the height still reserves one data row: 25 + 1 × 25 = 50. With 3 items
            // it is 25 + 75 = 100. AjustarLayoutAbaixoGrid repeats this formula to place the
            // footer.
            int qtdRows = Math.Max(itens.Count, 1);
            float alturaTabela = GRID_HEADER_HEIGHT + (qtdRows * GRID_ROW_HEIGHT);

            xrTblGrid.SizeF = new SizeF(LarguraUtil, alturaTabela);
        }

        /// <summary>
        /// Stretches every full-width control to LarguraUtil and keeps its current height, so the
        /// layout follows the page margins rather than the 769 the designer used. xrPanelRodape is
        /// resized later, in AjustarLayoutAbaixoGrid.
        /// </summary>
        private void AjustarLarguras()
        {
            float w = LarguraUtil;
            xrTblCabecalho.SizeF        = new SizeF(w, xrTblCabecalho.SizeF.Height);
            xrLblSecao1.SizeF           = new SizeF(w, xrLblSecao1.SizeF.Height);
            xrTblFontePag.SizeF         = new SizeF(w, xrTblFontePag.SizeF.Height);
            xrLblSecao2.SizeF           = new SizeF(w, xrLblSecao2.SizeF.Height);
            xrTblPJ.SizeF               = new SizeF(w, xrTblPJ.SizeF.Height);
            xrLblSecao3.SizeF           = new SizeF(w, xrLblSecao3.SizeF.Height);
            xrTblGrid.SizeF             = new SizeF(w, xrTblGrid.SizeF.Height);
            xrLblSecao4.SizeF           = new SizeF(w, xrLblSecao4.SizeF.Height);
            xrLblInfoComplementares.SizeF = new SizeF(w, xrLblInfoComplementares.SizeF.Height);
            xrLblSecao5.SizeF           = new SizeF(w, xrLblSecao5.SizeF.Height);
            xrTblResponsavel.SizeF      = new SizeF(w, xrTblResponsavel.SizeF.Height);
            xrLblAprovacao.SizeF        = new SizeF(w, xrLblAprovacao.SizeF.Height);
            xrBottomLine.SizeF = new SizeF(w, xrBottomLine.SizeF.Height);
            xrPageNumber.SizeF = new SizeF(w, xrPageNumber.SizeF.Height);
        }

        /// <summary>
        /// Stacks the footer controls inside xrPanelRodape from y 0, places the panel 5 below the
        /// grid and the page break 3 below the panel, and sets the band height from that. Example
        /// with 3 grid rows: the grid is 100 high and ends at 294 + 100 = 394. The panel then
        /// starts at 399 and is 197 high, the break sits at 599, and Detalhes becomes 609.
        /// </summary>
        private void AjustarLayoutAbaixoGrid(int qtdLinhas)
        {
            int qtdRows = Math.Max(qtdLinhas, 1);
            float alturaGrid = GRID_HEADER_HEIGHT + (qtdRows * GRID_ROW_HEIGHT);
            
            // GRID_Y is the grid's fixed top, so the sections above it never move. Only what
            // follows the grid depends on the row count.
            float yFinalGrid = GRID_Y + alturaGrid; // Usa GRID_Y fixo, não calculado dinamicamente

            // Seção 4: Título + Conteúdo de Informações Complementares
            float yPos = 0;
            xrLblSecao4.LocationFloat = new DevExpress.Utils.PointFloat(0, yPos);
            
            // The offsets are hardcoded to the designer heights: 20 for each section title, 100
            // for the information box plus a 5 gap, and 30 for the responsible table plus 2.
            // Changing a control's height in InitializeComponent means changing the matching step
            // here.
            yPos += 20; // Título Seção 4
            xrLblInfoComplementares.LocationFloat = new DevExpress.Utils.PointFloat(0, yPos);
            
            yPos += 100 + 5; // Altura das informações complementares definida em InitializeComponent

            // Seção 5: Título Responsavel
            xrLblSecao5.LocationFloat = new DevExpress.Utils.PointFloat(0, yPos);
            
            yPos += 20; // Título Seção 5
            xrTblResponsavel.LocationFloat = new DevExpress.Utils.PointFloat(0, yPos);
            
            yPos += 30 + 2; // Tabela
            xrLblAprovacao.LocationFloat = new DevExpress.Utils.PointFloat(0, yPos);
            yPos += 20;

            // The final yPos is 197, which becomes the panel's height. That is 2 more than the 195
            // set in the designer, so xrLblAprovacao (177 + 20) fits inside.
            xrPanelRodape.SizeF = new SizeF(LarguraUtil, yPos);

            // Posiciona o painel do rodapé abaixo da tabela principal (com pequeno afastamento)
            float yRodape = yFinalGrid + 5;
            xrPanelRodape.LocationFloat = new DevExpress.Utils.PointFloat(0, yRodape);
            
            // Page break após o bloco de posicionamento final
            float yBreakPage = yRodape + yPos + 3;
            // The page break after the panel makes the next model start on a new page, so each
            // CSLL and IRRF statement gets its own page.
            xrPageBreak1.LocationFloat = new DevExpress.Utils.PointFloat(0, yBreakPage);
            
            // The band is 10 taller than the break position so the break lies inside the band. For
            // example, a break at 599 gives a band height of 609.
            Detalhes.HeightF = yBreakPage + 10;
        }

        /// <summary>
        /// Aplica pesos de coluna no header do grid conforme modo.
        /// </summary>
        private void AjustarPesosHeaderGrid(bool mostrarDescricao)
        {
            // These are the same weights MontarGridDinamico uses: 0.55, 0.75, 4.2, 1.25 and 1.25
            // for IRRF, and 2 each for CSLL.
            double pC1 = mostrarDescricao ? PESO_C1_5COL : 2.0;
            double pC2 = mostrarDescricao ? PESO_C2_5COL : 2.0;
            double pC4 = mostrarDescricao ? PESO_C4_5COL : 2.0;
            double pC5 = mostrarDescricao ? PESO_C5_5COL : 2.0;

            // Mostra/Esconde colunas dinamicamente
            xrTblGridRowHeader.Cells.Clear();
            // Cells are cleared and re-added in display order because H3 must be absent, not just
            // narrow, in the CSLL layout. The same cell objects are reused, so the texts
            // Detalhes_BeforePrint set on them just before stay in place.
            xrTblGridRowHeader.Cells.Add(xrTblGridCellH1);
            xrTblGridRowHeader.Cells.Add(xrTblGridCellH2);
            
            if (mostrarDescricao)
            {
                xrTblGridRowHeader.Cells.Add(xrTblGridCellH3);
                xrTblGridCellH3.Weight = PESO_C3_5COL;
            }

            xrTblGridRowHeader.Cells.Add(xrTblGridCellH4);
            xrTblGridRowHeader.Cells.Add(xrTblGridCellH5);

            // The H1, H2, H4 and H5 weights are set after the cells are re-added. H3 only needs
            // its weight when it is shown.
            xrTblGridCellH1.Weight = pC1;
            xrTblGridCellH2.Weight = pC2;
            xrTblGridCellH4.Weight = pC4;
            xrTblGridCellH5.Weight = pC5;
        }

        /// <summary>
        /// Ajusta os pesos e alinhamentos da tabela Seção 2 conforme tipo (ordem CNPJ / Nome).
        /// </summary>
        private void AjustarPesosTabelaPJ(bool isIrrf)
        {
            // IRRF puts the name in column 1 (weight 4, left-aligned) and the CNPJ in column 2
            // (weight 2, centred); CSLL swaps both, matching the label order each model builder
            // assigns to PjCol1Label and PjCol2Label. Label and value cells share a weight so the
            // two rows line up.
            double pCol1 = isIrrf ? 4.0 : 2.0;
            double pCol2 = isIrrf ? 2.0 : 4.0;
            
            xrTblPJCellCol1Label.Weight = pCol1;
            xrTblPJCellCol1Valor.Weight = pCol1;
            xrTblPJCellCol2Label.Weight = pCol2;
            xrTblPJCellCol2Valor.Weight = pCol2;
            
            if (isIrrf)
            {
                xrTblPJCellCol1Valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
                xrTblPJCellCol2Valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            }
            else
            {
                xrTblPJCellCol1Valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
                xrTblPJCellCol2Valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            }
        }

        /// <summary>
        /// Entry point with the menu parameters: it reads them, runs the queries and builds the
        /// model list passed to StartReport. AnoRef is read with the indexer, so it must be present
        /// and convertible. ResponsavelNome and ConfiguracaoNumero fall back to empty and 0 when
        /// absent. Each query runs only when its factory produced non-empty SQL; otherwise the
        /// matching DataTable stays null and its grids come out empty.
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            var reportList = new List<ComprovanteRetencoesModelReport>();

            try
            {
                int anoRef = Convert.ToInt32(parametros["AnoRef"]);
                string anoCalendarioTexto = $"Ano-calendário de {anoRef}";
                DisplayName = $"Informe de Rendimentos PJ_{anoRef}";

                // A key that is present but holds null leaves nomeResponsavel null rather than
                // empty.
                string nomeResponsavel = parametros.ContainsKey("ResponsavelNome") ? parametros["ResponsavelNome"]?.ToString() : string.Empty;
                // The responsible date is the load time in dd/MM/yyyy, the same for every
                // statement in this run.
                string dataResponsavel = DateTime.Now.ToString("dd/MM/yyyy");

                int configuracaoNumero = parametros.ContainsKey("ConfiguracaoNumero")
                    ? Convert.ToInt32(parametros["ConfiguracaoNumero"])
                    : 0;

                // Codes from the selection lists. Both lists go to each of the three factories
                // together with the year and the configuration number.
                List<int> codigosEmpresas = ExtrairListaCodigos(parametros, "lstEmpresas");
                List<int> codigosPessoas  = ExtrairListaCodigos(parametros, "lstPessoas");

                var factoryEmpresa = new FactoryQueryComprovanteRetencoes(
                    ReportsConnectionSQL,
                    EnTipoConsultaComprovanteRetencoes.DadosEmpresa,
                    anoRef, configuracaoNumero, codigosEmpresas, codigosPessoas);

                string nomeEmpresa = string.Empty;
                string cnpjEmpresa = string.Empty;

                if (!string.IsNullOrEmpty(factoryEmpresa.SqlRelatorio))
                {
                    // Only the first company row is used. With no rows, the paying source prints
                    // with an empty name and CNPJ.
                    DataTable dtEmpresa = ReportsConnectionSQL.SQLExecuteToDataTable(factoryEmpresa.SqlRelatorio, "Empresas", factoryEmpresa.Parameters.ToArray());
                    if (dtEmpresa != null && dtEmpresa.Rows.Count > 0)
                    {
                        nomeEmpresa = dtEmpresa.Rows[0]["Desc_emp"]?.ToString() ?? string.Empty;
                        cnpjEmpresa = FormatarCnpj(dtEmpresa.Rows[0]["CGC_emp"]?.ToString());
                    }
                }

                var factoryCsrf = new FactoryQueryComprovanteRetencoes(
                    ReportsConnectionSQL,
                    EnTipoConsultaComprovanteRetencoes.PagamentosRetencoesCsll,
                    anoRef, configuracaoNumero, codigosEmpresas, codigosPessoas);

                DataTable dtCsrf = null;
                if (!string.IsNullOrEmpty(factoryCsrf.SqlRelatorio))
                {
                    dtCsrf = ReportsConnectionSQL.SQLExecuteToDataTable(factoryCsrf.SqlRelatorio, "CSRF", factoryCsrf.Parameters.ToArray());
                }

                var factoryIrrf = new FactoryQueryComprovanteRetencoes(
                    ReportsConnectionSQL,
                    EnTipoConsultaComprovanteRetencoes.RendimentosIrrfPj,
                    anoRef, configuracaoNumero, codigosEmpresas, codigosPessoas);

                DataTable dtIrrf = null;
                if (!string.IsNullOrEmpty(factoryIrrf.SqlRelatorio))
                {
                    dtIrrf = ReportsConnectionSQL.SQLExecuteToDataTable(factoryIrrf.SqlRelatorio, "IRRF", factoryIrrf.Parameters.ToArray());
                }

                // People from both result sets, merged by Cod_pes and sorted by name.
                var pessoasProcessadas = ObterPessoasUnicas(dtCsrf, dtIrrf);

                // When no person is found, one blank CSLL and one blank IRRF statement are still
                // produced, so the report prints empty forms instead of nothing.
                if (!pessoasProcessadas.Any())
                {
                    reportList.Add(CriarModeloCsll(anoCalendarioTexto, nomeEmpresa, cnpjEmpresa, string.Empty, string.Empty, new List<ComprovanteRetencoesGridItemModel>(), nomeResponsavel, dataResponsavel));
                    reportList.Add(CriarModeloIrrf(anoCalendarioTexto, nomeEmpresa, cnpjEmpresa, string.Empty, string.Empty, new List<ComprovanteRetencoesGridItemModel>(), nomeResponsavel, dataResponsavel));
                    StartReport(reportList);
                    return;
                }

                // Every person gets both statements in this order, CSLL then IRRF, even when only
                // one query returned rows for them; the other grid is then empty. Three people
                // therefore produce six models.
                foreach (var pessoa in pessoasProcessadas)
                {
                    int codPes = pessoa.CodPes;
                    string nomePJ = pessoa.Nome;
                    string cnpjPJ = FormatarCnpj(pessoa.Cpf);

                    // CSLL sem descrição do rendimento
                    var gridItensCsll = MontarGridItens(dtCsrf, codPes, false);
                    // CriarModeloCsll takes the CNPJ before the name and CriarModeloIrrf takes the
                    // name before the CNPJ, matching each one's column order in section 2.
                    reportList.Add(CriarModeloCsll(anoCalendarioTexto, nomeEmpresa, cnpjEmpresa, cnpjPJ, nomePJ, gridItensCsll, nomeResponsavel, dataResponsavel));

                    // IRRF com descrição do rendimento
                    var gridItensIrrf = MontarGridItens(dtIrrf, codPes, true);
                    reportList.Add(CriarModeloIrrf(anoCalendarioTexto, nomeEmpresa, cnpjEmpresa, nomePJ, cnpjPJ, gridItensIrrf, nomeResponsavel, dataResponsavel));
                }

                StartReport(reportList);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Preenche o modelo de dados para o CORPO CSLL (Valor Pago, sem campo de descrição)
        /// </summary>
        private ComprovanteRetencoesModelReport CriarModeloCsll(string anoCalendario, string nomeEmpresa, string cnpjEmpresa, string cnpjPJ, string nomePJ, List<ComprovanteRetencoesGridItemModel> gridItens, string nomeResponsavel, string dataResponsavel)
        {
            // TipoComprovante 1 marks CSLL. MostrarColunaDescricao false selects the four-column
            // grid and the CNPJ-first layout in Detalhes_BeforePrint. GridHeaderCol3 stays empty
            // because xrTblGridCellH3 is not shown in that layout.
            return new ComprovanteRetencoesModelReport
            {
                TipoComprovante      = 1,
                TituloDocumento      = "COMPROVANTE ANUAL DE RETENÇÃO DE\nCSLL, COFINS E PIS/PASEP (Lei nº 10.833/2003, art. 30)", 
                AnoCalendario        = anoCalendario,
                TextoMinisterio      = "Ministério da Fazenda",
                Logo                 = ImagensHelpers.GetLogoReceitaFederal() ?? ImagensHelpers.GetLogoRepublica(),
                
                FontePagNomeLabel    = "Nome",
                FontePagNome         = nomeEmpresa,
                FontePagCnpj         = cnpjEmpresa,
                
                TituloSecao2         = "2. PESSOA JURÍDICA FORNECEDORA DO SERVIÇO",
                PjCol1Label          = "CNPJ",
                PjCol1Valor          = cnpjPJ,
                PjCol2Label          = "Nome completo",
                PjCol2Valor          = nomePJ,

                TituloSecao3         = "3. RELAÇÃO DE PAGAMENTOS E RETENÇÕES",
                GridHeaderCol1       = "MÊS DO PAGAMENTO",
                GridHeaderCol2       = "CÓDIGO DA RETENÇÃO",
                GridHeaderCol3       = "", // Coluna de descrição omitida no comprovante CSLL/PIS/COFINS
                GridHeaderCol4       = "VALOR PAGO",
                GridHeaderCol5       = "VALOR RETIDO",
                MostrarColunaDescricao = false,
                GridItens            = gridItens,

                InformacoesComplementares = string.Empty,
                NomeResponsavel      = nomeResponsavel,
                DataResponsavel      = dataResponsavel,
                TextoAprovacao       = "Aprovado pela IN/SRF nº 459/2004"
            };
        }

        /// <summary>
        /// Preenche o modelo de dados para o CORPO ORIGINAL IRRF (Rendimento e Descrição)
        /// </summary>
        private ComprovanteRetencoesModelReport CriarModeloIrrf(string anoCalendario, string nomeEmpresa, string cnpjEmpresa, string nomePJ, string cnpjPJ, List<ComprovanteRetencoesGridItemModel> gridItens, string nomeResponsavel, string dataResponsavel)
        {
            // TipoComprovante 2 marks IRRF. MostrarColunaDescricao true turns on the description
            // column and the name-first layout. The \n in the title and header texts breaks lines
            // because those cells are Multiline.
            return new ComprovanteRetencoesModelReport
            {
                TipoComprovante      = 2,
                TituloDocumento      = "COMPROVANTE ANUAL DE RENDIMENTOS PAGOS OU\nCREDITADOS E DE RETENÇÃO DE\nIMPOSTO DE RENDA NA FONTE - PESSOA JURÍDICA", 
                AnoCalendario        = anoCalendario,
                TextoMinisterio      = "MINISTÉRIO DA FAZENDA",
                Logo                 = ImagensHelpers.GetBrasaoRepublicaFederativa() ?? ImagensHelpers.GetLogoRepublica(),
                
                FontePagNomeLabel    = "Nome Empresarial",
                FontePagNome         = nomeEmpresa,
                FontePagCnpj         = cnpjEmpresa,
                
                TituloSecao2         = "2. PESSOA JURÍDICA BENEFICIÁRIA DOS RENDIMENTOS",
                PjCol1Label          = "Nome Empresarial",
                PjCol1Valor          = nomePJ,
                PjCol2Label          = "CNPJ",
                PjCol2Valor          = cnpjPJ,

                TituloSecao3         = "3. RENDIMENTO E IMPOSTO RETIDO NA FONTE",
                GridHeaderCol1       = "Mês", 
                GridHeaderCol2       = "Código de\nretenção", 
                GridHeaderCol3       = "DESCRIÇÃO DO RENDIMENTO", 
                GridHeaderCol4       = "Rendimento\n(R$)",
                GridHeaderCol5       = "Imposto retido\n(R$)",
                MostrarColunaDescricao = true,
                GridItens            = gridItens,

                InformacoesComplementares = string.Empty,
                NomeResponsavel      = nomeResponsavel,
                DataResponsavel      = dataResponsavel,
                TextoAprovacao       = "Aprovado pela IN/SRF nº 119/2000"
            };
        }

        /// <summary>
        /// Collects the Codigo property of each item in the list stored under chave, reading it by
        /// reflection so any item type with that property works. A missing key or a value that is
        /// not IEnumerable gives an empty list, and items without Codigo are skipped. A Codigo
        /// value that Convert.ToInt32 cannot convert throws.
        /// </summary>
        private List<int> ExtrairListaCodigos(Dictionary<string, object> parametros, string chave)
        {
            var lista = new List<int>();
            if (!parametros.ContainsKey(chave)) return lista;

            var listaObj = parametros[chave] as IEnumerable;
            if (listaObj == null) return lista;

            foreach (var item in listaObj)
            {
                var prop = item.GetType().GetProperty("Codigo");
                if (prop != null)
                    lista.Add(Convert.ToInt32(prop.GetValue(item)));
            }

            return lista;
        }

        /// <summary>
        /// Representa uma PJ com dados do CPF/CNPJ para exibição no informe.
        /// </summary>
        private class PessoaDados
        {
            /// <summary>
            /// Cpf holds the raw Cpf_pes value. FormatarCnpj later masks it as a CNPJ or a CPF
            /// depending on its digit count.
            /// </summary>
            public int    CodPes  { get; set; }
            public string Nome    { get; set; }
            public string Cpf     { get; set; }
        }

        /// <summary>
        /// Unifica pessoas de CSRF e IRRF em lista única por CodPes.
        /// </summary>
        private List<PessoaDados> ObterPessoasUnicas(DataTable dtCsrf, DataTable dtIrrf)
        {
            // Keyed by Cod_pes, so a person present in both tables appears once. CSRF rows are
            // read first, so for such a person the CSRF name and document win; within a single
            // table, the first row wins.
            var dicionario = new Dictionary<int, PessoaDados>();

            if (dtCsrf != null)
            {
                foreach (DataRow row in dtCsrf.Rows)
                {
                    // Convert.ToInt32 needs a value in Cod_pes; a DBNull there throws
                    // InvalidCastException.
                    int cod = Convert.ToInt32(row["Cod_pes"]);
                    if (!dicionario.ContainsKey(cod))
                        dicionario[cod] = new PessoaDados { CodPes = cod, Nome = row["Nome_pes"]?.ToString() ?? string.Empty, Cpf = row["Cpf_pes"]?.ToString() ?? string.Empty };
                }
            }

            if (dtIrrf != null)
            {
                foreach (DataRow row in dtIrrf.Rows)
                {
                    int cod = Convert.ToInt32(row["Cod_pes"]);
                    if (!dicionario.ContainsKey(cod))
                        dicionario[cod] = new PessoaDados { CodPes = cod, Nome = row["Nome_pes"]?.ToString() ?? string.Empty, Cpf = row["Cpf_pes"]?.ToString() ?? string.Empty };
                }
            }

            // Sorted by Nome with the default string comparer, which sets the order of the
            // statements in the report.
            return dicionario.Values.OrderBy(p => p.Nome).ToList();
        }

        /// <summary>
        /// Monta a lista de itens do grid para uma PJ específica.
        /// Cada registro retornado pela consulta gera uma linha.
        /// </summary>
        private List<ComprovanteRetencoesGridItemModel> MontarGridItens(DataTable dt, int codPes, bool incluirDescricao)
        {
            // A null table, meaning that query was not run, gives an empty grid.
            var itens = new List<ComprovanteRetencoesGridItemModel>();
            if (dt == null) return itens;

            // Rows are filtered to this person and ordered by the Data text, then by the Codigo
            // text. Because the two-digit month comes first, texts from one year sort by month
            // (for example "02/2024" before "11/2024"), and several codes in the same month follow
            // code order.
            var linhasOrdenadas = dt.AsEnumerable()
                .Where(r => Convert.ToInt32(r["Cod_pes"]) == codPes)
                .OrderBy(r => r["Data"]?.ToString() ?? string.Empty) // Ordena por Data (MM/AAAA)
                .ThenBy(r => r["Codigo"]?.ToString() ?? string.Empty);

            foreach (var row in linhasOrdenadas)
            {
                // Data vem no formato "MM/AAAA" → converter para nome do mês PT-BR
                string dataMesAno = row["Data"]?.ToString() ?? string.Empty;
                string nomeMes    = ObterNomeMes(dataMesAno);

                // Each source row becomes one grid line. The description is filled only for IRRF,
                // and only when the result has a Descricao column. TotalNota and TotalImposto go
                // through FormatarValor.
                itens.Add(new ComprovanteRetencoesGridItemModel
                {
                    Mes        = nomeMes,
                    CodRetencao = row["Codigo"]?.ToString() ?? string.Empty,
                    // Descrição do rendimento — disponível na query IRRF
                    Descricao  = incluirDescricao && row.Table.Columns.Contains("Descricao") 
                        ? row["Descricao"]?.ToString() ?? string.Empty 
                        : string.Empty,
                    ValorPago  = FormatarValor(row["TotalNota"]),
                    ValorRetido = FormatarValor(row["TotalImposto"])
                });
            }

            return itens;
        }

        /// <summary>
        /// Converte "MM/AAAA" para nome do mês em português abreviado.
        /// </summary>
        private string ObterNomeMes(string dataMesAno)
        {
            // Texts shorter than two characters are returned unchanged, as are texts whose first
            // two characters are not a month from 1 to 12, and such texts print as they are.
            if (string.IsNullOrEmpty(dataMesAno) || dataMesAno.Length < 2)
                return dataMesAno;

            // For example, "03/2024" parses as 3, while "3/2024" gives "3/", which fails to parse
            // and is returned as is.
            if (!int.TryParse(dataMesAno.Substring(0, 2), out int mes) || mes < 1 || mes > 12)
                return dataMesAno;

            // Usa nome do mês abreviado em PT-BR conforme padrão da Receita Federal
            string nomeMes = new CultureInfo("pt-BR").DateTimeFormat.GetAbbreviatedMonthName(mes);
            // Capitaliza a primeira letra (ex: "jan" → "Jan")
            return char.ToUpper(nomeMes[0]) + nomeMes.Substring(1);
        }

        /// <summary>
        /// Null or DBNull prints as "0,00". Otherwise the value's text is parsed as a decimal in
        /// the current culture and reformatted with pt-BR grouping and two decimals, so 1234.5
        /// becomes "1.234,50". Text that does not parse is printed unchanged.
        /// </summary>
        private string FormatarValor(object valor)
        {
            if (valor == null || valor == DBNull.Value) return "0,00";
            if (decimal.TryParse(valor.ToString(), out decimal d))
                return d.ToString("N2", new CultureInfo("pt-BR"));
            return valor.ToString();
        }

        /// <summary>
        /// Keeps only the digits, then masks 14 digits as a CNPJ ("11222333000144" →
        /// "11.222.333/0001-44") and 11 digits as a CPF ("11122233344" → "111.222.333-44"). Any
        /// other digit count returns the input untouched, punctuation included. Null or empty input
        /// returns empty.
        /// </summary>
        private string FormatarCnpj(string cnpj)
        {
            if (string.IsNullOrEmpty(cnpj)) return string.Empty;
            string soNumeros = new string(cnpj.Where(char.IsDigit).ToArray());
            if (soNumeros.Length == 14)
                return $"{soNumeros.Substring(0, 2)}.{soNumeros.Substring(2, 3)}.{soNumeros.Substring(5, 3)}/{soNumeros.Substring(8, 4)}-{soNumeros.Substring(12, 2)}";
            if (soNumeros.Length == 11)
                return $"{soNumeros.Substring(0, 3)}.{soNumeros.Substring(3, 3)}.{soNumeros.Substring(6, 3)}-{soNumeros.Substring(9, 2)}";
            return cnpj;
        }

        /// <summary>
        /// Disposes components when disposing and the field is set, then lets the base report
        /// release the rest.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ComprovanteRetencoesReports));

            // Controles gerados pelo Designer
            xrTblCabecalho = new DevExpress.XtraReports.UI.XRTable();
            xrTblCabecalhoRow1 = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblCabecalhoCellLogo = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblCabecalhoCellMinisterio = new DevExpress.XtraReports.UI.XRTableCell();
            xrLblMinisterio = new DevExpress.XtraReports.UI.XRLabel();
            xrLblSecretaria = new DevExpress.XtraReports.UI.XRLabel();
            xrTblCabecalhoCellTitulo = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblCabecalhoRow2 = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblCabecalhoRow2CellEmpty1 = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblCabecalhoRow2CellEmpty2 = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblCabecalhoCellAnoCalendario = new DevExpress.XtraReports.UI.XRTableCell();

            // =============== Seção 1 Controles ===============
            xrLblSecao1 = new DevExpress.XtraReports.UI.XRLabel();
            xrTblFontePag = new DevExpress.XtraReports.UI.XRTable();
            xrTblFontePagRowLabels = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblFontePagCellNomeLabel = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblFontePagCellCnpjLabel = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblFontePagRowValues = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblFontePagCellNomeValor = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblFontePagCellCnpjValor = new DevExpress.XtraReports.UI.XRTableCell();

            // =============== Seção 2 Controles ===============
            xrLblSecao2 = new DevExpress.XtraReports.UI.XRLabel();
            xrTblPJ = new DevExpress.XtraReports.UI.XRTable();
            xrTblPJRowLabels = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblPJCellCol1Label = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblPJCellCol2Label = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblPJRowValues = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblPJCellCol1Valor = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblPJCellCol2Valor = new DevExpress.XtraReports.UI.XRTableCell();

            // =============== Seção 3 Controles Tabela de Pagamentos ===============
            xrLblSecao3 = new DevExpress.XtraReports.UI.XRLabel();
            xrTblGrid = new DevExpress.XtraReports.UI.XRTable();
            xrTblGridRowHeader = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblGridCellH1 = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblGridCellH2 = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblGridCellH3 = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblGridCellH4 = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblGridCellH5 = new DevExpress.XtraReports.UI.XRTableCell();

            // =============== RODAPÉ UNIFICADO (Seções 4 e 5 + Aprovação) ===============
            xrPanelRodape = new DevExpress.XtraReports.UI.XRPanel();
            xrLblSecao4 = new DevExpress.XtraReports.UI.XRLabel();
            xrLblInfoComplementares = new DevExpress.XtraReports.UI.XRLabel();
            xrLblSecao5 = new DevExpress.XtraReports.UI.XRLabel();
            xrTblResponsavel = new DevExpress.XtraReports.UI.XRTable();
            xrTblResponsavelRowLabels = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblResponsavelCellNomeLabel = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblResponsavelCellDataLabel = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblResponsavelCellAssinaturaLabel = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblResponsavelRowValues = new DevExpress.XtraReports.UI.XRTableRow();
            xrTblResponsavelCellNomeValor = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblResponsavelCellDataValor = new DevExpress.XtraReports.UI.XRTableCell();
            xrTblResponsavelCellAssinaturaValor = new DevExpress.XtraReports.UI.XRTableCell();

            xrLblAprovacao = new DevExpress.XtraReports.UI.XRLabel();
            xrPageBreak1 = new DevExpress.XtraReports.UI.XRPageBreak();
            formattingRule1 = new DevExpress.XtraReports.UI.FormattingRule();
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblCabecalho)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblFontePag)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblPJ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblGrid)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblResponsavel)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // UAUDataSource
            // 
            this.UAUDataSource.Constructor = null;
            this.UAUDataSource.DataSource = typeof(Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes.Models.ComprovanteRetencoesModelReport);

            // 
            // Cabecario
            // 
            this.Cabecario.HeightF = 0F;
            this.Cabecario.StylePriority.UseFont = false;
            this.Cabecario.StylePriority.UsePadding = false;
            this.Cabecario.Visible = false;

            // 
            // pcLogo
            // 
            this.pcLogo.Image = ((System.Drawing.Image)(resources.GetObject("pcLogo.Image")));
            this.pcLogo.ImageAlignment = DevExpress.XtraPrinting.ImageAlignment.MiddleCenter;
            this.pcLogo.LocationFloat = new DevExpress.Utils.PointFloat(0F, 13F);
            this.pcLogo.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 5, 3, 3, 100F);
            this.pcLogo.SizeF = new System.Drawing.SizeF(130F, 73F);
            this.pcLogo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.Squeeze;
            this.pcLogo.StylePriority.UseBorders = false;
            this.pcLogo.StylePriority.UsePadding = false;

            // 
            // Detalhes
            // 
            this.Detalhes.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.xrTblCabecalho,
            this.xrLblSecao1,
            this.xrTblFontePag,
            this.xrLblSecao2,
            this.xrTblPJ,
            this.xrLblSecao3,
            this.xrTblGrid,
            this.xrPanelRodape,
            this.xrPageBreak1});
            this.Detalhes.HeightF = 900F;
            this.Detalhes.StylePriority.UseFont = false;
            // 
            // FimPagina
            // 
            this.FimPagina.HeightF = 10F;
            // 
            // xrlTitulo
            // 
            this.xrlTitulo.StylePriority.UseFont = false;
            this.xrlTitulo.StylePriority.UsePadding = false;
            this.xrlTitulo.StylePriority.UseTextAlignment = false;
            // 
            // xrlSubtitulo
            // 
            this.xrlSubtitulo.StylePriority.UseFont = false;
            this.xrlSubtitulo.StylePriority.UsePadding = false;
            this.xrlSubtitulo.StylePriority.UseTextAlignment = false;
            // 
            // xrlDescricaoEmpresa
            // 
            this.xrlDescricaoEmpresa.StylePriority.UseFont = false;
            this.xrlDescricaoEmpresa.StylePriority.UsePadding = false;
            this.xrlDescricaoEmpresa.StylePriority.UseTextAlignment = false;
            // 
            // xrTable1
            // 
            this.xrTable1.SizeF = new System.Drawing.SizeF(128.4584F, 10F);
            this.xrTable1.StylePriority.UseFont = false;
            this.xrTable1.StylePriority.UseTextAlignment = false;
            // 
            // xrlCaptionUsuario
            // 
            this.xrlCaptionUsuario.StylePriority.UseFont = false;
            this.xrlCaptionUsuario.StylePriority.UseTextAlignment = false;
            // 
            // xrtUsuario
            // 
            this.xrtUsuario.StylePriority.UseFont = false;
            this.xrtUsuario.StylePriority.UsePadding = false;
            this.xrtUsuario.StylePriority.UseTextAlignment = false;
            // 
            // xrlCaptionData
            // 
            this.xrlCaptionData.StylePriority.UseFont = false;
            // 
            // xrtData
            // 
            this.xrtData.StylePriority.UseFont = false;
            this.xrtData.StylePriority.UsePadding = false;
            this.xrtData.StylePriority.UseTextAlignment = false;
            // 
            // xrlCaptionHora
            // 
            this.xrlCaptionHora.StylePriority.UseFont = false;
            this.xrlCaptionHora.StylePriority.UseTextAlignment = false;
            // 
            // xrtHora
            // 
            this.xrtHora.StylePriority.UseFont = false;
            this.xrtHora.StylePriority.UsePadding = false;
            this.xrtHora.StylePriority.UseTextAlignment = false;
            // 
            // Rodape
            // 
            this.Rodape.Expanded = false;
            this.Rodape.HeightF = 0F;
            this.Rodape.Visible = false;
            // 
            // xrlMarcaUauReports
            // 
            this.xrlMarcaUauReports.StylePriority.UseFont = false;
            // 
            // xrlcaptionPage
            // 
            this.xrlcaptionPage.StylePriority.UseFont = false;
            this.xrlcaptionPage.Visible = false;
            // 
            // xrpPageTotal
            // 
            this.xrpPageTotal.StylePriority.UseFont = false;
            this.xrpPageTotal.StylePriority.UsePadding = false;
            this.xrpPageTotal.StylePriority.UseTextAlignment = false;

            // 
            // xrTblCabecalho
            // 
            this.xrTblCabecalho.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrTblCabecalho.LocationFloat = new DevExpress.Utils.PointFloat(0F, 50F);
            this.xrTblCabecalho.Name = "xrTblCabecalho";
            this.xrTblCabecalho.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
            this.xrTblCabecalhoRow1,
            this.xrTblCabecalhoRow2});
            this.xrTblCabecalho.SizeF = new System.Drawing.SizeF(769F, 99F);
            this.xrTblCabecalho.StylePriority.UseBorders = false;
            this.xrTblCabecalho.StylePriority.UseTextAlignment = false;
            this.xrTblCabecalho.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // xrTblCabecalhoRow1
            // 
            this.xrTblCabecalhoRow1.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblCabecalhoCellLogo,
            this.xrTblCabecalhoCellMinisterio,
            this.xrTblCabecalhoCellTitulo});
            this.xrTblCabecalhoRow1.Name = "xrTblCabecalhoRow1";
            this.xrTblCabecalhoRow1.Weight = 1D;
            // 
            // xrTblCabecalhoCellLogo
            // 
            this.xrTblCabecalhoCellLogo.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top;
            this.xrTblCabecalhoCellLogo.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.pcLogo});
            this.xrTblCabecalhoCellLogo.Name = "xrTblCabecalhoCellLogo";
            this.xrTblCabecalhoCellLogo.StylePriority.UseBorders = false;
            this.xrTblCabecalhoCellLogo.Weight = PESO_C1_5COL;
            // 
            // xrTblCabecalhoCellMinisterio
            // 
            this.xrTblCabecalhoCellMinisterio.Borders = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrTblCabecalhoCellMinisterio.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.xrLblMinisterio,
            this.xrLblSecretaria});
            this.xrTblCabecalhoCellMinisterio.Name = "xrTblCabecalhoCellMinisterio";
            this.xrTblCabecalhoCellMinisterio.StylePriority.UseBorders = false;
            this.xrTblCabecalhoCellMinisterio.Weight = 1.44D;
            // 
            // xrLblMinisterio
            // 
            this.xrLblMinisterio.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLblMinisterio.Font = new System.Drawing.Font("Times New Roman", 11F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblMinisterio.LocationFloat = new DevExpress.Utils.PointFloat(5F, 20F);
            this.xrLblMinisterio.Name = "xrLblMinisterio";
            this.xrLblMinisterio.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLblMinisterio.SizeF = new System.Drawing.SizeF(255F, 25F);
            this.xrLblMinisterio.StylePriority.UseBorders = false;
            this.xrLblMinisterio.StylePriority.UseFont = false;
            this.xrLblMinisterio.StylePriority.UseTextAlignment = false;
            this.xrLblMinisterio.Text = "Ministério da Fazenda";
            this.xrLblMinisterio.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // xrLblSecretaria
            // 
            this.xrLblSecretaria.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLblSecretaria.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblSecretaria.LocationFloat = new DevExpress.Utils.PointFloat(5F, 45F);
            this.xrLblSecretaria.Name = "xrLblSecretaria";
            this.xrLblSecretaria.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLblSecretaria.SizeF = new System.Drawing.SizeF(255F, 35F);
            this.xrLblSecretaria.StylePriority.UseBorders = false;
            this.xrLblSecretaria.StylePriority.UseFont = false;
            this.xrLblSecretaria.StylePriority.UseTextAlignment = false;
            this.xrLblSecretaria.Text = "Secretaria Especial da Receita Federal do Brasil";
            this.xrLblSecretaria.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // xrTblCabecalhoCellTitulo
            // 
            this.xrTblCabecalhoCellTitulo.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblCabecalhoCellTitulo.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblCabecalhoCellTitulo.Multiline = true;
            this.xrTblCabecalhoCellTitulo.Name = "xrTblCabecalhoCellTitulo";
            this.xrTblCabecalhoCellTitulo.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 5, 2, 2, 100F);
            this.xrTblCabecalhoCellTitulo.StylePriority.UseBorders = false;
            this.xrTblCabecalhoCellTitulo.StylePriority.UseFont = false;
            this.xrTblCabecalhoCellTitulo.StylePriority.UsePadding = false;
            this.xrTblCabecalhoCellTitulo.StylePriority.UseTextAlignment = false;
            this.xrTblCabecalhoCellTitulo.Text = "COMPROVANTE ANUAL DE RETENÇÃO";
            this.xrTblCabecalhoCellTitulo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.xrTblCabecalhoCellTitulo.Weight = 2D;
            // 
            // xrTblCabecalhoRow2
            // 
            this.xrTblCabecalhoRow2.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblCabecalhoRow2CellEmpty1,
            this.xrTblCabecalhoRow2CellEmpty2,
            this.xrTblCabecalhoCellAnoCalendario});
            this.xrTblCabecalhoRow2.Name = "xrTblCabecalhoRow2";
            this.xrTblCabecalhoRow2.Weight = 0.151D;
            // 
            // xrTblCabecalhoRow2CellEmpty1
            // 
            this.xrTblCabecalhoRow2CellEmpty1.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblCabecalhoRow2CellEmpty1.Name = "xrTblCabecalhoRow2CellEmpty1";
            this.xrTblCabecalhoRow2CellEmpty1.StylePriority.UseBorders = false;
            this.xrTblCabecalhoRow2CellEmpty1.Weight = PESO_C1_5COL;
            // 
            // xrTblCabecalhoRow2CellEmpty2
            // 
            this.xrTblCabecalhoRow2CellEmpty2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblCabecalhoRow2CellEmpty2.Name = "xrTblCabecalhoRow2CellEmpty2";
            this.xrTblCabecalhoRow2CellEmpty2.StylePriority.UseBorders = false;
            this.xrTblCabecalhoRow2CellEmpty2.Weight = 1.44D;
            // 
            // xrTblCabecalhoCellAnoCalendario
            // 
            this.xrTblCabecalhoCellAnoCalendario.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblCabecalhoCellAnoCalendario.Font = new System.Drawing.Font("Times New Roman", 10F, System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblCabecalhoCellAnoCalendario.Name = "xrTblCabecalhoCellAnoCalendario";
            this.xrTblCabecalhoCellAnoCalendario.StylePriority.UseBorders = false;
            this.xrTblCabecalhoCellAnoCalendario.StylePriority.UseFont = false;
            this.xrTblCabecalhoCellAnoCalendario.StylePriority.UseTextAlignment = false;
            this.xrTblCabecalhoCellAnoCalendario.Text = "Ano-calendário de ";
            this.xrTblCabecalhoCellAnoCalendario.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.xrTblCabecalhoCellAnoCalendario.Weight = 2D;

            // 
            // xrLblSecao1
            // 
            this.xrLblSecao1.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLblSecao1.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblSecao1.LocationFloat = new DevExpress.Utils.PointFloat(0F, 164F);
            this.xrLblSecao1.Name = "xrLblSecao1";
            this.xrLblSecao1.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLblSecao1.SizeF = new System.Drawing.SizeF(769F, 20F);
            this.xrLblSecao1.StylePriority.UseBorders = false;
            this.xrLblSecao1.StylePriority.UseFont = false;
            this.xrLblSecao1.StylePriority.UseTextAlignment = false;
            this.xrLblSecao1.Text = "1. FONTE PAGADORA";
            this.xrLblSecao1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft;
            // 
            // xrTblFontePag
            // 
            this.xrTblFontePag.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblFontePag.LocationFloat = new DevExpress.Utils.PointFloat(0F, 184F);
            this.xrTblFontePag.Name = "xrTblFontePag";
            this.xrTblFontePag.Padding = new DevExpress.XtraPrinting.PaddingInfo(3, 3, 0, 0, 100F);
            this.xrTblFontePag.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
            this.xrTblFontePagRowLabels,
            this.xrTblFontePagRowValues});
            this.xrTblFontePag.SizeF = new System.Drawing.SizeF(769F, 30F);
            this.xrTblFontePag.StylePriority.UseBorders = false;
            this.xrTblFontePag.StylePriority.UsePadding = false;
            this.xrTblFontePag.StylePriority.UseTextAlignment = false;
            this.xrTblFontePag.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            // 
            // xrTblFontePagRowLabels
            // 
            this.xrTblFontePagRowLabels.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblFontePagCellNomeLabel,
            this.xrTblFontePagCellCnpjLabel});
            this.xrTblFontePagRowLabels.Name = "xrTblFontePagRowLabels";
            this.xrTblFontePagRowLabels.Weight = 0.3D;
            // 
            // xrTblFontePagCellNomeLabel
            // 
            this.xrTblFontePagCellNomeLabel.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top;
            this.xrTblFontePagCellNomeLabel.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblFontePagCellNomeLabel.Name = "xrTblFontePagCellNomeLabel";
            this.xrTblFontePagCellNomeLabel.StylePriority.UseBorders = false;
            this.xrTblFontePagCellNomeLabel.StylePriority.UseFont = false;
            this.xrTblFontePagCellNomeLabel.StylePriority.UseTextAlignment = false;
            this.xrTblFontePagCellNomeLabel.Text = "Nome";
            this.xrTblFontePagCellNomeLabel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrTblFontePagCellNomeLabel.Weight = 4D;
            // 
            // xrTblFontePagCellCnpjLabel
            // 
            this.xrTblFontePagCellCnpjLabel.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrTblFontePagCellCnpjLabel.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblFontePagCellCnpjLabel.Name = "xrTblFontePagCellCnpjLabel";
            this.xrTblFontePagCellCnpjLabel.StylePriority.UseBorders = false;
            this.xrTblFontePagCellCnpjLabel.StylePriority.UseFont = false;
            this.xrTblFontePagCellCnpjLabel.StylePriority.UseTextAlignment = false;
            this.xrTblFontePagCellCnpjLabel.Text = "CNPJ";
            this.xrTblFontePagCellCnpjLabel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrTblFontePagCellCnpjLabel.Weight = PESO_C2_4COL;
            // 
            // xrTblFontePagRowValues
            // 
            this.xrTblFontePagRowValues.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblFontePagCellNomeValor,
            this.xrTblFontePagCellCnpjValor});
            this.xrTblFontePagRowValues.Name = "xrTblFontePagRowValues";
            this.xrTblFontePagRowValues.Weight = 0.6D;
            // 
            // xrTblFontePagCellNomeValor
            // 
            this.xrTblFontePagCellNomeValor.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblFontePagCellNomeValor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "FontePagNome")});
            this.xrTblFontePagCellNomeValor.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblFontePagCellNomeValor.Name = "xrTblFontePagCellNomeValor";
            this.xrTblFontePagCellNomeValor.StylePriority.UseBorders = false;
            this.xrTblFontePagCellNomeValor.StylePriority.UseFont = false;
            this.xrTblFontePagCellNomeValor.StylePriority.UseTextAlignment = false;
            this.xrTblFontePagCellNomeValor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrTblFontePagCellNomeValor.Weight = 4D;
            // 
            // xrTblFontePagCellCnpjValor
            // 
            this.xrTblFontePagCellCnpjValor.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrTblFontePagCellCnpjValor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "FontePagCnpj")});
            this.xrTblFontePagCellCnpjValor.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblFontePagCellCnpjValor.Name = "xrTblFontePagCellCnpjValor";
            this.xrTblFontePagCellCnpjValor.StylePriority.UseBorders = false;
            this.xrTblFontePagCellCnpjValor.StylePriority.UseFont = false;
            this.xrTblFontePagCellCnpjValor.StylePriority.UseTextAlignment = false;
            this.xrTblFontePagCellCnpjValor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.xrTblFontePagCellCnpjValor.Weight = 2D;

            // 
            // xrLblSecao2
            // 
            this.xrLblSecao2.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLblSecao2.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblSecao2.LocationFloat = new DevExpress.Utils.PointFloat(0F, 219F);
            this.xrLblSecao2.Name = "xrLblSecao2";
            this.xrLblSecao2.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLblSecao2.SizeF = new System.Drawing.SizeF(769F, 20F);
            this.xrLblSecao2.StylePriority.UseBorders = false;
            this.xrLblSecao2.StylePriority.UseFont = false;
            this.xrLblSecao2.StylePriority.UseTextAlignment = false;
            this.xrLblSecao2.Text = "2. PESSOA JURÍDICA FORNECEDORA DO SERVIÇO";
            this.xrLblSecao2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft;
            // 
            // xrTblPJ
            // 
            this.xrTblPJ.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblPJ.LocationFloat = new DevExpress.Utils.PointFloat(0F, 239F);
            this.xrTblPJ.Name = "xrTblPJ";
            this.xrTblPJ.Padding = new DevExpress.XtraPrinting.PaddingInfo(3, 3, 0, 0, 100F);
            this.xrTblPJ.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
            this.xrTblPJRowLabels,
            this.xrTblPJRowValues});
            this.xrTblPJ.SizeF = new System.Drawing.SizeF(769F, 30F);
            this.xrTblPJ.StylePriority.UseBorders = false;
            this.xrTblPJ.StylePriority.UsePadding = false;
            this.xrTblPJ.StylePriority.UseTextAlignment = false;
            this.xrTblPJ.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            // 
            // xrTblPJRowLabels
            // 
            this.xrTblPJRowLabels.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblPJCellCol1Label,
            this.xrTblPJCellCol2Label});
            this.xrTblPJRowLabels.Name = "xrTblPJRowLabels";
            this.xrTblPJRowLabels.Weight = 0.3D;
            // 
            // xrTblPJCellCol1Label
            // 
            this.xrTblPJCellCol1Label.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top;
            this.xrTblPJCellCol1Label.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblPJCellCol1Label.Name = "xrTblPJCellCol1Label";
            this.xrTblPJCellCol1Label.StylePriority.UseBorders = false;
            this.xrTblPJCellCol1Label.StylePriority.UseFont = false;
            this.xrTblPJCellCol1Label.StylePriority.UseTextAlignment = false;
            this.xrTblPJCellCol1Label.Text = "CNPJ";
            this.xrTblPJCellCol1Label.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrTblPJCellCol1Label.Weight = PESO_C1_4COL;
            // 
            // xrTblPJCellCol2Label
            // 
            this.xrTblPJCellCol2Label.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrTblPJCellCol2Label.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblPJCellCol2Label.Name = "xrTblPJCellCol2Label";
            this.xrTblPJCellCol2Label.StylePriority.UseBorders = false;
            this.xrTblPJCellCol2Label.StylePriority.UseFont = false;
            this.xrTblPJCellCol2Label.StylePriority.UseTextAlignment = false;
            this.xrTblPJCellCol2Label.Text = "Nome completo";
            this.xrTblPJCellCol2Label.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrTblPJCellCol2Label.Weight = 4D;
            // 
            // xrTblPJRowValues
            // 
            this.xrTblPJRowValues.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblPJCellCol1Valor,
            this.xrTblPJCellCol2Valor});
            this.xrTblPJRowValues.Name = "xrTblPJRowValues";
            this.xrTblPJRowValues.Weight = 0.6D;
            // 
            // xrTblPJCellCol1Valor
            // 
            this.xrTblPJCellCol1Valor.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblPJCellCol1Valor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "PjCol1Valor")});
            this.xrTblPJCellCol1Valor.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblPJCellCol1Valor.Name = "xrTblPJCellCol1Valor";
            this.xrTblPJCellCol1Valor.StylePriority.UseBorders = false;
            this.xrTblPJCellCol1Valor.StylePriority.UseFont = false;
            this.xrTblPJCellCol1Valor.StylePriority.UseTextAlignment = false;
            this.xrTblPJCellCol1Valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrTblPJCellCol1Valor.Weight = PESO_C1_4COL;
            // 
            // xrTblPJCellCol2Valor
            // 
            this.xrTblPJCellCol2Valor.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrTblPJCellCol2Valor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "PjCol2Valor")});
            this.xrTblPJCellCol2Valor.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblPJCellCol2Valor.Name = "xrTblPJCellCol2Valor";
            this.xrTblPJCellCol2Valor.StylePriority.UseBorders = false;
            this.xrTblPJCellCol2Valor.StylePriority.UseFont = false;
            this.xrTblPJCellCol2Valor.StylePriority.UseTextAlignment = false;
            this.xrTblPJCellCol2Valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.xrTblPJCellCol2Valor.Weight = 4D;

            // 
            // xrLblSecao3
            // 
            this.xrLblSecao3.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLblSecao3.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblSecao3.LocationFloat = new DevExpress.Utils.PointFloat(0F, 274F);
            this.xrLblSecao3.Name = "xrLblSecao3";
            this.xrLblSecao3.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLblSecao3.SizeF = new System.Drawing.SizeF(769F, 20F);
            this.xrLblSecao3.StylePriority.UseBorders = false;
            this.xrLblSecao3.StylePriority.UseFont = false;
            this.xrLblSecao3.StylePriority.UseTextAlignment = false;
            this.xrLblSecao3.Text = "3. RELAÇÃO DE PAGAMENTOS E RETENÇÕES";
            this.xrLblSecao3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft;
            // 
            // xrTblGrid
            // 
            this.xrTblGrid.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblGrid.LocationFloat = new DevExpress.Utils.PointFloat(0F, GRID_Y);
            this.xrTblGrid.Name = "xrTblGrid";
            this.xrTblGrid.Padding = new DevExpress.XtraPrinting.PaddingInfo(3, 3, 0, 0, 100F);
            this.xrTblGrid.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
            this.xrTblGridRowHeader});
            this.xrTblGrid.SizeF = new System.Drawing.SizeF(769F, 25F);
            this.xrTblGrid.StylePriority.UseBorders = false;
            this.xrTblGrid.StylePriority.UsePadding = false;
            this.xrTblGrid.StylePriority.UseTextAlignment = false;
            this.xrTblGrid.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // xrTblGridRowHeader
            // 
            this.xrTblGridRowHeader.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblGridCellH1,
            this.xrTblGridCellH2,
            this.xrTblGridCellH3,
            this.xrTblGridCellH4,
            this.xrTblGridCellH5});
            this.xrTblGridRowHeader.Name = "xrTblGridRowHeader";
            this.xrTblGridRowHeader.Weight = 1D;
            // 
            // xrTblGridCellH1
            // 
            this.xrTblGridCellH1.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblGridCellH1.Multiline = true;
            this.xrTblGridCellH1.Name = "xrTblGridCellH1";
            this.xrTblGridCellH1.StylePriority.UseFont = false;
            this.xrTblGridCellH1.Text = "MÊS DO PAGAMENTO";
            this.xrTblGridCellH1.Weight = 1.2D;
            // 
            // xrTblGridCellH2
            // 
            this.xrTblGridCellH2.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblGridCellH2.Multiline = true;
            this.xrTblGridCellH2.Name = "xrTblGridCellH2";
            this.xrTblGridCellH2.StylePriority.UseFont = false;
            this.xrTblGridCellH2.Text = "CÓDIGO DA RETENÇÃO";
            this.xrTblGridCellH2.Weight = 1.2D;
            // 
            // xrTblGridCellH3 (DESCRIÇÃO — apenas para IRRF)
            // 
            this.xrTblGridCellH3.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblGridCellH3.Multiline = true;
            this.xrTblGridCellH3.Name = "xrTblGridCellH3";
            this.xrTblGridCellH3.StylePriority.UseFont = false;
            this.xrTblGridCellH3.Text = "DESCRIÇÃO DO RENDIMENTO";
            this.xrTblGridCellH3.Weight = 2.6D;
            // 
            // xrTblGridCellH4
            // 
            this.xrTblGridCellH4.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblGridCellH4.Multiline = true;
            this.xrTblGridCellH4.Name = "xrTblGridCellH4";
            this.xrTblGridCellH4.StylePriority.UseFont = false;
            this.xrTblGridCellH4.Text = "VALOR PAGO";
            this.xrTblGridCellH4.Weight = 1.5D;
            // 
            // xrTblGridCellH5
            // 
            this.xrTblGridCellH5.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblGridCellH5.Multiline = true;
            this.xrTblGridCellH5.Name = "xrTblGridCellH5";
            this.xrTblGridCellH5.StylePriority.UseFont = false;
            this.xrTblGridCellH5.Text = "VALOR RETIDO";
            this.xrTblGridCellH5.Weight = 1.5D;

            // =============== Rodapé Agrupado (Seções 4 e 5 + Aprovação) Inserido no final do Detalhes ===============
            // 
            // xrPanelRodape
            // 
            this.xrPanelRodape.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrPanelRodape.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.xrLblSecao4,
            this.xrLblInfoComplementares,
            this.xrLblSecao5,
            this.xrTblResponsavel,
            this.xrLblAprovacao});
            this.xrPanelRodape.LocationFloat = new DevExpress.Utils.PointFloat(0F, 627F);
            this.xrPanelRodape.Name = "xrPanelRodape";
            this.xrPanelRodape.SizeF = new System.Drawing.SizeF(769F, 195F);
            this.xrPanelRodape.StylePriority.UseBorders = false;

            // 
            // xrLblSecao4
            // 
            this.xrLblSecao4.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLblSecao4.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblSecao4.LocationFloat = new DevExpress.Utils.PointFloat(0F, 0F);
            this.xrLblSecao4.Name = "xrLblSecao4";
            this.xrLblSecao4.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLblSecao4.SizeF = new System.Drawing.SizeF(769F, 20F);
            this.xrLblSecao4.StylePriority.UseBorders = false;
            this.xrLblSecao4.StylePriority.UseFont = false;
            this.xrLblSecao4.StylePriority.UseTextAlignment = false;
            this.xrLblSecao4.Text = "4. INFORMAÇÕES COMPLEMENTARES";
            this.xrLblSecao4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft;
            // 
            // xrLblInfoComplementares
            // 
            this.xrLblInfoComplementares.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLblInfoComplementares.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "InformacoesComplementares")});
            this.xrLblInfoComplementares.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblInfoComplementares.LocationFloat = new DevExpress.Utils.PointFloat(0F, 20F);
            this.xrLblInfoComplementares.Multiline = true;
            this.xrLblInfoComplementares.Name = "xrLblInfoComplementares";
            this.xrLblInfoComplementares.Padding = new DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 100F);
            this.xrLblInfoComplementares.SizeF = new System.Drawing.SizeF(769F, 100F);
            this.xrLblInfoComplementares.StylePriority.UseBorders = false;
            this.xrLblInfoComplementares.StylePriority.UseFont = false;
            this.xrLblInfoComplementares.StylePriority.UsePadding = false;
            // 
            // xrLblSecao5
            // 
            this.xrLblSecao5.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLblSecao5.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblSecao5.LocationFloat = new DevExpress.Utils.PointFloat(0F, 125F);
            this.xrLblSecao5.Name = "xrLblSecao5";
            this.xrLblSecao5.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLblSecao5.SizeF = new System.Drawing.SizeF(769F, 20F);
            this.xrLblSecao5.StylePriority.UseBorders = false;
            this.xrLblSecao5.StylePriority.UseFont = false;
            this.xrLblSecao5.StylePriority.UseTextAlignment = false;
            this.xrLblSecao5.Text = "5. RESPONSÁVEL PELAS INFORMAÇÕES";
            this.xrLblSecao5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft;
            // 
            // xrTblResponsavel
            // 
            this.xrTblResponsavel.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblResponsavel.LocationFloat = new DevExpress.Utils.PointFloat(0F, 145F);
            this.xrTblResponsavel.Name = "xrTblResponsavel";
            this.xrTblResponsavel.Padding = new DevExpress.XtraPrinting.PaddingInfo(3, 3, 0, 0, 100F);
            this.xrTblResponsavel.Rows.AddRange(new DevExpress.XtraReports.UI.XRTableRow[] {
            this.xrTblResponsavelRowLabels,
            this.xrTblResponsavelRowValues});
            this.xrTblResponsavel.SizeF = new System.Drawing.SizeF(769F, 30F);
            this.xrTblResponsavel.StylePriority.UseBorders = false;
            this.xrTblResponsavel.StylePriority.UsePadding = false;
            this.xrTblResponsavel.StylePriority.UseTextAlignment = false;
            this.xrTblResponsavel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            // 
            // xrTblResponsavelRowLabels
            // 
            this.xrTblResponsavelRowLabels.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblResponsavelCellNomeLabel,
            this.xrTblResponsavelCellDataLabel,
            this.xrTblResponsavelCellAssinaturaLabel});
            this.xrTblResponsavelRowLabels.Name = "xrTblResponsavelRowLabels";
            this.xrTblResponsavelRowLabels.Weight = 0.3D;
            // 
            // xrTblResponsavelCellNomeLabel
            // 
            this.xrTblResponsavelCellNomeLabel.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top;
            this.xrTblResponsavelCellNomeLabel.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblResponsavelCellNomeLabel.Name = "xrTblResponsavelCellNomeLabel";
            this.xrTblResponsavelCellNomeLabel.StylePriority.UseBorders = false;
            this.xrTblResponsavelCellNomeLabel.StylePriority.UseFont = false;
            this.xrTblResponsavelCellNomeLabel.StylePriority.UseTextAlignment = false;
            this.xrTblResponsavelCellNomeLabel.Text = "Nome";
            this.xrTblResponsavelCellNomeLabel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrTblResponsavelCellNomeLabel.Weight = 4D;
            // 
            // xrTblResponsavelCellDataLabel
            // 
            this.xrTblResponsavelCellDataLabel.Borders = DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Left;
            this.xrTblResponsavelCellDataLabel.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblResponsavelCellDataLabel.Name = "xrTblResponsavelCellDataLabel";
            this.xrTblResponsavelCellDataLabel.StylePriority.UseBorders = false;
            this.xrTblResponsavelCellDataLabel.StylePriority.UseFont = false;
            this.xrTblResponsavelCellDataLabel.StylePriority.UseTextAlignment = false;
            this.xrTblResponsavelCellDataLabel.Text = "Data";
            this.xrTblResponsavelCellDataLabel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrTblResponsavelCellDataLabel.Weight = 1.5D;
            // 
            // xrTblResponsavelCellAssinaturaLabel
            // 
            this.xrTblResponsavelCellAssinaturaLabel.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Top;
            this.xrTblResponsavelCellAssinaturaLabel.Font = new System.Drawing.Font("Times New Roman", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblResponsavelCellAssinaturaLabel.Name = "xrTblResponsavelCellAssinaturaLabel";
            this.xrTblResponsavelCellAssinaturaLabel.StylePriority.UseBorders = false;
            this.xrTblResponsavelCellAssinaturaLabel.StylePriority.UseFont = false;
            this.xrTblResponsavelCellAssinaturaLabel.StylePriority.UseTextAlignment = false;
            this.xrTblResponsavelCellAssinaturaLabel.Text = "Assinatura";
            this.xrTblResponsavelCellAssinaturaLabel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrTblResponsavelCellAssinaturaLabel.Weight = 2.5D;
            // 
            // xrTblResponsavelRowValues
            // 
            this.xrTblResponsavelRowValues.Cells.AddRange(new DevExpress.XtraReports.UI.XRTableCell[] {
            this.xrTblResponsavelCellNomeValor,
            this.xrTblResponsavelCellDataValor,
            this.xrTblResponsavelCellAssinaturaValor});
            this.xrTblResponsavelRowValues.Name = "xrTblResponsavelRowValues";
            this.xrTblResponsavelRowValues.Weight = 0.6D;
            // 
            // xrTblResponsavelCellNomeValor
            // 
            this.xrTblResponsavelCellNomeValor.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblResponsavelCellNomeValor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "NomeResponsavel")});
            this.xrTblResponsavelCellNomeValor.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblResponsavelCellNomeValor.Name = "xrTblResponsavelCellNomeValor";
            this.xrTblResponsavelCellNomeValor.StylePriority.UseBorders = false;
            this.xrTblResponsavelCellNomeValor.StylePriority.UseFont = false;
            this.xrTblResponsavelCellNomeValor.StylePriority.UseTextAlignment = false;
            this.xrTblResponsavelCellNomeValor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft;
            this.xrTblResponsavelCellNomeValor.Weight = 4D;
            // 
            // xrTblResponsavelCellDataValor
            // 
            this.xrTblResponsavelCellDataValor.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrTblResponsavelCellDataValor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "DataResponsavel")});
            this.xrTblResponsavelCellDataValor.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblResponsavelCellDataValor.Name = "xrTblResponsavelCellDataValor";
            this.xrTblResponsavelCellDataValor.StylePriority.UseBorders = false;
            this.xrTblResponsavelCellDataValor.StylePriority.UseFont = false;
            this.xrTblResponsavelCellDataValor.StylePriority.UseTextAlignment = false;
            this.xrTblResponsavelCellDataValor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft;
            this.xrTblResponsavelCellDataValor.Weight = 1.5D;
            // 
            // xrTblResponsavelCellAssinaturaValor
            // 
            this.xrTblResponsavelCellAssinaturaValor.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrTblResponsavelCellAssinaturaValor.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrTblResponsavelCellAssinaturaValor.Name = "xrTblResponsavelCellAssinaturaValor";
            this.xrTblResponsavelCellAssinaturaValor.StylePriority.UseBorders = false;
            this.xrTblResponsavelCellAssinaturaValor.StylePriority.UseFont = false;
            this.xrTblResponsavelCellAssinaturaValor.Weight = 2.5D;
            // 
            // xrLblAprovacao
            // 
            this.xrLblAprovacao.Font = new System.Drawing.Font("Times New Roman", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLblAprovacao.LocationFloat = new DevExpress.Utils.PointFloat(0F, 177F);
            this.xrLblAprovacao.Name = "xrLblAprovacao";
            this.xrLblAprovacao.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLblAprovacao.SizeF = new System.Drawing.SizeF(769F, 20F);
            this.xrLblAprovacao.StylePriority.UseFont = false;
            this.xrLblAprovacao.StylePriority.UseTextAlignment = false;
            this.xrLblAprovacao.Text = "Aprovado pela IN/SRF nº 459/2004";
            this.xrLblAprovacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // xrPageBreak1
            // 
            this.xrPageBreak1.LocationFloat = new DevExpress.Utils.PointFloat(0F, 850F);
            this.xrPageBreak1.Name = "xrPageBreak1";

            // 
            // formattingRule1
            // 
            this.formattingRule1.Formatting.Font = new System.Drawing.Font("Times New Roman", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.formattingRule1.Name = "formattingRule1";
            // 
            // Relatorio
            // 
            this.Bands.AddRange(new DevExpress.XtraReports.UI.Band[] {
            this.Cabecario,
            this.Detalhes,
            this.FimPagina,
            this.Rodape});
            this.ComponentStorage.AddRange(new System.ComponentModel.IComponent[] {
            this.UAUDataSource});
            this.Font = new System.Drawing.Font("Times New Roman", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.FormattingRules.Add(this.formattingRule1);
            this.FormattingRuleSheet.AddRange(new DevExpress.XtraReports.UI.FormattingRule[] {
            this.formattingRule1});
            this.Margins = new System.Drawing.Printing.Margins(29, 28, 0, 10);
            this.PaperKind = System.Drawing.Printing.PaperKind.A4;
            this.RemoverCabecario = true;
            this.RemoverRodape = true;
            this.Version = "17.1";
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblCabecalho)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblFontePag)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblPJ)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblGrid)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTblResponsavel)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

        #endregion

        private System.ComponentModel.IContainer components;
        private DevExpress.XtraReports.UI.XRTable xrTblCabecalho;
        private DevExpress.XtraReports.UI.XRTableRow xrTblCabecalhoRow1;
        private DevExpress.XtraReports.UI.XRTableCell xrTblCabecalhoCellLogo;
        private DevExpress.XtraReports.UI.XRTableCell xrTblCabecalhoCellMinisterio;
        private DevExpress.XtraReports.UI.XRTableCell xrTblCabecalhoCellTitulo;
        private DevExpress.XtraReports.UI.XRTableRow xrTblCabecalhoRow2;
        private DevExpress.XtraReports.UI.XRTableCell xrTblCabecalhoCellAnoCalendario;
        private DevExpress.XtraReports.UI.XRLabel xrLblMinisterio;
        private DevExpress.XtraReports.UI.XRLabel xrLblSecretaria;
        private DevExpress.XtraReports.UI.XRLabel xrLblSecao1;
        private DevExpress.XtraReports.UI.XRTable xrTblFontePag;
        private DevExpress.XtraReports.UI.XRTableRow xrTblFontePagRowLabels;
        private DevExpress.XtraReports.UI.XRTableRow xrTblFontePagRowValues;
        private DevExpress.XtraReports.UI.XRTableCell xrTblFontePagCellNomeLabel;
        private DevExpress.XtraReports.UI.XRTableCell xrTblFontePagCellNomeValor;
        private DevExpress.XtraReports.UI.XRTableCell xrTblFontePagCellCnpjLabel;
        private DevExpress.XtraReports.UI.XRTableCell xrTblFontePagCellCnpjValor;
        private DevExpress.XtraReports.UI.XRLabel xrLblSecao2;
        private DevExpress.XtraReports.UI.XRTable xrTblPJ;
        private DevExpress.XtraReports.UI.XRTableRow xrTblPJRowLabels;
        private DevExpress.XtraReports.UI.XRTableRow xrTblPJRowValues;
        private DevExpress.XtraReports.UI.XRTableCell xrTblPJCellCol1Label;
        private DevExpress.XtraReports.UI.XRTableCell xrTblPJCellCol1Valor;
        private DevExpress.XtraReports.UI.XRTableCell xrTblPJCellCol2Label;
        private DevExpress.XtraReports.UI.XRTableCell xrTblPJCellCol2Valor;
        private DevExpress.XtraReports.UI.XRLabel xrLblSecao3;
        /// <summary>
        /// Row 0 is xrTblGridRowHeader and stays for the report's lifetime. Data rows are appended
        /// and removed on every print by MontarGridDinamico.
        /// </summary>
        private DevExpress.XtraReports.UI.XRTable xrTblGrid;
        private DevExpress.XtraReports.UI.XRTableRow xrTblGridRowHeader;
        private DevExpress.XtraReports.UI.XRTableCell xrTblGridCellH1;
        private DevExpress.XtraReports.UI.XRTableCell xrTblGridCellH2;
        /// <summary>
        /// Detached from the header row in the CSLL layout and re-added for IRRF by
        /// AjustarPesosHeaderGrid.
        /// </summary>
        private DevExpress.XtraReports.UI.XRTableCell xrTblGridCellH3;
        private DevExpress.XtraReports.UI.XRTableCell xrTblGridCellH4;
        private DevExpress.XtraReports.UI.XRTableCell xrTblGridCellH5;
        private DevExpress.XtraReports.UI.XRLabel xrLblSecao4;
        private DevExpress.XtraReports.UI.XRLabel xrLblInfoComplementares;
        private DevExpress.XtraReports.UI.XRLabel xrLblSecao5;
        private DevExpress.XtraReports.UI.XRTable xrTblResponsavel;
        private DevExpress.XtraReports.UI.XRTableRow xrTblResponsavelRowLabels;
        private DevExpress.XtraReports.UI.XRTableCell xrTblResponsavelCellNomeLabel;
        private DevExpress.XtraReports.UI.XRTableCell xrTblResponsavelCellDataLabel;
        private DevExpress.XtraReports.UI.XRTableCell xrTblResponsavelCellAssinaturaLabel;
        private DevExpress.XtraReports.UI.XRTableRow xrTblResponsavelRowValues;
        private DevExpress.XtraReports.UI.XRTableCell xrTblResponsavelCellNomeValor;
        private DevExpress.XtraReports.UI.XRTableCell xrTblResponsavelCellDataValor;
        private DevExpress.XtraReports.UI.XRTableCell xrTblResponsavelCellAssinaturaValor;
        /// <summary>
        /// Holds sections 4 and 5 and the approval label, so AjustarLayoutAbaixoGrid can move them
        /// below the grid as one block.
        /// </summary>
        private DevExpress.XtraReports.UI.XRPanel xrPanelRodape;
        private DevExpress.XtraReports.UI.XRLabel xrLblAprovacao;
        /// <summary>
        /// Repositioned after the footer panel for each model by AjustarLayoutAbaixoGrid.
        /// </summary>
        private DevExpress.XtraReports.UI.XRPageBreak xrPageBreak1;
        /// <summary>
        /// Created in the constructor rather than in InitializeComponent, and added to FimPagina
        /// together with xrPageNumber.
        /// </summary>
        private DevExpress.XtraReports.UI.XRLine xrBottomLine;
        private DevExpress.XtraReports.UI.XRPageInfo xrPageNumber;
        /// <summary>
        /// Its Times New Roman font is replaced with Arial by AplicarFonteArial.
        /// </summary>
        private DevExpress.XtraReports.UI.FormattingRule formattingRule1;
        private XRTableCell xrTblCabecalhoRow2CellEmpty1;
        private XRTableCell xrTblCabecalhoRow2CellEmpty2;
    }
}
