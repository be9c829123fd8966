/*
 * Builds the Distrato de Venda report from a dictionary of identifiers. Carregar runs one query
 * per EnTipoConsulta kind through FactoryQueryDistratoVenda and stores the results in the seven
 * model fields. It then adds the cession value to the installment total and wraps every result in
 * one DistratoVendaModelReport. AtualizarExibicaoCampos then reads the sale data, the first
 * index-plan row, the payment rows and the configuration to set the title, the texts, the
 * visibility and the vertical positions of labels and tables. The order matters: the queries fill
 * the fields that the adjustment calls read, and every layout change is made before StartReport
 * receives the model.
 */
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos;
using static Talledex.UAU.Reports.Vendas.Distrato.Enum.EnumeradoresGerais;
using Talledex.UAU.Reports.Vendas.Distrato.Query;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda
{
    public partial class DistratoVendaReport : UAUReportsObject
    {
        /// <summary>
        /// The controls declared from here on are created and positioned by InitializeComponent.
        /// The methods in this file change only the Text, Visible and TopF of some of them, plus
        /// xrlTitulo.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private GroupHeaderBand DadosVenda;
        private XRLabel xrDtVenda;
        private XRLabel labelDtVenda;
        private XRLabel xrVenda;
        private XRLabel labelVenda;
        private XRLabel xrTipoDistrato;
        private XRLabel xrDtCalculo;
        private XRLabel labelTipoDistrato;
        private XRLabel labelDtCalculo;
        private XRLabel xrObra;
        private XRLabel labelObra;
        private XRLabel xrCliente;
        private XRLabel labelCliente;
        private XRLine xrLine1;
        private XRLine xrLine4;
        private XRLine xrLine3;
        private XRLabel xrDescontoCustas;
        private XRLabel xrDescontoImposto;
        private XRLabel xrCessaoDireito;
        private XRLabel xrTotalParcelas;
        private XRLabel xrDesconto;
        private XRLabel xrMulta;
        private XRLabel xrJurosAtraso;
        private XRLabel xrTaxaBoleto;
        private XRLabel xrCorrecao;
        private XRLabel xrAcrescimo;
        private XRLabel xrJurosContratual;
        private XRLabel xrPrincipal;
        private XRLabel labelJurosAtraso;
        private XRLabel labelTaxaBoleto;
        private XRLabel labelDescontoCustas;
        private XRLabel labelDescontoImposto;
        private XRLabel labelCessaoDireito;
        private XRLabel labelTotalParcelas;
        private XRLabel labelMulta;
        private XRLabel labelAcrescimo;
        private XRLabel labelDesconto;
        private XRLabel labelCorrecao;
        private XRLabel labelJurosContratual;
        private XRLabel labelPrincipal;
        private XRLabel labelValorTipo;
        private XRLabel labelTipoValor;
        private XRLine xrLine2;
        private XRLabel labelVlrProduto;
        private XRLine xrLine7;
        private XRLine xrLine6;
        private XRLabel labelTotalAcrescimos;
        private XRLabel xrTotalAcrescimos;
        private XRLabel labelTotalDescontos;
        private XRLabel xrTotalDescontos;
        private XRLine xrLine5;
        private XRLabel labelDescricao2;
        private XRLabel labelDescricao3;
        private XRLine xrLine8;
        private XRLabel labelTotalCustas2;
        private XRLabel xrTotalCusta2;
        private XRLine xrLine11;
        private XRLine xrLine12;
        private XRLabel xrLabel101;
        private XRLabel labelProcessoPgtoDistrato;
        private XRLabel labelParcDistrato;
        private XRLabel labelDescricaoValores;
        private XRLabel xrValorDistrato;
        private XRLabel labelValorDistrato;
        private XRLabel labelPlanoIdx;
        private XRLabel labelDescricao7;
        private XRLabel labelDescricao6;
        private XRLabel labelDescricao5;
        private XRLine xrLine13;
        private CalculatedField tipoDist;
        private XRTable xrTable3;
        private XRTableRow xrTableRow5;
        private XRTableCell xrTipoDesc;
        private XRTableCell xrPorcentagemDesc;
        private XRTableCell xrTableCell10;
        private XRTableCell xrTableCell11;
        private XRTableCell xrTableCell12;
        private XRTableCell xrTableCell13;
        private XRTableCell xrTableCell14;
        private XRTable xrTable2;
        private XRTableRow xrTableRow4;
        private XRTableCell tableTipoDesc;
        private XRTableCell tablePorcetagemDesc;
        private XRTableCell tableSobreDesc;
        private XRTableCell tableValorBaseDesc;
        private XRTableCell tableCoeficienteDesc;
        private XRTableCell tableDescricaoDesc;
        private XRTableCell tableValorTotalDesc;
        private CalculatedField valorGeralDesconto;
        private DetailReportBand DetailReport;
        private DetailBand Detail;
        private ReportHeaderBand ReportHeader;
        private GroupFooterBand GroupFooter1;
        private DetailReportBand DetailReport1;
        private DetailBand Detail1;
        private XRTable xrTable5;
        private XRTableRow xrTableRow7;
        private XRTableCell xrTableCell1;
        private XRTableCell xrTableCell5;
        private XRTableCell xrTableCell6;
        private XRTableCell xrTableCell7;
        private ReportHeaderBand ReportHeader1;
        private XRTable xrTable4;
        private XRTableRow xrTableRow6;
        private XRTableCell tableTipoCusta;
        private XRTableCell xrTableCell2;
        private XRTableCell xrTableCell3;
        private XRTableCell xrTableCell4;
        private GroupFooterBand GroupFooter2;
        private CalculatedField somaCusta;
        private XRLine xrLine9;
        private CalculatedField somaProduto;
        private XRLine xrLine10;
        private CalculatedField gerarProcessoPgto;
        private DetailReportBand DetailReport2;
        private DetailBand Detail2;
        private XRTable xrTable9;
        private XRTableRow xrTableRow11;
        private XRTableCell xrPlano;
        private XRTableCell xrDataPlano;
        private XRTableCell xrIndicePlano;
        private ReportHeaderBand ReportHeader3;
        private XRTable xrTable8;
        private XRTableRow xrTableRow10;
        private XRTableCell tablePlano;
        private XRTableCell tableDataPlano;
        private XRTableCell tableIndicePlano;
        private DetailReportBand DetailReport3;
        private DetailBand Detail3;
        private XRTable xrTable6;
        private XRTableRow xrTableRow8;
        private XRTableCell xrTableCell8;
        private XRTableCell xrTableCell9;
        private XRTableCell xrTableCell15;
        private ReportHeaderBand ReportHeader2;
        private XRLine xrLine14;
        private XRTable xrTable7;
        private XRTableRow xrTableRow9;
        private XRTableCell xrTableCell16;
        private XRTableCell xrTableCell17;
        private XRTableCell xrTableCell18;
        private XRLabel labelDescricaoDistrato;
        private XRLabel labelDescricaoDistrato2;
        private XRLabel labelVlrParcelas;
        private XRLabel labelCorrigidoParc;
        private XRLabel labelPlanoIndexParc;
        private XRLabel labelPlanoIndexProd;
        private XRLabel labelCorrigidoProd;
        private CalculatedField valorGeralAcrescimo;
        private XRSubreport xrProdutos;
        private XRLabel labelProdValor;
        private XRLabel labelProduto;
        private XRLabel labelIdentificador;
        private XRLabel labelDescricaoValor;
        private XRLabel labelDescricao;

        /// <summary>
        /// Carregar replaces every one of these. The single-row models get an empty model there, and
        /// the lists are only ever replaced by lists.
        /// </summary>
        private ValoresParcelaDetailModelReport valoresParcelaRelatorio = new ValoresParcelaDetailModelReport();
        private List<DescontosDetailModelReport> descontosRelatorio = new List<DescontosDetailModelReport>();
        private List<CustasDetailModelReport> custasRelatorio = new List<CustasDetailModelReport>();
        private List<ParcPagtoDetailModelReport> parcPagtoRelatorio = new List<ParcPagtoDetailModelReport>();
        private DadosVendaDetailModelReport dadosVendaRelatorio = new DadosVendaDetailModelReport();
        private List<PlanoIdxDetailModelReport> planoIdxRelatorio = new List<PlanoIdxDetailModelReport>();
        private ConfiguracaoDetailModelReport configuracaoRelatorio = new ConfiguracaoDetailModelReport();
        public DistratoVendaReport()
        {
            // InitializeComponent has to run before Carregar, because Carregar and
            // AtualizarExibicaoCampos read, hide and move these controls and would otherwise meet
            // null fields.
            InitializeComponent();
        }

        /// <summary>
        /// Works in a fixed order: parse the identifiers, run the seven queries, add valorCessao to
        /// totalValores, build the composite model, adjust texts and layout, load the products, and
        /// only then call StartReport.
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            // empresa, numVenda, numVdd and numVhist must hold integer text, while obra stays a
            // string. A missing key throws KeyNotFoundException, a null value fails on ToString,
            // and non-numeric text makes int.Parse throw FormatException, all before any query
            // runs.
            var codigoEmpresa = int.Parse(parametros["empresa"].ToString());
            var codigoObra = parametros["obra"].ToString();
            var numVenda = int.Parse(parametros["numVenda"].ToString());
            var numVdd = int.Parse(parametros["numVdd"].ToString());
            var numVhist = int.Parse(parametros["numVhist"].ToString());

            // The company code is the only parsed identifier kept beyond this method; the other
            // identifiers live only in locals passed to each query.
            CodigoEmpresa = codigoEmpresa;

            // Every query gets a fresh FactoryQueryDistratoVenda built from the same five
            // identifiers, differing only in the EnTipoConsulta value. Its SqlDistratoVenda text
            // and Parameters go to SQLExecuteToObject together with a name that matches the query
            // kind.
            var factoryQuery = new FactoryQueryDistratoVenda(ReportsConnectionSQL, EnTipoConsulta.ValoresParcela, codigoEmpresa, codigoObra, numVenda, numVdd, numVhist);
            // FirstOrDefault gives null when the query returns no row. An empty model is used
            // instead, so the addition of valorCessao further down has a target.
            valoresParcelaRelatorio = ReportsConnectionSQL.SQLExecuteToObject<ValoresParcelaDetailModelReport>(factoryQuery.SqlDistratoVenda, "ValoresParcela", factoryQuery.Parameters.ToArray()).FirstOrDefault() ?? new ValoresParcelaDetailModelReport();

            // Multi-row results are materialized with ToList, so descontos, custas, parcPagto and
            // planoIdx are lists that may be empty. The empty case is handled later: no payment
            // rows hide the payment tables, and no index-plan rows skip the correction labels.
            factoryQuery = new FactoryQueryDistratoVenda(ReportsConnectionSQL, EnTipoConsulta.Descontos, codigoEmpresa, codigoObra, numVenda, numVdd, numVhist);
            descontosRelatorio = ReportsConnectionSQL.SQLExecuteToObject<DescontosDetailModelReport>(factoryQuery.SqlDistratoVenda, "Descontos", factoryQuery.Parameters.ToArray()).ToList();

            factoryQuery = new FactoryQueryDistratoVenda(ReportsConnectionSQL, EnTipoConsulta.Custas, codigoEmpresa, codigoObra, numVenda, numVdd, numVhist);
            custasRelatorio = ReportsConnectionSQL.SQLExecuteToObject<CustasDetailModelReport>(factoryQuery.SqlDistratoVenda, "Custas", factoryQuery.Parameters.ToArray()).ToList();

            factoryQuery = new FactoryQueryDistratoVenda(ReportsConnectionSQL, EnTipoConsulta.ParcPagto, codigoEmpresa, codigoObra, numVenda, numVdd, numVhist);
            parcPagtoRelatorio = ReportsConnectionSQL.SQLExecuteToObject<ParcPagtoDetailModelReport>(factoryQuery.SqlDistratoVenda, "ParcPagto", factoryQuery.Parameters.ToArray()).ToList();

            factoryQuery = new FactoryQueryDistratoVenda(ReportsConnectionSQL, EnTipoConsulta.DadosVenda, codigoEmpresa, codigoObra, numVenda, numVdd, numVhist);
            // The same applies here: with no sale row, dadosVendaRelatorio is an empty model
            // when valorCessao is read.
            dadosVendaRelatorio = ReportsConnectionSQL.SQLExecuteToObject<DadosVendaDetailModelReport>(factoryQuery.SqlDistratoVenda, "DadosVenda", factoryQuery.Parameters.ToArray()).FirstOrDefault() ?? new DadosVendaDetailModelReport();

            factoryQuery = new FactoryQueryDistratoVenda(ReportsConnectionSQL, EnTipoConsulta.PlanoIdx, codigoEmpresa, codigoObra, numVenda, numVdd, numVhist);
            planoIdxRelatorio = ReportsConnectionSQL.SQLExecuteToObject<PlanoIdxDetailModelReport>(factoryQuery.SqlDistratoVenda, "PlanoIdx", factoryQuery.Parameters.ToArray()).ToList();

            // With no configuration row an empty model is used, so its default field values decide
            // which formula text AtualizarExibicaoCampos writes to labelDescricaoValores.
            factoryQuery = new FactoryQueryDistratoVenda(ReportsConnectionSQL, EnTipoConsulta.Configuracao, codigoEmpresa, codigoObra, numVenda, numVdd, numVhist);
            configuracaoRelatorio = ReportsConnectionSQL.SQLExecuteToObject<ConfiguracaoDetailModelReport>(factoryQuery.SqlDistratoVenda, "Configuracao", factoryQuery.Parameters.ToArray()).FirstOrDefault() ?? new ConfiguracaoDetailModelReport();

            //Adicionando o valor do campo cessão direito (do modelo dadosVendaRelatorio) na Caixa 'Totais' na frente de totalValores (entrada + parcelas) para totalizar conforme o valor abaixo
            valoresParcelaRelatorio.totalValores += dadosVendaRelatorio.valorCessao;

            //Modelo único para passar os valores aos subrelatórios.
            var distratoVenda = new DistratoVendaModelReport(valoresParcelaRelatorio, descontosRelatorio, custasRelatorio, parcPagtoRelatorio, dadosVendaRelatorio, planoIdxRelatorio, configuracaoRelatorio);

            //Ajusta a exibição dos campos conforme seleção de dados
            AtualizarExibicaoCampos(distratoVenda);
            //Ajusta a exibição dos valores em decimal ou percentual
            PersonalizarCampoValores(valoresParcelaRelatorio);
            //Subtotais
            CalcularTotalDescAcres(descontosRelatorio);
            //Produtos
            CarregarProdutos(parametros);
            
            // StartReport comes last. By then totalValores already includes valorCessao (for
            // example, 50000 of installments plus 2000 of cession gives 52000), and every label
            // text, visibility and position has been set, so the report starts from the adjusted
            // layout.
            StartReport(distratoVenda);
        }

        /// <summary>
        /// A fixed title string. The title label shown on the report is set separately in
        /// AtualizarExibicaoCampos, depending on tipoMnt.
        /// </summary>
        public override string TituloReport => @"Relatório Distrato Venda";

        /// <summary>
        /// Ajusta a exibição de alguns campos no relatório
        /// </summary>
        private void AtualizarExibicaoCampos(DistratoVendaModelReport relatorio)
        {
            // statusAprovacao 1 selects the approved texts. Any other value takes the else branch,
            // which leaves labelDescricaoDistrato with its designer text unless the distrato is an
            // aditivo.
            if (relatorio.DadosVenda.statusAprovacao == 1)
            {
                // With distratoAditivo 1 the description label and its value are made visible.
                // With any other value both keep their designer visibility and move 20 units up.
                if (relatorio.DadosVenda.distratoAditivo == 1)
                {
                    labelDescricaoDistrato.Text = @"Aprovado - Aditivo";
                    labelDescricao.Visible = true;
                    labelDescricaoValor.Visible = true;
                }
                else
                {
                    labelDescricaoDistrato.Text = @"Aprovado";
                    // The shift is relative to the current TopF, so it starts from the position
                    // set by InitializeComponent.
                    labelDescricao.TopF = labelDescricao.TopF - 20;
                    labelDescricaoValor.TopF = labelDescricaoValor.TopF - 20;

                }
                // labelDescricaoDistrato2 is shown only for a cession date later than 1 January
                // 1900. A null date, or one on or before that day, leaves it as designed.
                if (relatorio.DadosVenda.dataCessao != null)
                {
                    if (relatorio.DadosVenda.dataCessao != null)
                    {
                        if (relatorio.DadosVenda.dataCessao.Value > new System.DateTime(1900, 1, 1))
                        {
                            labelDescricaoDistrato2.Visible = true;
                        }
                    }
                }
            }
            else
            {
                // Not approved: only an aditivo gets the "Aditivo" text and the visible
                // description labels. For any other value the labels move 20 units up and the
                // status text is left unchanged.
                if (relatorio.DadosVenda.distratoAditivo == 1)
                {
                    labelDescricaoDistrato.Text = @"Aditivo";
                    labelDescricao.Visible = true;
                    labelDescricaoValor.Visible = true;
                }
                else
                {
                    labelDescricao.TopF = labelDescricao.TopF - 20;
                    labelDescricaoValor.TopF = labelDescricaoValor.TopF - 20;

                }
                // The same cession-date rule as in the approved branch, so it applies whatever the
                // approval status.
                if (relatorio.DadosVenda.dataCessao != null)
                {
                    if (relatorio.DadosVenda.dataCessao != null)
                    {
                        if (relatorio.DadosVenda.dataCessao.Value > new System.DateTime(1900, 1, 1))
                        {
                            labelDescricaoDistrato2.Visible = true;
                        }
                    }
                }

            }

            // tipoMnt 3 puts the simulation wording in the printed title; every other value gives
            // the plain title.
            if (relatorio.DadosVenda.tipoMnt == 3)
            {
                xrlTitulo.Text = @"Simulação de Distrato de Venda";
            }
            else
            {
                xrlTitulo.Text = @"Distrato de Venda";
            }

            // Only the first index-plan row is read below. VerificarLista is checked first in each
            // condition, and the && short-circuits, so an empty list skips both correction blocks
            // instead of throwing ArgumentOutOfRangeException on planoIdxList[0].
            var planoIdxList = new List<PlanoIdxDetailModelReport>(relatorio.PlanoIdx);
            var VerificarLista = relatorio.PlanoIdx.Count > 0;


            // Product correction: comPlanoIdxProduto 0 shows the chosen index description, and any
            // other value shows the sale's indexer plan group. For example, descricaoIndiceProd
            // "X" gives "- Índice Selecionado: X".
            if (VerificarLista && planoIdxList[0].corrigirProduto == 1)
            {
                if (planoIdxList[0].comPlanoIdxProduto == 0)
                {
                    labelPlanoIndexProd.Text = @"- Índice Selecionado: " + planoIdxList[0].descricaoIndiceProd;
                }
                else
                {
                    labelPlanoIndexProd.Text = @"- Plano Indexador da venda: " + planoIdxList[0].grupoPlano;
                }
                labelCorrigidoProd.Visible = true;
                labelDescricao6.Visible = true;
            }

            // Installment correction follows the same pattern, except that the plan-indexer text
            // carries no group name.
            if (VerificarLista && planoIdxList[0].corrigirParcela == 1)
            {
                if (planoIdxList[0].comPlanoIdxParcela == 0)
                {
                    labelPlanoIndexParc.Text = @"- Índice Selecionado: " + planoIdxList[0].descricaoIndiceParc;
                }
                else
                {
                    labelPlanoIndexParc.Text = @"- Plano Indexador da venda";
                }
                labelCorrigidoParc.Visible = true;
                labelDescricao7.Visible = true;

                // When corrigirProduto is 0, the product block above was skipped and its labels
                // were not made visible here, so labelDescricao7 moves 15 units up.
                if (planoIdxList[0].corrigirProduto == 0)
                {
                    labelDescricao7.TopF = labelDescricao7.TopF - 15;
                }
            }

            // Only the number of payment rows is used here.
            var parcPagtoList = new List<ParcPagtoDetailModelReport>(relatorio.ParcPagtos);

            if (parcPagtoList.Count == 0)    // Se não houver registros no SQL para a consulta das parcelas corrigidas,  Oculta os campos
            {
                // Nothing in this method sets these back to visible, so when payment rows exist
                // they keep their designer visibility.
                labelParcDistrato.Visible = false;
                xrTable6.Visible = false;
                xrTable7.Visible = false;
                xrLine14.Visible = false;
            }

            // devolverPorcentagemMinima 1 builds the formula text from porcentagemMinCalc and the
            // two abater flags, which gives four variants. For example, porcentagemMinCalc 10 with
            // abaterCustaSeg 1 and abaterDesconto 0 yields "(Parcelas Recebidas) + (Cessão de
            // Direito) - (10%) - (Parcelas de Custas/Seguro)". The label only describes the
            // formula; no amount is computed here.
            if (relatorio.Configuracao.devolverPorcentagemMinima == 1)
            {
                if (relatorio.Configuracao.abaterCustaSeg == 1 && relatorio.Configuracao.abaterDesconto == 1)
                {
                    labelDescricaoValores.Text = @"(Parcelas Recebidas) + (Cessão de Direito) - (" + relatorio.Configuracao.porcentagemMinCalc + "%) - (Parcelas de Custas/Seguro) - (Descontos)";
                }
                else if (relatorio.Configuracao.abaterCustaSeg == 1)
                {
                    labelDescricaoValores.Text = @"(Parcelas Recebidas) + (Cessão de Direito) - (" + relatorio.Configuracao.porcentagemMinCalc + "%) - (Parcelas de Custas/Seguro)";
                }
                else if (relatorio.Configuracao.abaterDesconto == 1)
                {
                    labelDescricaoValores.Text = @"(Parcelas Recebidas) + (Cessão de Direito) - (" + relatorio.Configuracao.porcentagemMinCalc + "%) - (Descontos)";
                }
                else
                {
                    labelDescricaoValores.Text = @"(Parcelas Recebidas) + (Cessão de Direito) - (" + relatorio.Configuracao.porcentagemMinCalc + "%)";
                }
            }
            else
            {
                // Any other devolverPorcentagemMinima value gets one fixed text that lists both
                // custas and descontos, whatever the abater flags hold.
                labelDescricaoValores.Text = @"(Parcelas Recebidas) - (Parcelas de Custas/Seguro) - (Descontos) + (Cessão de Direito)";
            }


        }

    }
}
